Option Explicit On

''' <summary>
''' メニュー情報(&lt;実行ファイル名&gt;.Menu を XmlSerializer で読み書きする形)
''' Frm_Main と Mdl_MenuMain が使う項目だけを持つ。
''' </summary>
Public Class CYRIBEXMenu

    ''' <summary>画面の開始位置</summary>
    Public Enum CYRIBEX_MENU_START_POSITION As Integer
        ''' <summary>左上</summary>
        POSITION_LEFT_UP = 0
        ''' <summary>右上</summary>
        POSITION_RIGHT_UP = 1
        ''' <summary>左下</summary>
        POSITION_LEFT_DOWN = 2
        ''' <summary>右下</summary>
        POSITION_RIGHT_DOWN = 3
        ''' <summary>中央</summary>
        POSITION_CENTER = 4
        ''' <summary>全ての画面　左上</summary>
        POSITION_ALL_LEFT_UP = 5
        ''' <summary>全ての画面　右上</summary>
        POSITION_ALL_RIGHT_UP = 6
        ''' <summary>全ての画面　左下</summary>
        POSITION_ALL_LEFT_DOWN = 7
        ''' <summary>全ての画面　右下</summary>
        POSITION_ALL_RIGHT_DOWN = 8
        ''' <summary>全ての画面　中央</summary>
        POSITION_ALL_CENTER = 9
    End Enum

    ''' <summary>ボタンの並び順</summary>
    Public Enum CYRIBEX_MENU_BUTTON_DISP_STYLE As Integer
        ''' <summary>縦順</summary>
        STYLE_Vertical = 0
        ''' <summary>横順</summary>
        STYLE_Horizontal = 1
    End Enum

    ''' <summary>項目の実行方法</summary>
    Public Enum CYRIBEX_MENU_RUN_STYLE As Integer
        ''' <summary>名前だけ(何もしない)</summary>
        STYLE_Name_Only = 0
        ''' <summary>ファイルを実行</summary>
        STYLE_RUN_File = 1
        ''' <summary>次のメニューファイルを開く</summary>
        STYLE_NEXT_MENU = 2
        ''' <summary>終了</summary>
        STYLE_EXIT = 3
        ''' <summary>URLを開く</summary>
        STYLE_URL = 4
    End Enum

    ''' <summary>実行するプログラムのウィンドウ状態</summary>
    Public Enum CYRIBEX_MENU_PROCESS_WINDOW_STYLE As Integer
        ''' <summary>
        ''' These are the same names and numbers as System.Diagnostics.ProcessWindowStyle.
        ''' XmlSerializer writes ExeRunStyle by member name, so the .Menu file holds "Normal" rather
        ''' than 0, and renaming a member stops existing files from loading.
        ''' </summary>
        Normal = 0
        ''' <summary>
        ''' Hidden starts the program with no visible window, so a console tool run this way shows
        ''' nothing on screen.
        ''' </summary>
        Hidden = 1
        Minimized = 2
        Maximized = 3
    End Enum

    ''' <summary>ボタンの外観</summary>
    Public Enum CYRIBEX_MENU_BUTTON_FLATSTYLE As Integer
        ''' <summary>
        ''' These are the same names and numbers as WinForms FlatStyle. CYRIBEXMenuInfo defaults to
        ''' Standard.
        ''' </summary>
        Flat = 0
        Popup = 1
        Standard = 2
        ''' <summary>
        ''' With WinForms FlatStyle.System the operating system draws the button, so custom colors
        ''' and button images are not shown.
        ''' </summary>
        System = 3
    End Enum

    ''' <summary>ボタンの文字・画像の位置</summary>
    Public Enum CYRIBEX_MENU_BUTTON_TEXTALIGN As Integer
        ''' <summary>
        ''' The values form a 3x3 grid, value = row*3 + column, with rows Top, Middle and Bottom and
        ''' columns Left, Center and Right. For example, BottomRight = 2*3+2 = 8. WinForms
        ''' ContentAlignment uses bit flags instead (TopLeft = 1, MiddleCenter = 32), so only the
        ''' names carry over, not the numbers.
        ''' </summary>
        TopLeft = 0
        TopCenter = 1
        TopRight = 2
        MiddleLeft = 3
        ''' <summary>
        ''' MiddleCenter (1*3+1 = 4) is the default for both TextAlign and ImageAlign in
        ''' CYRIBEXMenuInfo.
        ''' </summary>
        MiddleCenter = 4
        MiddleRight = 5
        BottomLeft = 6
        BottomCenter = 7
        BottomRight = 8
    End Enum

    ''' <summary>ボタンの文字と画像の関係</summary>
    Public Enum CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION As Integer
        ''' <summary>
        ''' Overlay is the default in CYRIBEXMenuInfo. WinForms TextImageRelation numbers these
        ''' differently (ImageBeforeText = 4, ImageAboveText = 1), so only the names line up with
        ''' it.
        ''' </summary>
        Overlay = 0
        ImageBeforeText = 1
        TextBeforeImage = 2
        ''' <summary>
        ''' Like the other enums here, this one is stored in the .Menu file by member name, so
        ''' adding members is harmless but renaming any of them breaks existing files.
        ''' </summary>
        ImageAboveText = 3
        TextAboveImage = 4
    End Enum

    ''' <summary>
    ''' メニューの項目(ボタン１つ)
    ''' </summary>
    Public Class CYRIBEXMenuItem
        ''' <summary>ボタンに表示する名前</summary>
        Public Name As String = Nothing
        ''' <summary>使用可能か(ファイル・次のメニューはファイルの有無で決まる)</summary>
        Public Enabled As Boolean = True
        ''' <summary>実行方法</summary>
        Public RunStyle As CYRIBEX_MENU_RUN_STYLE = CYRIBEX_MENU_RUN_STYLE.STYLE_Name_Only
        ''' <summary>実行ファイル・メニューファイル(メニューのフォルダからの相対パス)・URL</summary>
        Public FileName As String = Nothing
        ''' <summary>実行ファイルに渡すコマンドライン</summary>
        Public CommandLine As String = Nothing
        ''' <summary>実行ファイルのウィンドウ状態</summary>
        Public ExeRunStyle As CYRIBEX_MENU_PROCESS_WINDOW_STYLE = CYRIBEX_MENU_PROCESS_WINDOW_STYLE.Normal
        ''' <summary>実行後にメニューを閉じるか</summary>
        Public MenuClose As Boolean = False
        ''' <summary>ボタンの画像ファイル(メニューのフォルダからの相対パス)</summary>
        Public IconFileName As String = Nothing
    End Class

    ''' <summary>
    ''' メニュー全体の情報
    ''' </summary>
    Public Class CYRIBEXMenuInfo
        ''' <summary>ウィンドウのタイトル</summary>
        Public WindowTitle As String = Nothing
        ''' <summary>ウィンドウのアイコン画像ファイル(メニューのフォルダからの相対パス)</summary>
        Public WindowIconFile As String = Nothing
        ''' <summary>ウィンドウの幅</summary>
        Public Window_Width As Integer = 300
        ''' <summary>ウィンドウの高さ</summary>
        Public Window_Height As Integer = 300
        ''' <summary>開始位置</summary>
        Public StartPosition As CYRIBEX_MENU_START_POSITION = CYRIBEX_MENU_START_POSITION.POSITION_CENTER
        ''' <summary>背景色(HTML形式 例:#FFFFFF、White)</summary>
        Public BackColor As String = Nothing
        ''' <summary>ボタンの色(HTML形式)</summary>
        Public ButtonColor As String = Nothing

        ''' <summary>タイトル(空ならタイトルのラベルは出さない)</summary>
        Public TitleName As String = Nothing
        ''' <summary>タイトルのフォント</summary>
        Public TitleFont As New NSDClass.NSD_FontInfo.NSDFontInfo
        ''' <summary>項目のフォント</summary>
        Public ItemFont As New NSDClass.NSD_FontInfo.NSDFontInfo

        ''' <summary>横の数</summary>
        Public ColumnsCount As Integer = 1
        ''' <summary>縦の数</summary>
        Public RowCount As Integer = 1
        ''' <summary>横の空白</summary>
        Public Int_Width_SpaceSize As Integer = 0
        ''' <summary>縦の空白</summary>
        Public Int_Height_SpaceSize As Integer = 0
        ''' <summary>並び順</summary>
        Public ButtonDispStyle As CYRIBEX_MENU_BUTTON_DISP_STYLE = CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Vertical

        ''' <summary>項目の文字数をそろえる</summary>
        Public EqualDispTextCount As Boolean = False
        ''' <summary>項目に番号をつける</summary>
        Public Bln_AutoNumber As Boolean = False
        ''' <summary>項目の先頭に空白をつける</summary>
        Public AddStartSpace As Boolean = False
        ''' <summary>先頭の空白の数</summary>
        Public AddStartSpaceCount As Integer = 0

        ''' <summary>ボタンの外観</summary>
        Public FlatStyle As CYRIBEX_MENU_BUTTON_FLATSTYLE = CYRIBEX_MENU_BUTTON_FLATSTYLE.Standard
        ''' <summary>ボタンの文字の位置</summary>
        Public TextAlign As CYRIBEX_MENU_BUTTON_TEXTALIGN = CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleCenter
        ''' <summary>ボタンの文字と画像の関係</summary>
        Public TextImageRelation As CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION = CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.Overlay
        ''' <summary>ボタンの画像の位置</summary>
        Public ImageAlign As CYRIBEX_MENU_BUTTON_TEXTALIGN = CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleCenter

        ''' <summary>項目</summary>
        Public Item() As CYRIBEXMenuItem = Nothing
    End Class

End Class
