''' <summary>
''' Lets the user view and edit, per table and data style, the input settings of each field kept by
''' NSDSystemTableWrite: IME mode, character kind, read-only, required input, initial value and
''' font. Load fills the table combo from ClsPub_DataFile and builds one template combo cell per
''' setting. Picking a table stores the shared table, style and source numbers, and SetControl(True)
''' turns that table's entries into grid rows built from clones of the templates. The edit check
''' switches the grid between a locked view and editing, and OK runs SetControl(False), which maps
''' each cell's display name back to a value and writes the table. Each entry row's Tag holds its
''' index into the table's Items array, which the read, write and edit-mode passes use to find the
''' same entry; closing the form disposes the writer and templates and clears them, so the next Load
''' rebuilds them.
''' </summary>
Public Class Dialog_ItemIme
    '****************************************************************************************************
    '   内部静的変数定義
    Private IntCls_TableNo As Integer = -1  'テーブル番号(Mdl_En_Table.NSDTableNo...)
    ''' <summary>
    ''' Together with IntCls_TableNo, which stays -1 until a table is picked, this selects the
    ''' TableInfo entry that every read, write and edit-mode pass works on. Both values come from
    ''' the item picked in Cmb_TableName. Its DataStyleNo is the loop index the item had in Load, so
    ''' it is 0 unless the file has style variants.
    ''' </summary>
    Private IntCls_DataStyleNo As Integer = 0
    ''' <summary>
    ''' Copied from the selected data file's SourceNo. When it is not -1, SetControl(True) hides and
    ''' locks the number, memo, use-kind and last-input-day rows, and the edit-mode pass keeps those
    ''' rows in plain-text display.
    ''' </summary>
    Private IntCls_SourceTableNo As Integer = -1    '編集元となるテーブル番号(NSDDataFile.NSD_FILE_NO_...)
    ''' <summary>
    ''' Created and initialised in Load only while it is still Nothing, and disposed and cleared in
    ''' FormClosing. It holds the TableInfo arrays that the grid is built from and written back
    ''' into.
    ''' </summary>
    Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing   'システムデータベースのテーブル毎の情報
    ''' <summary>
    ''' These public template cells, and the four below, are filled once in Load and cloned for
    ''' every grid row by SetControl(True), so all rows offer the same item list. FormClosing
    ''' disposes each one and sets it to Nothing, so every Load starts from a fresh, empty template.
    ''' </summary>
    Public Cls_SourceIMECell As System.Windows.Forms.DataGridViewComboBoxCell = Nothing  'IMEコントロールのコンボボックスセルのデータソース
    Public Cls_SourceInputStringCell As System.Windows.Forms.DataGridViewComboBoxCell = Nothing  '入力文字管理のコンボボックスセルのデータソース
    Public Cls_SourceReadOnlyCell As System.Windows.Forms.DataGridViewComboBoxCell = Nothing  '読み取り専用のコンボボックスセルのデータソース
    Public Cls_SourceNecessaryCell As System.Windows.Forms.DataGridViewComboBoxCell = Nothing  '必須入力のコンボボックスセルのデータソース
    Public Cls_SourceFontNameCell As System.Windows.Forms.DataGridViewComboBoxCell = Nothing  'フォント名称のコンボボックスセルのデータソース
    ''' <summary>
    ''' Holds the plain family names collected beside the font template. GetInputFontName and
    ''' GetInputFontNameValue accept a name only if it appears here. A stored font that is not
    ''' installed, or has no regular style, therefore comes back as Nothing. Load clears this list
    ''' before refilling it.
    ''' </summary>
    Public FL_Source As New ArrayList   'コンボボックスセルのデータソース


    '****************************************************************************************************
    '   内部定数定義
    '列タイプ
    Private Enum NSDColumnsNo As Integer
        ''' <summary>
        ''' These values follow the column order that SetControl(True) builds: name, four combo
        ''' columns, initial value, then font. The rest of the class indexes cells with the same
        ''' literal numbers, so reordering the columns means changing those literals as well.
        ''' </summary>
        Columns_Name = 0    '名前
        Columns_IME = 1    'IMEモード
        Columns_InputString = 2 '文字種別
        Columns_ReadOnly = 3    '読み取り専用
        Columns_Necessary = 4 '必須入力
        Columns_InitValue = 5   '初期値
        Columns_FontNameValue = 6  'フォント名称
    End Enum

    ''' <summary>
    ''' A combo template item pairing a character-kind label with its NSDTextBox.INPUT_STRING. Load
    ''' fills the character-kind template with twelve of these, and the grid shows the label through
    ''' DisplayMember "Display".
    ''' </summary>
    Public Class NSD_OneInputItem
        Public Str_Name As String = Nothing    '名前
        Public Int_String As NSDTextBox.INPUT_STRING = NSDTextBox.INPUT_STRING.ALL  '文字種別
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Stores the label and the kind as given. Neither assignment can fail, so the empty Catch
        ''' is never reached in practice.
        ''' </summary>
        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_String As NSDTextBox.INPUT_STRING)
            Try
                Str_Name = StrVal_Name
                Int_String = IntVal_String
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' This is the member that DisplayMember "Display" reads, so renaming it would blank every
        ''' combo list built from these items.
        ''' </summary>
        Public Property Display() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        Public Property Value() As NSDTextBox.INPUT_STRING
            Get
                Return Int_String
            End Get
            Set(ByVal value As NSDTextBox.INPUT_STRING)
                Int_String = value
            End Set

        End Property

        ''' <summary>
        ''' The combo cells show the name (DisplayMember "Display", or ToString where the grid uses
        ''' that), and a pick stores the name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class
    ''' <summary>
    ''' A combo template item pairing an IME label with a Windows Forms ImeMode. Load adds nine of
    ''' these, and their labels must match the strings in GetImeName and GetImeValue exactly,
    ''' because cells store and save by label.
    ''' </summary>
    Public Class NSD_OneIMEItem
        Public Str_Name As String = Nothing    '名前
        Public Int_IME As System.Windows.Forms.ImeMode = Windows.Forms.ImeMode.On
        Public Sub New()

        End Sub
        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_IME As System.Windows.Forms.ImeMode)
            Try
                Str_Name = StrVal_Name
                Int_IME = IntVal_IME
            Catch ex As Exception

            End Try
        End Sub

        Public Property Display() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        ''' <summary>
        ''' Exposes the ImeMode paired with the label. When the grid is saved, the mode is recovered
        ''' from the label through GetImeValue instead.
        ''' </summary>
        Public Property Value() As System.Windows.Forms.ImeMode
            Get
                Return Int_IME
            End Get
            Set(ByVal value As System.Windows.Forms.ImeMode)
                Int_IME = value
            End Set

        End Property

        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class

    ''' <summary>
    ''' A label and Boolean pair. It is used for the read-only column, with 可 as False and 不可 as
    ''' True, and also for the required-input column, with ON as False and OFF as True. Saving
    ''' always goes through the label via GetReadOnlyValue or GetNecessaryValue, so the Boolean here
    ''' does not decide what is stored.
    ''' </summary>
    Public Class NSD_OneReadOnlyItem
        Public Str_Name As String = Nothing    '名前
        Public Bln_Value As Boolean = False '値
        Public Sub New()

        End Sub
        Public Sub New(ByVal StrVal_Name As String, ByVal BlnVal_Value As Boolean)
            Try
                Str_Name = StrVal_Name
                Bln_Value = BlnVal_Value
            Catch ex As Exception

            End Try
        End Sub

        Public Property Display() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        Public Property Value() As Boolean
            Get
                Return Bln_Value
            End Get
            Set(ByVal value As Boolean)
                Bln_Value = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class
    ''' <summary>
    ''' Pairs a label with an NSD_NecessaryInput_Style, defaulting to Style_OFF. It follows the same
    ''' Display/Value/ToString shape as the other template items.
    ''' </summary>
    Public Class NSD_OneNecessaryItem
        Public Str_Name As String = Nothing    '名前
        Public Int_Value As NSDSystemTableWrite.NSD_NecessaryInput_Style = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF '値
        Public Sub New()

        End Sub
        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_Value As NSDSystemTableWrite.NSD_NecessaryInput_Style)
            Try
                Str_Name = StrVal_Name
                Int_Value = IntVal_Value
            Catch ex As Exception

            End Try
        End Sub

        Public Property Display() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        Public Property Value() As NSDSystemTableWrite.NSD_NecessaryInput_Style
            Get
                Return Int_Value
            End Get
            Set(ByVal value As NSDSystemTableWrite.NSD_NecessaryInput_Style)
                Int_Value = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class
    ''' <summary>
    ''' A font template item. Load passes the same family name as both arguments, so the label and
    ''' the value are the same string.
    ''' </summary>
    Public Class NSD_OneFontNameItem
        Public Str_Name As String = Nothing    '名前
        Public Str_Value As String = Nothing 'フォント名称
        Public Sub New()

        End Sub
        Public Sub New(ByVal StrVal_Name As String, ByVal StrVal_Value As String)
            Try
                Str_Name = StrVal_Name
                Str_Value = StrVal_Name
            Catch ex As Exception

            End Try
        End Sub

        Public Property Display() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return Str_Value
            End Get
            Set(ByVal value As String)
                Str_Value = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class
    ''' <summary>
    ''' Stored in the Tag of every entry row, while group header rows carry no Tag. Index is the
    ''' position in TableInfo(...).Items, not the grid row number, because hidden entries are
    ''' skipped and header rows are inserted. For example, if Items(0) is hidden and a header row
    ''' comes first, grid row 1 holds Index 1. EntryInfo is read by the edit-mode pass.
    ''' </summary>
    Public Class NSD_RowTagInfo
        Public EntryInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = Nothing
        Public Index As Integer = -1
    End Class

    '****************************************************************************************************
    '   関数名      : OK_Button_Click
    '   機能        : OKボタン押下時にコントロールの値をシステムデーターベースに設定する
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Exceptions from the save path end here silently. KeyDown's write key calls the same Sub
        ' directly, bypassing this wrapper.
        Try
            Call OK_Button_Click_Sub() 'OKボタンクリック処理

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : OK_Button_Click_Sub
    '   機能        : OKボタンクリック処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub OK_Button_Click_Sub()
        Try
            Dim StrLc_Sql As String             'SQL文

            ' Confirmation is asked only when the system setting Bln_BeforeWriteMsg is on.
            ' Answering No returns with the grid, the in-memory table and edit mode all unchanged.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg Then
                'データの更新を確認する
                If NSDMsgBox("設定内容を登録します。" & vbNewLine & "よろしいですか？" _
                             , MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub    'プログラムを終了する

                End If
            End If

            '処理の前にコントロール属性をキャッシュにて設定する
            StrLc_Sql = Nothing
            ' SetControl(False) copies the grid into TableInfo and writes it. It returns False
            ' whenever anything in it throws, because it starts as False and sets True only at its
            ' end. On failure the dialog stays in edit mode, so the user can retry. On success it
            ' leaves edit mode by unchecking Chk_Change, whose handler relocks the grid.
            If Me.SetControl(False) = False Then
                'エラーメッセージ
                NSDMsgBox("設定内容の登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            '登録完了メッセージ
            NSDMsgBox("設定内容を登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

            '変更モードを終了する
            Chk_Change.Checked = False
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Cancel_Button_Click
    '   機能        : キャンセルボタンを押した時の処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub() 'キャンセルボタンクリック処理

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Cancel_Button_Click_Sub
    '   機能        : キャンセルボタンクリック処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Cancel_Button_Click_Sub()
        ' Only SetControl(False) writes anything, so unsaved grid edits are simply dropped here.
        ' Close raises FormClosing, which disposes the writer and the templates. The END key in
        ' KeyDown reaches this same path.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel '処理中断
        Me.Close()
    End Sub

    '****************************************************************************************************
    '   関数名      : Dialog_ItemIme_Load
    '   機能        : Dialog_ItemIme_Loadのイベント処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Dialog_ItemIme_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim FLC_Collection As System.Drawing.Text.InstalledFontCollection = Nothing
            Dim ObjLc_Families() As System.Drawing.FontFamily = Nothing
            ' The writer is created only the first time. It is initialised with
            ' Init_InputInfo(Nothing, -1, -1), whereas Btn_Init passes the selected table and
            ' style number.
            If Cls_SystemTableWrite Is Nothing Then
                Cls_SystemTableWrite = New NSDSystemTableWrite
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If
            '登録名コンボボックス初期化
            With Cmb_TableName
                'インデックスコンボボックス初期化'
                .Items.Clear()  '項目を初期化する
                ' Only entries whose UsedStyle is USE_OK are considered. Each one can add several
                ' combo items, one per data-style index that ends up visible.
                For IntLc_Loop1 As Integer = 0 To ClsPub_DataFile.UseTableName.Count - 1    'DataFileから名称を全て追加する
                    Dim ClsLc_DataInfo As NSDDataFile.NSD_DataFileInfoName  'データベースの情報
                    Dim ObjLc_FInfo As NSDDataFile.NSD_DataFileInfo = Nothing
                    ClsLc_DataInfo = ClsPub_DataFile.UseTableName(IntLc_Loop1)
                    If ClsLc_DataInfo.UsedStyle = NSDDataFile.NSD_DATA_USE_KIND.USE_OK Then
                        ObjLc_FInfo = ClsPub_DataFile.Item(ClsLc_DataInfo.FileNo)

                        ' The table number, not the file number, decides whether the file is
                        ' listed and whether the sales-slip style rules below apply.
                        Dim TblLc_No As NSDSystemTable.TableNo = ClsPub_DataFile.GetTableNo(ObjLc_FInfo.FileNo)
                        'テーブル別名指定
                        Select Case TblLc_No
                            ' The zip-code table matches this empty case and never gets a combo
                            ' item. Every other table must also pass IsSystemUsedTable.
                            Case NSDSystemTable.TableNo.Tbl_ZipCode
                            Case Else
                                If IsSystemUsedTable(TblLc_No) = False Then Continue For
                                Dim Enm_DataTableStyle As NSDDataFile.NSD_DATA_TABLE_STYLE = ObjLc_FInfo.DataTableStyle
                                Dim IntLc_StartIndex As Integer = 0
                                Dim IntLc_EndIndex As Integer = 0
                                Dim BlnLc_Visible() As Boolean = Nothing


                                'データファイルスタイル別追加処理(テーブル追加前)
                                ReDim BlnLc_Visible(IntLc_EndIndex)
                                ' With IntLc_EndIndex still 0, the array has one slot, set True,
                                ' so by default only style 0 is listed. The style-variant branches
                                ' below raise IntLc_EndIndex without resizing this array, so for
                                ' tables other than the sales tables the length check in the
                                ' listing loop stops after index 0. For example, a FileClass of
                                ' length 4 gives EndIndex 3, but only style 0 gets an item.
                                For IntLc_Loop2 As Integer = 0 To BlnLc_Visible.Length - 1
                                    BlnLc_Visible(IntLc_Loop2) = True
                                Next
                                ' Every recognised style is folded into STYLE_MASTER here, and the
                                ' cases only adjust IntLc_EndIndex and the visibility array. A
                                ' style matched by no case keeps its value, then fails the
                                ' STYLE_MASTER test below and gets no combo item.
                                Select Case Enm_DataTableStyle
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                        'マスタ用'
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                                        'マスタソース用
                                        Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                                        'サブ用(会社マスタ)
                                        Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                                        '伝票用'
                                        'スタイル別設定'
                                        Select Case ObjLc_FInfo.DataTableDenpyouStyle
                                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
                                                'マスタ用として処理'
                                                Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                                '任意スタイルの時は、任意のスタイルのカウントをスタイル番号とする'
                                                If IsArray(ObjLc_FInfo.FileClass) Then
                                                    IntLc_EndIndex = ObjLc_FInfo.FileClass.Length - 1
                                                End If
                                                Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                                                '伝票/明細が一対である時は、マスタ用として処理する'
                                                Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                                                '伝票/明細が一対対多(任意スタイル)である時は、任意スタイルのカウントをスタイル番号とする'
                                                If IsArray(ObjLc_FInfo.FileClass) Then
                                                    IntLc_EndIndex = ObjLc_FInfo.FileClass.Length - 1
                                                End If
                                                Enm_DataTableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                        End Select
                                        ' For the sales slip and sales detail tables, the visible
                                        ' styles come from the company master instead of the
                                        ' default single style 0.
                                        Select Case TblLc_No
                                            Case NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_UriageMeisai
                                                '売上伝票/売上明細'
                                                Dim BlnLc_StyleVisible(14) As Boolean
                                                With ClsPub_Table.MyCompanyInfo
                                                    '会社マスタの必要なスタイルをTrueにする
                                                    For IntLc_Loop2 As Integer = 0 To .Cls_MyName.Length - 1
                                                        If .ExclusiveDenpyouStyle(IntLc_Loop2) = True Then
                                                            If .Cls_MyName(IntLc_Loop2) IsNot Nothing Then BlnLc_StyleVisible(.Cls_MyName(IntLc_Loop2).DenpyouLargeStyle) = True
                                                        End If
                                                    Next
                                                End With

                                                ' ReDim without Preserve resets every slot to False
                                                ' and sizes the array to IntLc_EndIndex + 1. Nothing
                                                ' below sets slot 0, so style 0 is never listed for
                                                ' these tables.
                                                ReDim BlnLc_Visible(IntLc_EndIndex)
                                                For IntLc_Loop2 As Integer = 0 To BlnLc_StyleVisible.Length - 1
                                                    If BlnLc_StyleVisible(IntLc_Loop2) Then
                                                        ' Large style 1 opens data styles 1 and 2, large
                                                        ' style 2 opens 3, and large styles 3 to 8 open the
                                                        ' next index up; 0 and 9 to 14 open nothing. For
                                                        ' example, exclusive large styles 1 and 4 list data
                                                        ' styles 1, 2 and 5. The Continue For statements end
                                                        ' the pass just as falling out of the Select would.
                                                        Select Case IntLc_Loop2
                                                            Case 1
                                                                BlnLc_Visible(1) = True
                                                                BlnLc_Visible(2) = True
                                                                Continue For
                                                            Case 2
                                                                BlnLc_Visible(3) = True
                                                                Continue For
                                                            Case 3
                                                                BlnLc_Visible(4) = True
                                                            Case 4
                                                                BlnLc_Visible(5) = True
                                                            Case 5
                                                                BlnLc_Visible(6) = True
                                                            Case 6
                                                                BlnLc_Visible(7) = True
                                                            Case 7
                                                                BlnLc_Visible(8) = True
                                                            Case 8
                                                                BlnLc_Visible(9) = True
                                                            Case Else
                                                                Continue For

                                                        End Select
                                                    End If
                                                Next IntLc_Loop2
                                        End Select

                                End Select
                                'データファイルスタイル別追加処理(テーブル追加前)
                                Select Case Enm_DataTableStyle
                                    ' Adds one combo item for each style index from
                                    ' IntLc_StartIndex to IntLc_EndIndex whose visibility slot is
                                    ' True.
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                        'マスタ用'
                                        For IntLc_Loop2 As Integer = IntLc_StartIndex To IntLc_EndIndex
                                            Dim StrLc_DataName As String = Nothing  '基本名
                                            Dim StrLc_DataStyleName As String   'スタイル名
                                            Dim StrLc_NewDataStyleName As String = Nothing  '算定名(任意スタイル別)
                                            Dim ClsLc_NewDataInfo As NSDDataFile.NSD_DataFileInfoName

                                            ' Indexes beyond the visibility array are skipped
                                            ' instead of read, which is what limits non-sales
                                            ' variant tables to style 0.
                                            If BlnLc_Visible.Length - 1 < IntLc_Loop2 Then Continue For
                                            If BlnLc_Visible(IntLc_Loop2) = False Then Continue For
                                            StrLc_DataName = ClsPub_DataFile.UseTableName(IntLc_Loop1).Name.Clone

                                            StrLc_DataStyleName = "登録"    'マスタ用の名前

                                            ' SearchAndGetString splits the name at its first "[".
                                            ' The trimmed text before it becomes the base name,
                                            ' and the remainder is appended after a full-width
                                            ' space at the end of the final name.
                                            If ObjLc_FInfo.SourceNo <> -1 Then
                                                'ソースファイルある場合はカッコで括ると見ずらいので、スペースにする
                                                Dim Lc_Dataname1 = SearchAndGetString(NSD_SEARCH_GET_STRING_FR_STYLE.STYLE_FIRST, StrLc_DataName, "[", NSD_SEARCH_GET_STRING_FR_GET_STYLE.STYLE_BEFORE, NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_CUT)
                                                Dim Lc_Dataname2 = SearchAndGetString(NSD_SEARCH_GET_STRING_FR_STYLE.STYLE_FIRST, StrLc_DataName, "[", NSD_SEARCH_GET_STRING_FR_GET_STYLE.STYLE_AFTER, NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_ADD)
                                                StrLc_DataName = Lc_Dataname1.Trim
                                                StrLc_NewDataStyleName = "　" & Lc_Dataname2
                                            End If

                                            ' Extra labelling happens only when more than one
                                            ' style index exists, that is when IntLc_EndIndex is
                                            ' above 0. Index 0 always keeps the plain base name.
                                            If IntLc_StartIndex <> IntLc_EndIndex Then
                                                '任意スタイルある場合'
                                                Select Case IntLc_Loop2
                                                    Case 0
                                                        '伝票ファイルの場合は、そのまま'
                                                    Case Else
                                                        ' Only one-data-with-variants files drop the base
                                                        ' name and use the label 伝票入力. Head/detail variant
                                                        ' files keep their base name with 登録.
                                                        If ObjLc_FInfo.DataTableDenpyouStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA Then
                                                            '任意スタイルの場合'
                                                            StrLc_DataName = Nothing
                                                            StrLc_DataStyleName = "伝票入力"
                                                        End If
                                                        Dim BlnLc_TargetNotInPutStyle As Boolean = False   '対象を表示１つしか持ってない場合
                                                        ' If FileClassSubName has no entry at this index,
                                                        ' the exception happens before the assignment, so
                                                        ' the label is unchanged and the flag stays False.
                                                        ' The "(n)" suffix below then applies. For example,
                                                        ' index 3 with no sub names gives 伝票入力(3).
                                                        Try
                                                            If IsArray(ObjLc_FInfo.FileClassSubName) Then
                                                                '表示名が登録されている場合'
                                                                StrLc_DataStyleName = StrLc_DataStyleName & " - " & ObjLc_FInfo.FileClassSubName(IntLc_Loop2)
                                                                BlnLc_TargetNotInPutStyle = True
                                                            End If

                                                        Catch ex As Exception
                                                        End Try
                                                        If BlnLc_TargetNotInPutStyle = False Then
                                                            'スタイル別表示対象を表示１つしか持ってない場合'
                                                            StrLc_DataStyleName = StrLc_DataStyleName & "(" & IntLc_Loop2.ToString & ")"
                                                        End If
                                                End Select
                                            End If

                                            ' The display name is the base name, then the style
                                            ' label, then any source suffix. For example, a
                                            ' one-data-with-variants file at index 2 with sub name
                                            ' X becomes 伝票入力 - X with DataStyleNo 2. Table, file
                                            ' and style numbers travel with the item for
                                            ' SelectedIndexChanged and Btn_Init.
                                            ClsLc_NewDataInfo = New NSDDataFile.NSD_DataFileInfoName
                                            With ClsLc_NewDataInfo
                                                .Name = StrLc_DataName & StrLc_DataStyleName & StrLc_NewDataStyleName   'データファイル上名を設定
                                                .FileNo = ClsPub_DataFile.UseTableName(IntLc_Loop1).FileNo  'ファイル番号を設定
                                                .TableNo = ClsPub_DataFile.UseTableName(IntLc_Loop1).TableNo    'テーブル番号を設定
                                                .DataStyleNo = IntLc_Loop2  'データファイルスタイル番号を設定
                                            End With
                                            '各テーブル別処理
                                            .Items.Add(ClsLc_NewDataInfo)   'データベース設定
                                        Next
                                End Select
                        End Select
                    End If
                Next
            End With

            '".NETFramework,Version=v2.0"用へ移行
            FLC_Collection = New System.Drawing.Text.InstalledFontCollection()
            ' The families are read from the collection, which is then disposed once the template
            ' and FL_Source have been filled.
            ObjLc_Families = FLC_Collection.Families

            ' A template set beforehand is kept. Its items are not cleared, so the loop below
            ' appends to whatever it already holds.
            If Cls_SourceFontNameCell Is Nothing Then
                Cls_SourceFontNameCell = New System.Windows.Forms.DataGridViewComboBoxCell
            End If
            FL_Source.Clear()
            For Each font As System.Drawing.FontFamily In ObjLc_Families
                ' Only families with a Regular style are offered. GetName(0) asks for the name
                ' under language identifier 0, and the same string goes into both the combo item
                ' and FL_Source, so display and validation agree.
                If (font.IsStyleAvailable(System.Drawing.FontStyle.Regular)) Then
                    Dim WStr As String = font.GetName(0)
                    Cls_SourceFontNameCell.Items.Add(New NSD_OneFontNameItem(WStr, WStr))
                    FL_Source.Add(font.GetName(0))
                End If
            Next
            Cls_SourceFontNameCell.DisplayMember = "Display"
            FLC_Collection.Dispose()

            If Cls_SourceIMECell Is Nothing Then
                Cls_SourceIMECell = New System.Windows.Forms.DataGridViewComboBoxCell
            End If
            ' Labels must match the strings in GetImeName and GetImeValue exactly. A label changed
            ' in only one place makes the cell show blank, and saving then stores the default On.
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("なし", System.Windows.Forms.ImeMode.NoControl))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("オン", System.Windows.Forms.ImeMode.On))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("オフ", System.Windows.Forms.ImeMode.Off))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("ひらがな", System.Windows.Forms.ImeMode.Hiragana))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("カタカナ", System.Windows.Forms.ImeMode.Katakana))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("ｶﾀｶﾅ", System.Windows.Forms.ImeMode.KatakanaHalf))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("全角英数字", System.Windows.Forms.ImeMode.AlphaFull))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("半角英数字", System.Windows.Forms.ImeMode.Alpha))
            Cls_SourceIMECell.Items.Add(New NSD_OneIMEItem("自動", System.Windows.Forms.ImeMode.Inherit))
            '表示名称を設定する
            Cls_SourceIMECell.DisplayMember = "Display"


            If Cls_SourceInputStringCell Is Nothing Then
                Cls_SourceInputStringCell = New System.Windows.Forms.DataGridViewComboBoxCell
            End If
            ' Twelve kinds are offered, and each label must match GetInputStringName and
            ' GetInputStringValue. Kinds not listed here show blank and are saved as ALL.
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("全て", NSDTextBox.INPUT_STRING.ALL))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("数字", NSDTextBox.INPUT_STRING.Number))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("数字(マイナス有)", NSDTextBox.INPUT_STRING.Number2))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("金額", NSDTextBox.INPUT_STRING.Money))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("日付", NSDTextBox.INPUT_STRING.DateNo))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("郵便番号", NSDTextBox.INPUT_STRING.ZipCode))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("電話番号", NSDTextBox.INPUT_STRING.TelNo))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("E-Mailアドレス", NSDTextBox.INPUT_STRING.EMailAddress))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("アルファベット", NSDTextBox.INPUT_STRING.Alphabet))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("数字(Null=0)", NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("金額(Null=0)", NSDTextBox.INPUT_STRING.Money_Null_Equal_Zero))
            Cls_SourceInputStringCell.Items.Add(New NSD_OneInputItem("自動", NSDTextBox.INPUT_STRING.Auto))
            '表示名称を設定する
            Cls_SourceInputStringCell.DisplayMember = "Display"

            If Cls_SourceReadOnlyCell Is Nothing Then
                Cls_SourceReadOnlyCell = New System.Windows.Forms.DataGridViewComboBoxCell
            End If
            ' 可 means editable and maps to False, and 不可 maps to True, mirroring GetReadOnlyName
            ' and GetReadOnlyValue.
            Cls_SourceReadOnlyCell.Items.Add(New NSD_OneReadOnlyItem("可", False))
            Cls_SourceReadOnlyCell.Items.Add(New NSD_OneReadOnlyItem("不可", True))
            '表示名称を設定する
            Cls_SourceReadOnlyCell.DisplayMember = "Display"

            If Cls_SourceNecessaryCell Is Nothing Then
                Cls_SourceNecessaryCell = New System.Windows.Forms.DataGridViewComboBoxCell
            End If
            ' The ON and OFF labels are what GetNecessaryName produces and what GetNecessaryValue
            ' reads back. The Booleans in these items are never used for saving.
            Cls_SourceNecessaryCell.Items.Add(New NSD_OneReadOnlyItem("ON", False))
            Cls_SourceNecessaryCell.Items.Add(New NSD_OneReadOnlyItem("OFF", True))
            '表示名称を設定する
            Cls_SourceNecessaryCell.DisplayMember = "Display"


            ' GetInitState records the form's layout first, because SetStateStyle then resizes
            ' from that recorded state to the configured display size. The resulting rate is kept
            ' in SngPub_DispSizeRate.
            Using ClsLc_WinState As New NSDClass.NSD_ControlStateInfo
                'フォームコントロールの状態を保存する
                ClsLc_WinState.GetInitState(Me)
                '表示サイズに合わせて調整する
                ClsLc_WinState.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                '倍率を求める
                SngPub_DispSizeRate = ClsLc_WinState.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            ' Centres the dialog after scaling, so the position reflects the final size.
            Using ClsLc_WinForm As New NSDClass.NSD_WindowsStartPosition
                'フォーム位置を設定する
                ClsLc_WinForm.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Dialog_ItemIme_FormClosing
    '   機能        : Dialog_ItemIme_FormClosingのイベント処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Dialog_ItemIme_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whether by Cancel, the END key or the window's close box. Setting
        ' each field to Nothing after Dispose makes the next Load create fresh objects instead of
        ' reusing disposed ones.
        Try
            If Cls_SystemTableWrite IsNot Nothing Then
                Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing
            End If
            If Cls_SourceIMECell IsNot Nothing Then
                Cls_SourceIMECell.Dispose()
                Cls_SourceIMECell = Nothing
            End If
            If Cls_SourceInputStringCell IsNot Nothing Then
                Cls_SourceInputStringCell.Dispose()
                Cls_SourceInputStringCell = Nothing
            End If
            If Cls_SourceReadOnlyCell IsNot Nothing Then
                Cls_SourceReadOnlyCell.Dispose()
                Cls_SourceReadOnlyCell = Nothing
            End If
            If Cls_SourceNecessaryCell IsNot Nothing Then
                Cls_SourceNecessaryCell.Dispose()
                Cls_SourceNecessaryCell = Nothing
            End If
            If Cls_SourceFontNameCell IsNot Nothing Then
                Cls_SourceFontNameCell.Dispose()
                Cls_SourceFontNameCell = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Dialog_ItemIme_KeyDown
    '   機能        : キーダウンイベント処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Dialog_ItemIme_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim BlnLc_Bottom As Boolean
        Try

            Select Case e.KeyCode
                ' OK_Button is enabled only in edit mode, so the write key saves nothing while the
                ' grid is just being viewed.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    If OK_Button.Enabled Then
                        Call OK_Button_Click_Sub() 'OKボタンクリック処理
                    End If
                ' When the table list is open, END is left to close the list. Otherwise the dialog
                ' cancels and closes.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    BlnLc_Bottom = False
                    If Cmb_TableName.DroppedDown Then
                        BlnLc_Bottom = True

                    End If
                    If BlnLc_Bottom = False Then
                        Call Cancel_Button_Click_Sub() 'キャンセルボタンクリック処理
                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : SetControl
    '   機能        : コントロールの状態設定
    '   返り値      : True:OK False:Error
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function SetControl(ByVal BlnVal_Set As Boolean) As Boolean
        ' Any exception in either branch skips the Return True lines, so callers see False.
        SetControl = False  'エラーの場合

        Try

            If BlnVal_Set = False Then
                ' Header rows have no Tag and are skipped. The Tag's Index, not the loop counter,
                ' selects the entry, because rows and Items do not line up one to one.
                For IntLc_Loop1 As Integer = 0 To DGV_InputInfo.RowCount - 1
                    Dim IntLc_RowIndex As Integer = -1
                    If DGV_InputInfo.Rows(IntLc_Loop1).Tag Is Nothing Then Continue For
                    IntLc_RowIndex = CType(DGV_InputInfo.Rows(IntLc_Loop1).Tag, NSD_RowTagInfo).Index
                    'データ移動
                    Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Txt_IMEMode = GetImeValue(DGV_InputInfo.Rows(IntLc_Loop1).Cells(1).Value)
                    Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Txt_InputString = GetInputStringValue(DGV_InputInfo.Rows(IntLc_Loop1).Cells(2).Value)
                    Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Txt_ReadOnly = GetReadOnlyValue(DGV_InputInfo.Rows(IntLc_Loop1).Cells(3).Value)
                    ' Fixed required styles are kept as stored, since their cell is plain text and
                    ' cannot be changed.
                    Select Case Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Int_NecessaryInput
                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON, _
                            NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        Case Else
                            Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Int_NecessaryInput = GetNecessaryValue(DGV_InputInfo.Rows(IntLc_Loop1).Cells(4).Value)
                    End Select
                    ' The number and use-kind initial values are kept as stored. For every other
                    ' row the cell's value is copied as is, so an emptied cell stores Nothing.
                    Select Case Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Str_InsideName
                        Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                            'なにもしない'
                        Case Else
                            Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Str_InitValue = DGV_InputInfo.Rows(IntLc_Loop1).Cells(5).Value
                    End Select

                    ' Stores Nothing unless the cell holds an installed regular-style font name
                    ' found in FL_Source.
                    Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_RowIndex).Str_FontName = GetInputFontNameValue(DGV_InputInfo.Rows(IntLc_Loop1).Cells(6).Value)
                Next

                'システムテーブルに書き込み'
                Cls_SystemTableWrite.Write_TableInputInfo(Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo))

                ' Write_TableInputInfo receives only the current table and style's TableInfo
                ' entry, so other tables edited earlier are not written here.
                Return True
            ElseIf BlnVal_Set = True Then
                'グリッドの初期化
                With DGV_InputInfo
                    ' The TableInfo entry is passed to Read_TableInputInfo before its Items are
                    ' turned into rows, so the grid reflects what that call leaves in the entry.
                    Cls_SystemTableWrite.Read_TableInputInfo(Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo))
                    '行用セル設定'
                    '列削除'
                    .Columns.Clear()
                    ' Both columns and rows are rebuilt from scratch on every table change and
                    ' reset. The widths below are later replaced by the AllCells auto-size mode.
                    .Rows.Clear()

                    Using ColLc_Info As New System.Windows.Forms.DataGridViewTextBoxColumn
                        With ColLc_Info
                            .HeaderText = "名前"    '名前'
                            .ReadOnly = True
                            .Width = 150
                        End With
                        .Columns.Add(ColLc_Info)
                    End Using

                    '列コンボボックス追加'
                    For IntLc_Loop2 As Integer = 0 To 3
                        ' These are columns 1 to 4. The columns carry no item list; each row gets
                        ' its own cloned template cell, and column 4 may get a text cell instead.
                        Using ColLc_Info As New System.Windows.Forms.DataGridViewComboBoxColumn
                            With ColLc_Info
                                Select Case IntLc_Loop2
                                    Case 0 'IMEモード
                                        .HeaderText = "IMEモード"    '名前'
                                    Case 1
                                        .HeaderText = "文字種類"   '値'
                                    Case 2
                                        .HeaderText = "入力有無"
                                    Case 3
                                        .HeaderText = "必須入力"
                                End Select
                                .ReadOnly = False
                                .Width = 100
                            End With
                            .Columns.Add(ColLc_Info)
                        End Using
                    Next

                    Using ColLc_Info As New System.Windows.Forms.DataGridViewTextBoxColumn
                        With ColLc_Info
                            .HeaderText = "初期値"
                            ' Open: each cell locks itself (number and use-kind rows, hidden rows).
                            .ReadOnly = False
                            .Width = 150
                        End With
                        .Columns.Add(ColLc_Info)
                    End Using
                    Using ColLc_Info As New System.Windows.Forms.DataGridViewTextBoxColumn
                        With ColLc_Info
                            .HeaderText = "フォント名"
                            .ReadOnly = False
                            .Width = 500
                        End With
                        .Columns.Add(ColLc_Info)
                    End Using


                    ' Remembers the last group prefix, so a header row is inserted once per run of
                    ' consecutive entries sharing that prefix.
                    Dim StrLc_OldText As String = Nothing '前回表示したテキスト
                    Using ClsLc_Split As New NSDClass.NSD_StringInfo
                        ' The loop counter becomes the row Tag's Index, tying each row back to its
                        ' position in Items.
                        For IntLc_Loop2 As Integer = 0 To Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items.Length - 1
                            Dim RowLc_Info As New System.Windows.Forms.DataGridViewRow
                            Dim Bln_CellText As Boolean = False
                            Dim IntLc_ColumnDisp As Integer = 0 'どこまで表示するか'
                            Dim ClsLc_EntryInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_Loop2)  'エントリ情報
                            ' Entries hidden from the input screen get no row at all, so the
                            ' counter skips values and rows no longer match Items positions.
                            If ClsLc_EntryInfo.Bln_InputPgVisible = False Then
                                '表示しない
                                Continue For
                            End If
                            Bln_CellText = False

                            ' In the case where the data file has a source table, these rows are
                            ' later hidden and locked as a whole.
                            If IntCls_SourceTableNo <> -1 Then
                                '追加時の場合'
                                Select Case ClsLc_EntryInfo.Str_InsideName
                                    Case StrPub_Field_Name_No, StrPub_Field_Name_Memo, StrPub_Field_Name_UseKind, StrPub_Field_Name_DataInputLastDay
                                        Bln_CellText = True
                                End Select
                            End If
                            ' A name without " - " yields one part and is shown as is. A name with
                            ' parts is shown under a header carrying the first part.
                            Dim StrLc_SplitName() As String = ClsLc_Split.NSDSplit(ClsLc_EntryInfo.Str_Name, " - ")
                            If StrLc_SplitName.Length = 1 Then
                                ' Resetting the group here means a later grouped entry gets a new
                                ' header even if it repeats an earlier prefix.
                                StrLc_OldText = Nothing
                            Else
                                If StrLc_OldText = StrLc_SplitName(0) Then
                                    'テキストが同じ場合はそのまま'
                                Else
                                    'グループテキスト設定'
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    ' The header row holds the group text in column 0 and locked
                                    ' text cells everywhere else. Because it has text cells and no
                                    ' Tag, CellEnter, the save pass and the edit-mode pass all
                                    ' pass over it.
                                    RowLc_Info.Cells(0).Value = StrLc_SplitName(0)
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(1).ReadOnly = True
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(2).ReadOnly = True
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(3).ReadOnly = True
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(4).ReadOnly = True
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(5).ReadOnly = True
                                    RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                                    RowLc_Info.Cells(6).ReadOnly = True
                                    RowLc_Info.DefaultCellStyle.BackColor = System.Drawing.Color.Silver
                                    .Rows.Add(RowLc_Info)
                                    RowLc_Info = Nothing


                                    ' A new row is needed because the header row object was handed
                                    ' to the grid.
                                    RowLc_Info = New System.Windows.Forms.DataGridViewRow

                                End If

                                StrLc_OldText = StrLc_SplitName(0)

                                ' Picks the last part that is not empty and not "-". For example,
                                ' entries 住所 - 都道府県 and then 住所 - 市区町村 give one 住所 header and rows
                                ' named 都道府県 and 市区町村, each indented. If no later part qualifies,
                                ' the index stays 0 and the group text itself is shown.
                                For IntLc_Loop3 As Integer = 1 To StrLc_SplitName.Length - 1
                                    '-は表示しない
                                    If StrLc_SplitName(IntLc_Loop3) = "-" Then Continue For

                                    If String.IsNullOrEmpty(StrLc_SplitName(IntLc_Loop3)) = False Then
                                        IntLc_ColumnDisp = IntLc_Loop3
                                    End If
                                Next
                                ' The full-width space indents the shown part under its header.
                                StrLc_SplitName(IntLc_ColumnDisp) = "　" & StrLc_SplitName(IntLc_ColumnDisp)
                            End If

                            'セル設定'
                            '0列目：名前'
                            RowLc_Info.Cells.Add(New System.Windows.Forms.DataGridViewTextBoxCell)
                            With RowLc_Info.Cells(0)
                                .Value = StrLc_SplitName(IntLc_ColumnDisp)
                                .Style.BackColor = System.Drawing.Color.Silver
                                .ReadOnly = True
                            End With


                            Dim IMECell As System.Windows.Forms.DataGridViewComboBoxCell = New System.Windows.Forms.DataGridViewComboBoxCell()

                            '1列：IMEモード'
                            IMECell = Cls_SourceIMECell.Clone
                            RowLc_Info.Cells.Add(IMECell)
                            ' The cell is filled with a label, not an ImeMode. A mode that
                            ' GetImeName does not name, such as Disable, leaves the cell blank,
                            ' and saving then stores On.
                            RowLc_Info.Cells(1).Value = GetImeName(ClsLc_EntryInfo.Txt_IMEMode)
                            '2列：文字種別'
                            Dim InputStringCell As System.Windows.Forms.DataGridViewComboBoxCell = New System.Windows.Forms.DataGridViewComboBoxCell
                            InputStringCell = Cls_SourceInputStringCell.Clone
                            RowLc_Info.Cells.Add(InputStringCell)
                            RowLc_Info.Cells(2).Value = GetInputStringName(ClsLc_EntryInfo.Txt_InputString)
                            '3列目：入力有り無し'
                            Dim ReadOnlyCell As System.Windows.Forms.DataGridViewComboBoxCell = New System.Windows.Forms.DataGridViewComboBoxCell
                            ReadOnlyCell = Cls_SourceReadOnlyCell.Clone
                            RowLc_Info.Cells.Add(ReadOnlyCell)
                            RowLc_Info.Cells(3).Value = GetReadOnlyName(ClsLc_EntryInfo.Txt_ReadOnly)
                            '4列目：必須入力'
                            Select Case ClsLc_EntryInfo.Int_NecessaryInput
                                ' Plain ON/OFF styles get an editable combo. Fixed styles get a
                                ' locked grey text cell that shows the same label, which the save
                                ' pass and CellEnter then leave alone.
                                Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, _
                                     NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF
                                    Dim NecessaryCell As System.Windows.Forms.DataGridViewComboBoxCell = New System.Windows.Forms.DataGridViewComboBoxCell
                                    NecessaryCell = Cls_SourceNecessaryCell.Clone
                                    RowLc_Info.Cells.Add(NecessaryCell)
                                    RowLc_Info.Cells(4).Value = GetNecessaryName(ClsLc_EntryInfo.Int_NecessaryInput)
                                Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON, _
                                     NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                                    Dim NecessaryCell As New System.Windows.Forms.DataGridViewTextBoxCell
                                    Select Case ClsLc_EntryInfo.Int_NecessaryInput
                                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                                            NecessaryCell.Value = "ON"
                                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                                            NecessaryCell.Value = "OFF"
                                    End Select

                                    RowLc_Info.Cells.Add(NecessaryCell)
                                    RowLc_Info.Cells(4).Style.BackColor = System.Drawing.Color.Silver
                                    RowLc_Info.Cells(4).ReadOnly = True
                            End Select
                            '5列目：初期値'
                            Dim InitValueCell As New System.Windows.Forms.DataGridViewTextBoxCell
                            ' The stored initial value is shown as plain text, and the save pass
                            ' copies it back unchanged except for the number and use-kind rows.
                            InitValueCell.Value = ClsLc_EntryInfo.Str_InitValue
                            RowLc_Info.Cells.Add(InitValueCell)
                            Select Case ClsLc_EntryInfo.Str_InsideName
                                Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                                    RowLc_Info.Cells(5).ReadOnly = True
                                    RowLc_Info.Cells(5).Style.BackColor = System.Drawing.Color.Silver
                                Case Else
                                    RowLc_Info.Cells(5).ReadOnly = False

                            End Select
                            '6列目：フォント名称'
                            Dim FontNameCell As System.Windows.Forms.DataGridViewComboBoxCell = New System.Windows.Forms.DataGridViewComboBoxCell
                            FontNameCell = Cls_SourceFontNameCell.Clone
                            RowLc_Info.Cells.Add(FontNameCell)
                            ' A stored font not found in FL_Source leaves the cell blank, and
                            ' saving a blank cell stores Nothing.
                            RowLc_Info.Cells(6).Value = GetInputFontName(ClsLc_EntryInfo.Str_FontName)
                            '行情報設定'
                            Dim ClsLc_RowTag As New NSD_RowTagInfo
                            ' The entry and its Items position are kept on the row. The save pass,
                            ' CellEnter and the edit-mode pass all depend on this Tag.
                            ClsLc_RowTag.EntryInfo = ClsLc_EntryInfo
                            ClsLc_RowTag.Index = IntLc_Loop2
                            RowLc_Info.Tag = ClsLc_RowTag

                            ' Hidden entries never reach this point, so in practice
                            ' Bln_CtrlDataInput alone decides whether the whole row is greyed and
                            ' locked.
                            If ClsLc_EntryInfo.Bln_CtrlDataInput = False OrElse ClsLc_EntryInfo.Bln_InputPgVisible = False Then
                                '操作不能なもの'
                                'データ制御管理しないか、入力画面表示非対象のものは'
                                '全てグレーにする'
                                For IntLc_DispLoop As Integer = 0 To .ColumnCount - 1
                                    With RowLc_Info.Cells(IntLc_DispLoop)
                                        .Style.BackColor = System.Drawing.Color.Silver
                                        .ReadOnly = True
                                    End With
                                Next
                            End If
                            ' The last-input day and time rows are always locked, whatever mode
                            ' the dialog is in.
                            Select Case ClsLc_EntryInfo.Str_InsideName
                                Case StrPub_Field_Name_DataInputLastDay, StrPub_Field_Name_DataInputLastTime
                                    For IntLc_DispLoop As Integer = 0 To .ColumnCount - 1
                                        With RowLc_Info.Cells(IntLc_DispLoop)
                                            .Style.BackColor = System.Drawing.Color.Silver
                                            .ReadOnly = True
                                        End With
                                    Next
                            End Select
                            ' When a source table exists, the number, memo and use-kind rows are
                            ' locked and hidden, and the last-input-day row is hidden too.
                            If Bln_CellText Then
                                'テキスト扱い'
                                Select Case ClsLc_EntryInfo.Str_InsideName
                                    Case StrPub_Field_Name_No, StrPub_Field_Name_Memo, StrPub_Field_Name_UseKind
                                        For IntLc_DispLoop As Integer = 0 To .ColumnCount - 1
                                            With RowLc_Info.Cells(IntLc_DispLoop)
                                                .Style.BackColor = System.Drawing.Color.Silver
                                                .ReadOnly = True
                                            End With
                                        Next
                                        RowLc_Info.Visible = False
                                    Case StrPub_Field_Name_DataInputLastDay, StrPub_Field_Name_DataInputLastTime
                                        RowLc_Info.Visible = False
                                End Select
                            End If
                            ' Row-level ReadOnly on top of the cell locks keeps these rows fixed
                            ' even after the edit-mode pass changes cell settings.
                            If Bln_CellText = True Then
                                '操作不能なもの'
                                'テキストANDスタイル別の連番項目は全てグレーにする
                                RowLc_Info.ReadOnly = True
                            End If
                            .Rows.Add(RowLc_Info)
                        Next
                    End Using
                    ' AllCells sizing replaces the fixed widths set on the columns, so long font
                    ' names and labels are not cut off.
                    .AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
                    .AutoSizeRowsMode = Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
                End With
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : Cmb_TableName_SelectedIndexChanged
    '   機能        : コンボボックスの選択が変わった時
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Cmb_TableName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_TableName.SelectedIndexChanged
        Dim FileNo As NSDDataFile.NSD_FILE_NO
        Try

            With Cmb_TableName
                ' The cast relies on Load having added only NSD_DataFileInfoName items to this
                ' combo.
                FileNo = CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).FileNo
                If IntCls_TableNo <> -1 Then
                    If IntCls_TableNo <> CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).TableNo Then
                    End If
                End If
                IntCls_TableNo = CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).TableNo
                IntCls_DataStyleNo = CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).DataStyleNo
                Dim ClsLc_DataFile As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile(CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).FileNo)
                ' Source number -1 means no source table. Any other value turns on the hiding and
                ' locking rules for the number, memo and use-kind rows.
                IntCls_SourceTableNo = ClsLc_DataFile.SourceNo
            End With
            ' Rebuilds the grid for the new table and style, discarding any grid edits not yet
            ' saved.
            SetControl(True)
            Chk_Change.Enabled = True
            Chk_Change.Checked = False
            ' Setting Checked to False when it is already False raises no event, so the edit-mode
            ' pass is called directly to give the new rows their view-mode display.
            Call Chk_Change_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Cmb_TableName_KeyDown
    '   機能        : コンボボックスのキーダウン時処理
    '   返り値      : なし
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Cmb_TableName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_TableName.KeyDown
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    ' The help-list key opens the table list, which in turn makes the END key
                    ' close the list instead of the dialog.
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : GetImeName
    '   機能        : Imeモードに対応する名称を返す
    '   返り値      : 名称
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetImeName(ByVal IntVal_ImeMode As System.Windows.Forms.ImeMode) As String
        ' Returns Nothing for Disable and for any mode not named here, so such a cell shows blank.
        GetImeName = Nothing

        Try
            Select Case IntVal_ImeMode
                Case System.Windows.Forms.ImeMode.NoControl
                    GetImeName = "なし"
                Case System.Windows.Forms.ImeMode.On
                    GetImeName = "オン"
                Case System.Windows.Forms.ImeMode.Off
                    GetImeName = "オフ"
                Case System.Windows.Forms.ImeMode.Hiragana
                    GetImeName = "ひらがな"
                Case System.Windows.Forms.ImeMode.Katakana
                    GetImeName = "カタカナ"
                Case System.Windows.Forms.ImeMode.KatakanaHalf
                    GetImeName = "ｶﾀｶﾅ"
                Case System.Windows.Forms.ImeMode.AlphaFull
                    GetImeName = "全角英数字"
                Case System.Windows.Forms.ImeMode.Disable
                    'なし'
                Case System.Windows.Forms.ImeMode.Alpha
                    GetImeName = "半角英数字"
                Case System.Windows.Forms.ImeMode.Inherit
                    GetImeName = "自動"
            End Select

        Catch ex As Exception
        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetImeValue
    '   機能        : Imeモード名称に対応する値を返す
    '   返り値      : result ImeMode
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetImeValue(ByVal StrVal_Name As String) As System.Windows.Forms.ImeMode
        ' Anything not matched, including Nothing from a blank cell, returns On. For example, a
        ' row stored as Disable shows blank and is saved as On.
        GetImeValue = System.Windows.Forms.ImeMode.On

        Try
            Select Case StrVal_Name
                Case "なし"
                    GetImeValue = System.Windows.Forms.ImeMode.NoControl
                Case "オン"
                    GetImeValue = System.Windows.Forms.ImeMode.On
                Case "オフ"
                    GetImeValue = System.Windows.Forms.ImeMode.Off
                Case "ひらがな"
                    GetImeValue = System.Windows.Forms.ImeMode.Hiragana
                Case "カタカナ"
                    GetImeValue = System.Windows.Forms.ImeMode.Katakana
                Case "ｶﾀｶﾅ"
                    GetImeValue = System.Windows.Forms.ImeMode.KatakanaHalf
                Case "全角英数字"
                    GetImeValue = System.Windows.Forms.ImeMode.AlphaFull
                Case "半角英数字"
                    GetImeValue = System.Windows.Forms.ImeMode.Alpha
                Case "自動"
                    GetImeValue = System.Windows.Forms.ImeMode.Inherit
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetInputStringName
    '   機能        : 文字種に対応する名称を返す
    '   返り値      : 名称
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetInputStringName(ByVal IntVal_Kind As NSDTextBox.INPUT_STRING) As String
        ' The kinds in the last case, and any unnamed value, return Nothing, so the cell is blank
        ' and a later save stores ALL.
        GetInputStringName = Nothing    'エラーの場合は、なし

        Try
            Select Case IntVal_Kind
                Case NSDTextBox.INPUT_STRING.ALL
                    GetInputStringName = "全て"
                Case NSDTextBox.INPUT_STRING.Number
                    GetInputStringName = "数字"
                Case NSDTextBox.INPUT_STRING.Number2
                    GetInputStringName = "数字(マイナス有)"
                Case NSDTextBox.INPUT_STRING.Money
                    GetInputStringName = "金額"
                Case NSDTextBox.INPUT_STRING.DateNo
                    GetInputStringName = "日付"
                Case NSDTextBox.INPUT_STRING.ZipCode
                    GetInputStringName = "郵便番号"
                Case NSDTextBox.INPUT_STRING.TelNo
                    GetInputStringName = "電話番号"
                Case NSDTextBox.INPUT_STRING.EMailAddress
                    GetInputStringName = "E-Mailアドレス"
                Case NSDTextBox.INPUT_STRING.Alphabet
                    GetInputStringName = "アルファベット"
                Case NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                    GetInputStringName = "数字(Null=0)"
                Case NSDTextBox.INPUT_STRING.Money_Null_Equal_Zero
                    GetInputStringName = "金額(Null=0)"
                Case NSDTextBox.INPUT_STRING.Auto
                    GetInputStringName = "自動"
                Case NSDTextBox.INPUT_STRING.AlphabetAndNumber, _
                     NSDTextBox.INPUT_STRING.FileExtension, _
                     NSDTextBox.INPUT_STRING.FileNameOnly, _
                     NSDTextBox.INPUT_STRING.ALL_And_NotInputChar, _
                     NSDTextBox.INPUT_STRING.SelectCode
                    'なし'
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetInputStringValue
    '   機能        : 文字種名こに対応する値を返す
    '   返り値      : 値については、NSDTextBox.INPUT_STRING参照のこと
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetInputStringValue(ByVal StrVal_Name As String) As NSDTextBox.INPUT_STRING
        ' The labels must match the template items added in Load. Nothing or an unknown label
        ' falls back to ALL.
        GetInputStringValue = NSDTextBox.INPUT_STRING.ALL    'エラーの場合は、全て

        Try
            Select Case StrVal_Name
                Case "全て"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.ALL
                Case "数字"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Number
                Case "数字(マイナス有)"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Number2
                Case "金額"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Money
                Case "日付"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.DateNo
                Case "郵便番号"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.ZipCode
                Case "電話番号"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.TelNo
                Case "E-Mailアドレス"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.EMailAddress
                Case "アルファベット"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Alphabet
                Case "数字(Null=0)"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                Case "金額(Null=0)"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Money_Null_Equal_Zero
                Case "自動"
                    GetInputStringValue = NSDTextBox.INPUT_STRING.Auto
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetReadOnlyName
    '   機能        : 読み取り専用に対応する名称を返す
    '   返り値      : 名称
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetReadOnlyName(ByVal BlnVal_Value As Boolean) As String
        ' Every Boolean maps to a label, so this never returns Nothing in practice.
        GetReadOnlyName = Nothing    'エラーの場合は、なし

        Try
            Select Case BlnVal_Value
                Case False
                    GetReadOnlyName = "可"
                Case True
                    GetReadOnlyName = "不可"
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetReadOnlyValue
    '   機能        : 読み取り専用に対応する値を返す
    '   返り値      : False：可 True:不可
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetReadOnlyValue(ByVal StrVal_Name As String) As Boolean
        ' Only 不可 yields True. A blank or unknown label means editable.
        GetReadOnlyValue = False    'エラーの場合は可
        Try
            Select Case StrVal_Name
                Case "不可"
                    GetReadOnlyValue = True
                Case "可"
                    GetReadOnlyValue = False
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetNecessaryName
    '   機能        : 必須入力に対応する名称を返す
    '   返り値      : 名称
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetNecessaryName(ByVal IntVal_Necessary As NSDSystemTableWrite.NSD_NecessaryInput_Style) As String
        ' Fixed styles share their plain labels. SetControl(True) calls this only for the plain
        ' styles, and writes the fixed labels into its text cells directly.
        GetNecessaryName = Nothing    'エラーの場合は、なし

        Try
            Select Case IntVal_Necessary
                Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, _
                     NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                    GetNecessaryName = "ON"
                Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF, _
                     NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                    GetNecessaryName = "OFF"
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetNecessaryValue
    '   機能        : 必須入力の名称に対応する値を返す
    '   返り値      : 必須入力スタイル
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetNecessaryValue(ByVal StrVal_Name As String) As NSDSystemTableWrite.NSD_NecessaryInput_Style
        ' Can only produce the plain styles, which is why the save pass never runs it for rows
        ' with fixed styles.
        GetNecessaryValue = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF    'エラーの場合はOFF
        Try

            Select Case StrVal_Name
                Case "ON"
                    GetNecessaryValue = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON
                Case "OFF"
                    GetNecessaryValue = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_OFF
            End Select

        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetInputFontName
    '   機能        : フォント名称に表示するテキスト変換
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetInputFontName(ByVal StrVal_FontName As String) As String
        ' Returns the name only when it appears in FL_Source. Otherwise the result stays Nothing,
        ' which covers a Nothing input and any font not offered in the list.
        GetInputFontName = Nothing    'エラーの場合は、Nothing

        Try
            For IntLc_Loop1 As Integer = 0 To FL_Source.Count - 1
                If StrVal_FontName = FL_Source(IntLc_Loop1) Then
                    Return StrVal_FontName
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : GetInputFontNameValue
    '   機能        : フォント名称に表示するテキストから変換値を返す
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Function GetInputFontNameValue(ByVal StrVal_Name As String) As String
        ' Works the same way as GetInputFontName: a cell value outside FL_Source, including a
        ' blank one, is saved as Nothing.
        GetInputFontNameValue = Nothing 'エラーの場合は、Nothing
        Try

            '.NETFramework,Version=v2.0'用へ移行
            For IntLc_Loop1 As Integer = 0 To FL_Source.Count - 1
                If StrVal_Name = FL_Source(IntLc_Loop1) Then
                    Return StrVal_Name
                End If
            Next


        Catch ex As Exception

        End Try
    End Function

    '****************************************************************************************************
    '   関数名      : DGV_InputInfo_CellEnter
    '   機能        : セルにフォーカスを着けると、
    '               ：コンボボックスセルの場合
    '               ：ドロップダウンリストを展開
    '               ：その後コンボボックスセルはデフォルトイネーブルに設定する
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub DGV_InputInfo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_InputInfo.CellEnter
        Try
            Dim GridLc_Sender As DataGridView = CType(sender, DataGridView)
            ' Header cells and column headers report -1, and there is no cell to open for them.
            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = -1 Then Exit Sub

            If e.RowIndex = -1 Then Exit Sub
            If e.ColumnIndex = -1 Then Exit Sub

            ' Only combo cells are opened. Group header rows and fixed required-input cells hold
            ' text cells, so they fall outside this test.
            If TypeOf GridLc_Sender.Rows(e.RowIndex).Cells(e.ColumnIndex) Is System.Windows.Forms.DataGridViewComboBoxCell Then
                'コンボボックスの場合は現在表示している項目を展開する'
                'ただし必須入力に関しては機能なしの場合で特殊になる'
                Dim BlnLc_Enable As Boolean = True
                ' Finds the entry through the row Tag and keeps fixed required styles from being
                ' opened.
                If e.ColumnIndex = 4 Then
                    '必須入力
                    Select Case Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(CType(GridLc_Sender.Rows(e.RowIndex).Tag, NSD_RowTagInfo).Index).Int_NecessaryInput
                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON, _
                             NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                            BlnLc_Enable = False
                    End Select
                End If

                'コンボボックスセルを展開する'
                If BlnLc_Enable Then
                    ' BeginEdit(False) starts editing without selecting the text. In a read-only
                    ' grid or cell no editing control appears, so the Nothing check guards the
                    ' cast. When the list does open, a choice needs one click less.
                    GridLc_Sender.BeginEdit(False)
                    If GridLc_Sender.EditingControl IsNot Nothing Then
                        CType(GridLc_Sender.EditingControl, DataGridViewComboBoxEditingControl).DroppedDown = BlnLc_Enable
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Chk_Change_CheckedChanged
    '   機能        : 編集モードが切り替わった時
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Chk_Change_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Change.CheckedChanged
        Try
            Call Chk_Change_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Chk_Change_CheckedChanged_Sub
    '   機能        : 編集モードが切り替わった時の処理
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Chk_Change_CheckedChanged_Sub()
        Dim IntLc_Index As Integer = 0
        Dim EnmLc_DisplayStyle As System.Windows.Forms.DataGridViewComboBoxDisplayStyle
        Try
            ' While editing, the table combo is disabled, so SetControl(False) always writes to
            ' the table the rows were built from.
            OK_Button.Enabled = Chk_Change.Checked
            DGV_InputInfo.ReadOnly = Not Chk_Change.Checked
            Cmb_TableName.Enabled = Not Chk_Change.Checked
            Chk_Init.Enabled = Chk_Change.Checked   '初期化チェックを可能にする
            ' Unchecking Chk_Init also disables Btn_Init through its handler, so a reset can only
            ' follow a fresh tick in edit mode.
            Chk_Init.Checked = False                '初期化チェックを不可能にする

            With DGV_InputInfo
                '選択モード'
                If Chk_Change.Checked Then
                    ' In edit mode combo cells show as drop-downs and single cells are selectable.
                    ' In view mode they show as plain text and whole rows are selected.
                    EnmLc_DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                    .SelectionMode = DataGridViewSelectionMode.CellSelect
                Else
                    EnmLc_DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                End If
                Dim EnmLc_BaseStyle As System.Windows.Forms.DataGridViewComboBoxDisplayStyle = EnmLc_DisplayStyle

                IntLc_Index = 0
                For IntLc_Loop1 As Integer = 0 To .Rows.Count - 1   '行毎
                    Dim BlnLc_NotShow As Boolean    '表示しないフィールド
                    ' Header rows have no Tag and have only text cells, so they are skipped before
                    ' any combo cast.
                    If .Rows(IntLc_Loop1).Tag Is Nothing Then Continue For
                    IntLc_Index = CType(.Rows(IntLc_Loop1).Tag, NSD_RowTagInfo).Index
                    EnmLc_DisplayStyle = EnmLc_BaseStyle
                    Dim ClsLc_EntryInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = CType(.Rows(IntLc_Loop1).Tag, NSD_RowTagInfo).EntryInfo
                    ' Rows that are always fixed, rows hidden when a source table exists, and rows
                    ' outside data control keep plain display even in edit mode.
                    Select Case ClsLc_EntryInfo.Str_InsideName
                        Case StrPub_Field_Name_DataInputLastDay, StrPub_Field_Name_DataInputLastTime
                            EnmLc_DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                        Case Else
                            If IntCls_SourceTableNo <> -1 Then
                                '追加時の場合'
                                Select Case ClsLc_EntryInfo.Str_InsideName
                                    Case StrPub_Field_Name_No, StrPub_Field_Name_Memo, StrPub_Field_Name_UseKind
                                        EnmLc_DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                                End Select
                            End If
                            If ClsLc_EntryInfo.Bln_CtrlDataInput = False OrElse ClsLc_EntryInfo.Bln_InputPgVisible = False Then
                                'データ制御管理しないものか、入力画面表示に必要のないもの'
                                EnmLc_DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            End If
                    End Select
                    ClsLc_EntryInfo = Nothing

                    '0列目:名称
                    .Rows(IntLc_Loop1).Cells(0).ReadOnly = True
                    '1列目:IMEモード
                    CType(.Rows(IntLc_Loop1).Cells(1), System.Windows.Forms.DataGridViewComboBoxCell).DisplayStyle = EnmLc_DisplayStyle
                    '2列目:文字種
                    CType(.Rows(IntLc_Loop1).Cells(2), System.Windows.Forms.DataGridViewComboBoxCell).DisplayStyle = EnmLc_DisplayStyle
                    '3列目:読み取り専用
                    CType(.Rows(IntLc_Loop1).Cells(3), System.Windows.Forms.DataGridViewComboBoxCell).DisplayStyle = EnmLc_DisplayStyle
                    '6列目:フォント名称
                    CType(.Rows(IntLc_Loop1).Cells(6), System.Windows.Forms.DataGridViewComboBoxCell).DisplayStyle = EnmLc_DisplayStyle
                    '4列目:必須入力であるとき
                    Select Case Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_Index).Int_NecessaryInput
                        ' Fixed required styles hold a text cell that stays read-only in both
                        ' modes.
                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON, _
                             NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                            'なにもしない'
                            .Rows(IntLc_Loop1).Cells(4).ReadOnly = True
                        Case Else
                            ' The type test keeps the cast safe, because only plain required
                            ' styles hold a combo cell in column 4.
                            If TypeOf (.Rows(IntLc_Loop1).Cells(4)) Is DataGridViewComboBoxCell Then
                                CType(.Rows(IntLc_Loop1).Cells(4), System.Windows.Forms.DataGridViewComboBoxCell).DisplayStyle = EnmLc_DisplayStyle
                            End If
                    End Select
                    '5列目:初期値
                    Select Case Cls_SystemTableWrite.TableInfo(IntCls_TableNo, IntCls_DataStyleNo).Items(IntLc_Index).Str_InsideName
                        Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                            'なにもしない'
                            .Rows(IntLc_Loop1).Cells(5).ReadOnly = True
                        Case Else
                            ' Editable only while the grid itself is editable, which tracks
                            ' Chk_Change.
                            .Rows(IntLc_Loop1).Cells(5).ReadOnly = .ReadOnly
                    End Select
                    Dim ClsLc_EntryInfo2 As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = CType(.Rows(IntLc_Loop1).Tag, NSD_RowTagInfo).EntryInfo
                    'テーブル連結で表示されないかを取得
                    BlnLc_NotShow = False
                    ' These are the same conditions that chose the plain display style above, now
                    ' used to lock every cell of the row.
                    Select Case ClsLc_EntryInfo2.Str_InsideName
                        Case StrPub_Field_Name_DataInputLastDay, StrPub_Field_Name_DataInputLastTime
                            BlnLc_NotShow = True
                        Case Else
                            If IntCls_SourceTableNo <> -1 Then
                                '追加時の場合'

                                Select Case ClsLc_EntryInfo2.Str_InsideName
                                    Case StrPub_Field_Name_No, StrPub_Field_Name_Memo, StrPub_Field_Name_UseKind
                                        BlnLc_NotShow = True
                                End Select
                            End If
                            If ClsLc_EntryInfo2.Bln_CtrlDataInput = False OrElse ClsLc_EntryInfo2.Bln_InputPgVisible = False Then
                                'データ制御管理しないものか、入力画面表示に必要のないもの'
                                BlnLc_NotShow = True
                            End If
                    End Select

                    If BlnLc_NotShow Then
                        For IntLc_DispLoop As Integer = 0 To DGV_InputInfo.ColumnCount - 1
                            With DGV_InputInfo.Rows(IntLc_Loop1).Cells(IntLc_DispLoop)
                                .ReadOnly = True
                                'BackColorを設定すると、その行を選択することができない'
                            End With
                        Next


                    End If

                    ClsLc_EntryInfo2 = Nothing
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Chk_Init_CheckedChanged
    '   機能        : 初期化チェックが変わった時
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Chk_Init_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Init.CheckedChanged
        Try
            ' Chk_Init is enabled only in edit mode, so resetting needs edit mode, then this
            ' check, then the button.
            Btn_Init.Enabled = Chk_Init.Checked

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   関数名      : Btn_Init_Click
    '   機能        : 初期化ボタンを押した時
    '   返り値      : 
    '   機能説明    : 
    '   備考        : 
    '****************************************************************************************************
    Private Sub Btn_Init_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Init.Click
        Dim StrLc_Msg As String
        Try
            StrLc_Msg = Nothing
            ' The reset targets the table and style currently selected, and that same selection
            ' supplies the name used in the message.
            With CType(Cmb_TableName.SelectedItem, NSDDataFile.NSD_DataFileInfoName)
                StrLc_Msg = "「" & .Name & "」"
                StrLc_Msg = StrLc_Msg & vbNewLine
                StrLc_Msg = StrLc_Msg & "の入力コントロール設定を初期化します。"
                StrLc_Msg = StrLc_Msg & vbNewLine
                StrLc_Msg = StrLc_Msg & "よろしいですか？"
                If NSDMsgBox(StrLc_Msg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                    ' Init_InputInfo is called for the selected table and style, and
                    ' SetControl(True) then rebuilds the grid from the result.
                    Cls_SystemTableWrite.Init_InputInfo(Nothing, .TableNo, .DataStyleNo)
                    NSDMsgBox("初期化しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Call SetControl(True)   '初期化した値に設定
                    Chk_Init.Checked = False
                    ' Chk_Change was checked to get this far, so unchecking it raises
                    ' CheckedChanged, which returns the grid to the locked view mode.
                    Chk_Change.Checked = False
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
End Class
