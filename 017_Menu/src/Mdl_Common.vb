' Provides process-wide shared state and helpers. Public fields hold program info, folder names,
' section colours and database column names, and the functions resolve data folders, set up custom
' controls, paint a menu line, and parse or test strings. SetInitDataFolder needs
' ClsPub_PgInfo.Str_SystemDataFolder to be set first: it fills the client and printer folders from
' it, then hands the data and client folders to the data-file initializer. Init_PGControl walks a
' form's control tree recursively and gives each recognised custom control its serial-number
' constant. The character tests narrow full-width text before comparing, and every routine catches
' its own exceptions and returns a default instead of throwing.
Option Explicit On
Option Strict Off

Imports SyneLin

''' <summary>
''' As a Module, every Public member below is reachable unqualified from any code in the project, so
''' these fields act as state shared by all forms rather than per-instance data.
''' </summary>
Module Mdl_Common

#Region "バージョン番号"

    '2009.06.09
    '20-06.29
    'パターンの設定ができない

    '2009.08.25
    '1-01 どの端末でもＡＣＴの表示ができる
    '1-02 商品管理をＺＡＩＫＯに名称変更

    '2009.09.01
    '2-01 下記作成
    ' 商品区分管理
    ' (商品区分設定)

    '2009.09.08
    '2-02 下記作成
    ' 取引先区分管理
    ' (取引先区分設定)

    '2009.09.11
    '2-03 取引先区分の親と設定

    '2009.09.16
    '2-04 システム_システムプログラムの起動チェック

    '2009.09.25
    '2-05 取引先管理の請求締日、連番、担当者を編集できないように変更

    '2009.10.01
    '2-06 取引先マスタの税計算方法のデフォルトを新規を「１端数処理なし」に、２行から５行を「５端数処理なし」に変更

    '2009.11.24
    '2-08 Ver 2.08  取引先LIst取込

    '2-09 コンボボックステスト追加
    '2-11 コンボボックステスト修正

#End Region

#Region "定数定義"

    ''' <summary>
    ''' InitPgControl_Sub passes each of these five strings to the matching control type, through
    ''' SetInitNo or, for NSDShape, Init. Changing one affects every control of that type on any
    ''' form set up through Init_PGControl.
    ''' </summary>
    Public Const CstPub_DataGridView_SerialNumber As String = "YOUR_DATAGRIDVIEW_SERIAL_NUMBER"
    Public Const CstPub_GroupBox_SerialNumber As String = "YOUR_GROUPBOX_SERIAL_NUMBER"
    Public Const CstPub_ListView_SerialNumber As String = "YOUR_LISTVIEW_SERIAL_NUMBER"
    Public Const CstPub_WaitAnime_SerialNumber As String = "YOUR_WAITANIME_SERIAL_NUMBER"
    Public Const CstPub_NSDShapes_SerialNumber As String = "YOUR_SHAPES_SERIAL_NUMBER"

    ''' <summary>検索文字列の前後どちらを取得するか</summary>
    Public Enum NSD_SEARCH_GET_STRING_FR_GET_STYLE As Integer
        ''' <summary>
        ''' Chooses which side of the located match SearchAndGetString returns: BEFORE keeps the
        ''' text to the left of the match, AFTER the text to its right.
        ''' </summary>
        STYLE_BEFORE = 0
        STYLE_AFTER = 1
    End Enum

    ''' <summary>検索文字列を最初と最後のどちらから検索するか</summary>
    Public Enum NSD_SEARCH_GET_STRING_FR_STYLE As Integer
        ''' <summary>
        ''' FIRST locates the match with IndexOf and LAST with LastIndexOf; for source "a/b/c" and
        ''' search "/" the match index is 1 or 3 respectively.
        ''' </summary>
        STYLE_FIRST = 0
        STYLE_LAST = 1
    End Enum

    ''' <summary>検索文字列を取得結果に含めるか</summary>
    Public Enum NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE As Integer
        ''' <summary>
        ''' CUT leaves the search string out of the result; ADD keeps it on the side that touches
        ''' the kept text.
        ''' </summary>
        STYLE_CUT = 0
        STYLE_ADD = 1
    End Enum

#End Region

#Region "変数宣言"

    ''' <summary>
    ''' Both start as Nothing, so code that reads them depends on another routine having assigned
    ''' them first.
    ''' </summary>
    Public ClsPub_DataFile As NSDDataFile = Nothing             'データファイル情報クラス
    Public ClsPub_Table As NSDSystemTable = Nothing             'テーブル情報クラス
    ''' <summary>
    ''' Created when the module loads, so it is not Nothing unless something reassigns it;
    ''' SetInitDataFolder reads and fills its folder members and GetTextFontSize reads its
    ''' display-size settings.
    ''' </summary>
    Public ClsPub_PgInfo As New ClsSystemMain.NSDPgInfo         'プログラム情報

    Public StrPub_ProgramIniFileName As String = Nothing        'プログラム用INIファイル名
    Public StrPub_SystemIniFileName As String = Nothing         'システムプログラム用INIファイル名
    Public ClsPub_PgImage As New NSDClass.NSD_ImageList         'イメージリスト

    Public ClsPub_DenpyouStyleInfo As New ClsSystemMain.NSDDenpyouStyleInfo     '伝票スタイル情報クラス
    Public ClsPub_SystemTableWrite As NSDSystemTableWrite = Nothing             'システムテーブルの書き込み用
    ''' <summary>
    ''' Plain folder names, not full paths; SetInitDataFolder passes StrPub_PrinterInfoFolder to
    ''' GetPgCommonDataFolder to build the printer-info folder.
    ''' </summary>
    Public StrPub_DenpyouStyleFolderName As String = "Style"                    '伝票スタイル用保存フォルダ
    Public StrPub_PrinterInfoFolder As String = "PrinterInfo"                   'プリンタフォルダー情報

    ''' <summary>
    ''' Default backgrounds for the header, detail and footer sections of a slip; any form reading
    ''' these picks up a change here.
    ''' </summary>
    Public ClsPub_BackColor_Header As Color = Color.LavenderBlush               '伝票のヘッダー部分の背景色
    Public ClsPub_BackColor_Meisai As Color = Color.LightGreen                  '伝票の明細部分の背景色
    Public ClsPub_BackColor_Footer As Color = Color.Lavender                    '伝票のフッター部分の背景色

    ''' <summary>
    ''' 1 means no scaling of the display.
    ''' </summary>
    Public SngPub_DispSizeRate As Single = 1                '表示レート
    Public BlnPub_DebugOn As Boolean = False                'ヘルスチェック　デバッグログ
    Public BlnPub_DebugOn2 As Boolean = False               'ヘルスチェック　デバッグログ２


#End Region

#Region "システムテーブル関係"

    ''' <summary>
    ''' Extension stored without a leading dot. The StrPub_Field_Name_* strings below are column
    ''' names used against the database, so each must match the stored field exactly, including
    ''' prefixes such as Str_, Int_, Int64_ and Date_.
    ''' </summary>
    Public StrPub_DataFileExt_NSD As String = "NSD"   'データファイルの拡張子
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_No As String = "Str_No"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_Memo As String = "Str_Memo"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_UseKind As String = "Int_UseKind"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DenpyouKind As String = "Int_DenpyouKind"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_JisyaDenpyouNo As String = "Str_JisyaDenpyouNo"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_InputDataKind As String = "Int_InputDataKind"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_InputDataSubKind As String = "Str_DenpyouSubKind"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DenpyouAtamagakiID As String = "Str_DAtamagaki_LinkNo"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DenpyouMeisaiID As String = "Int64_MeisaiID"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DenpyouPrint As String = "Str_DenpyouPrint"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DataInputLastDay As String = "Date_DataInputLastDay"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_DenpyouWriteStyle As String = "Int_DenpyouWriteStyle"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_LinkDataID As String = "Int64_LinkDataID"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_LinkDataParentID As String = "Int64_LinkDataParentID"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_GoodsKind As String = "Int_GoodsKind"
    ''' <summary>テータベース上のフィールド名</summary>
    Public StrPub_Field_Name_CustomerKind As String = "Int_CustomerKind"

#End Region

#Region "初期化　フォルダーの設定"

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <returns>True:成功</returns>
    Public Function SetInitDataFolder() As Boolean
        ' Stays False unless the system data folder is already known and every step below finishes
        ' without an exception.
        Dim BlnRet As Boolean = False

        Try
            '画面から取得できているか？
            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemDataFolder) = False Then

                '取得できていれば、クライアントデータフォルダー情報の取得
                '取得できていれば、プリンター情報フォルダー情報の取得
                If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemClientDataFolder) = True Then

                    ' Filled only when empty, so a value the caller already set is kept; otherwise
                    ' it becomes the ClientData folder built by GetSystemClientDataFolder.
                    ClsPub_PgInfo.Str_SystemClientDataFolder = GetSystemClientDataFolder()

                End If

                If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemPrinterInfoFolder) = True Then

                    ' Built the same way as the client folder, with the same False flag and
                    ' license file name; only the subfolder name differs.
                    ClsPub_PgInfo.Str_SystemPrinterInfoFolder = GetPgCommonDataFolder(False, StrPub_PrinterInfoFolder, StrPub_LicenseFileName)

                End If

                '初期化-フォルダー情報設定
                Using ClsLoc_InitInfo As New Cls_Main_Init()

                    ' The two folders above must be resolved before this call because it receives
                    ' them as the data and client-data locations; the Using block disposes the
                    ' initializer straight after.
                    ClsLoc_InitInfo.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder _
                                , Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                End Using

                BlnRet = True

            End If

        Catch ex As Exception

        End Try

        ' An exception, for instance from InitDataFileInfo, is swallowed and leaves the result
        ' False, while folder values already written into ClsPub_PgInfo stay set.
        Return BlnRet

    End Function

    ''' <summary>
    ''' クライアントデータフォルダー取得
    ''' </summary>
    ''' <returns>クライアントデータフォルダー</returns>
    Public Function GetSystemClientDataFolder() As String
        Dim StrRetFolder As String = Nothing

        Try
            ' On an exception the result stays Nothing, and SetInitDataFolder stores that Nothing
            ' as the client folder.
            StrRetFolder = GetPgCommonDataFolder(False, "ClientData", StrPub_LicenseFileName)

        Catch ex As Exception

        End Try

        Return StrRetFolder

    End Function

#End Region

#Region "コントロール　使用可否・表示設定"

    ''' <summary>
    ''' コントロールの使用可否と表示を同時に設定
    ''' </summary>
    ''' <param name="CtrlRef_Ctrl">対象コントロール</param>
    ''' <param name="BlnVal_TrueOrFlase">設定値</param>
    Public Sub SetCtrlEnabledVisible(ByRef CtrlRef_Ctrl As Control, ByVal BlnVal_TrueOrFlase As Boolean)

        Try
            ' Both properties take the same value, so a hidden control is also disabled and a
            ' shown one enabled; a Nothing control throws here and the catch turns the call into a
            ' no-op.
            CtrlRef_Ctrl.Enabled = BlnVal_TrueOrFlase
            CtrlRef_Ctrl.Visible = BlnVal_TrueOrFlase

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "メニュー　線の描画処理"

    ''' <summary>
    ''' メニュー　線の描画処理
    ''' </summary>
    ''' <param name="ClsRef_MenuStrip">メニューコントロールの参照情報</param>
    ''' <param name="e">イベント情報</param>
    Public Sub PaintMenuUnderLine(ByRef ClsRef_MenuStrip As MenuStrip _
                        , ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim RtRect As Rectangle
        Dim IntLoc_WidthNum As Integer = Nothing
        Dim ColorLoc_DrowColor As Color = Nothing
        Dim IntLoc_Rem As Integer = Nothing
        Dim ItBrLoc_Style As ButtonBorderStyle = Nothing
        Dim IntLoc_RGBStlize As Integer = Nothing
        Dim IntAryLoc_RGBArry() As Integer = Nothing

        Try
            ' ClipRectangle is only the region being repainted, so the line follows the top edge
            ' of that region, not necessarily the whole strip.
            RtRect = e.ClipRectangle
            IntLoc_WidthNum = 1
            ' Each RGB channel of the strip's background is lowered by this amount to get a darker
            ' line colour.
            IntLoc_RGBStlize = 128
            ItBrLoc_Style = ButtonBorderStyle.Solid
            ReDim IntAryLoc_RGBArry(2)

            '背景色取得
            If ClsRef_MenuStrip Is Nothing = False Then

                ' With no MenuStrip the array keeps its initial zeros, so the line comes out
                ' black.
                IntAryLoc_RGBArry(0) = ClsRef_MenuStrip.BackColor.R
                IntAryLoc_RGBArry(1) = ClsRef_MenuStrip.BackColor.G
                IntAryLoc_RGBArry(2) = ClsRef_MenuStrip.BackColor.B

            End If

            '数が小さくならないように
            For IntLoc_Rem = 0 To IntAryLoc_RGBArry.Length - 1

                ' Clamps at 0 instead of going negative: background (240, 240, 240) gives (112,
                ' 112, 112), while (100, 200, 50) gives (0, 72, 0).
                If IntAryLoc_RGBArry(IntLoc_Rem) - IntLoc_RGBStlize < 0 Then

                    IntAryLoc_RGBArry(IntLoc_Rem) = 0

                Else

                    IntAryLoc_RGBArry(IntLoc_Rem) -= IntLoc_RGBStlize

                End If

            Next

            '色設定
            ColorLoc_DrowColor = ColorTranslator.FromOle(RGB(IntAryLoc_RGBArry(0), IntAryLoc_RGBArry(1), IntAryLoc_RGBArry(2)))

            ' RGB builds an OLE colour value that ColorTranslator.FromOle turns back into a Color.
            ' DrawBorder takes the sides in the order left, top, right, bottom, and only the top
            ' uses Solid, so a single 1-pixel line is drawn.
            ControlPaint.DrawBorder(e.Graphics, RtRect,
                     ColorLoc_DrowColor, IntLoc_WidthNum, ButtonBorderStyle.None,
                     ColorLoc_DrowColor, IntLoc_WidthNum, ItBrLoc_Style,
                     ColorLoc_DrowColor, IntLoc_WidthNum, ButtonBorderStyle.None,
                     ColorLoc_DrowColor, IntLoc_WidthNum, ButtonBorderStyle.None)

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "データ変換・判定処理"

    ''' <summary>
    ''' Boolean値への変換
    ''' </summary>
    ''' <param name="ObjVal">変換対象</param>
    ''' <param name="BlnVal_ErrRet">変換できない場合の戻り値</param>
    ''' <returns>変換結果</returns>
    Public Function IsBool(ByVal ObjVal As Object, Optional ByVal BlnVal_ErrRet As Boolean = False) As Boolean
        Dim BlnRet As Boolean = False

        Try
            ' Strings are handled separately: Nothing or an empty string skips conversion and
            ' returns False, not BlnVal_ErrRet. A non-string Nothing reaches CBool and also gives
            ' False. Only values CBool rejects, such as "abc", reach the catch and return
            ' BlnVal_ErrRet.
            If TypeOf ObjVal Is String Then

                '文字列の場合は空でなければ変換
                If String.IsNullOrEmpty(CStr(ObjVal)) = False Then

                    ' Accepts the forms CBool understands; for example "True" and "1" both give
                    ' True.
                    BlnRet = CBool(ObjVal)

                End If

            Else

                BlnRet = CBool(ObjVal)

            End If

        Catch ex As Exception

            BlnRet = BlnVal_ErrRet

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 数値を文字列に変換
    ''' </summary>
    ''' <param name="IntVal_No">数値</param>
    ''' <returns>文字列</returns>
    Public Function IntToString(ByVal IntVal_No As Integer) As String
        Dim StrRet As String = "0"

        Try
            StrRet = IntVal_No.ToString()

        Catch ex As Exception

        End Try

        Return StrRet

    End Function

    ''' <summary>
    ''' すべて数字かを判定
    ''' </summary>
    ''' <param name="StrVal_Data">判定文字列</param>
    ''' <param name="StrVal_SkipString">数字以外で許可する文字</param>
    ''' <returns>True:すべて数字</returns>
    Public Function IsAllNumeric(ByVal StrVal_Data As String, Optional ByVal StrVal_SkipString As String = Nothing) As Boolean
        ' Nothing or an empty string returns False; the result becomes True only once scanning
        ' starts.
        Dim BlnRet As Boolean = False

        Try
            If String.IsNullOrEmpty(StrVal_Data) = False Then

                '半角に変換
                Dim StrLoc_Data As String = StrConv(StrVal_Data, VbStrConv.Narrow)
                Dim StrLoc_SkipString As String = StrVal_SkipString

                If String.IsNullOrEmpty(StrLoc_SkipString) = False Then

                    ' The skip string is narrowed too, so a full-width skip character still
                    ' matches its half-width form in the narrowed data.
                    StrLoc_SkipString = StrConv(StrLoc_SkipString, VbStrConv.Narrow)

                End If

                ' Assumes all digits and clears the flag on the first character that is not
                ' allowed. For example, "１２３" narrows to "123" and returns True, while "12-34"
                ' returns True only when the skip string is "-".
                BlnRet = True

                For IntLoc_Cnt As Integer = 0 To StrLoc_Data.Length - 1

                    Dim StrLoc_Char As String = StrLoc_Data.Substring(IntLoc_Cnt, 1)

                    Select Case StrLoc_Char
                        ' A range test on a one-character string, so only the characters 0 through
                        ' 9 fall into this empty case and keep the scan going.
                        Case "0" To "9"

                        Case Else

                            '許可文字か？
                            If String.IsNullOrEmpty(StrLoc_SkipString) = True Then

                                BlnRet = False
                                Exit For

                            ElseIf StrLoc_Char <> StrLoc_SkipString Then

                                ' Each data character is compared with the whole skip string, so
                                ' only a one-character skip string can ever match.
                                BlnRet = False
                                Exit For

                            End If

                    End Select

                Next

            End If

        Catch ex As Exception

            BlnRet = False

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' すべて数字かを判定
    ''' </summary>
    ''' <param name="StrVal_Data">判定文字列</param>
    ''' <param name="StrVal_SkipString">数字以外で許可する文字の一覧</param>
    ''' <returns>True:すべて数字</returns>
    Public Function IsAllNumeric(ByVal StrVal_Data As String, ByVal StrVal_SkipString As String()) As Boolean
        Dim BlnRet As Boolean = False

        Try
            If String.IsNullOrEmpty(StrVal_Data) = False Then

                '半角に変換
                Dim StrLoc_Data As String = StrConv(StrVal_Data, VbStrConv.Narrow)
                ' This refers to the caller's own array rather than a copy, so the narrowing loop
                ' below rewrites the caller's elements in place.
                Dim StrAryLoc_SkipString As String() = StrVal_SkipString

                If StrAryLoc_SkipString Is Nothing = False Then

                    For IntLoc_Cnt As Integer = 0 To StrAryLoc_SkipString.Length - 1

                        If String.IsNullOrEmpty(StrAryLoc_SkipString(IntLoc_Cnt)) = False Then

                            StrAryLoc_SkipString(IntLoc_Cnt) = StrConv(StrAryLoc_SkipString(IntLoc_Cnt), VbStrConv.Narrow)

                        End If

                    Next

                End If

                ' Same scan as the single-skip overload, except that a non-digit passes when it
                ' equals any non-empty entry; for example "12/34-56" with {"/", "-"} gives True.
                BlnRet = True

                For IntLoc_Cnt As Integer = 0 To StrLoc_Data.Length - 1

                    Dim StrLoc_Char As String = StrLoc_Data.Substring(IntLoc_Cnt, 1)

                    Select Case StrLoc_Char
                        Case "0" To "9"

                        Case Else

                            '許可文字か？
                            Dim BlnLoc_Skip As Boolean = False

                            If StrAryLoc_SkipString Is Nothing = False Then

                                For IntLoc_Cnt2 As Integer = 0 To StrAryLoc_SkipString.Length - 1

                                    ' Empty entries are ignored, so an array holding only empty
                                    ' strings allows digits alone.
                                    If String.IsNullOrEmpty(StrAryLoc_SkipString(IntLoc_Cnt2)) = False AndAlso StrLoc_Char = StrAryLoc_SkipString(IntLoc_Cnt2) Then

                                        BlnLoc_Skip = True
                                        Exit For

                                    End If

                                Next

                            End If

                            If BlnLoc_Skip = False Then

                                BlnRet = False
                                Exit For

                            End If

                    End Select

                Next

            End If

        Catch ex As Exception

            BlnRet = False

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 先頭または末尾が数字かを判定
    ''' </summary>
    ''' <param name="StrVal_Data">判定文字列</param>
    ''' <param name="BlnVal_Start">True:先頭から判定　False:末尾から判定</param>
    ''' <param name="StrVal_SkipString">読み飛ばす文字</param>
    ''' <returns>True:数字</returns>
    Public Function IsStartOrLastNumeric(ByVal StrVal_Data As String, ByVal BlnVal_Start As Boolean, Optional ByVal StrVal_SkipString As String = Nothing) As Boolean
        Dim BlnRet As Boolean = False

        Try
            If String.IsNullOrEmpty(StrVal_Data) = False Then

                '半角に変換
                Dim StrLoc_Data As String = StrConv(StrVal_Data, VbStrConv.Narrow)

                ' Starts True, so a string made only of skip characters scans to the end and
                ' returns True.
                BlnRet = True

                Dim IntLoc_Start As Integer = 0
                Dim IntLoc_End As Integer = StrLoc_Data.Length - 1
                Dim IntLoc_Step As Integer = 1

                '末尾から判定する場合
                If BlnVal_Start = False Then

                    ' Reverse walk: start at the last index and step down to 0.
                    IntLoc_Start = StrLoc_Data.Length - 1
                    IntLoc_End = 0
                    IntLoc_Step = -1

                End If

                For IntLoc_Cnt As Integer = IntLoc_Start To IntLoc_End Step IntLoc_Step

                    Dim StrLoc_Char As String = StrLoc_Data.Substring(IntLoc_Cnt, 1)

                    Select Case StrLoc_Char
                        Case "0" To "9"

                            ' The first digit reached ends the scan with True, after passing over
                            ' any skip characters in front of it. For example, "--12" read from
                            ' the start with skip "-" gives True, and "A12" gives False from the
                            ' start but True from the end.
                            Exit For

                        Case Else

                            If String.IsNullOrEmpty(StrVal_SkipString) = True Then

                                BlnRet = False
                                Exit For

                            ElseIf StrLoc_Char <> StrVal_SkipString Then

                                BlnRet = False
                                Exit For

                            End If

                    End Select

                Next

            End If

        Catch ex As Exception

            BlnRet = False

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 先頭または末尾がアルファベットかを判定
    ''' </summary>
    ''' <param name="StrVal_Data">判定文字列</param>
    ''' <param name="BlnVal_Start">True:先頭から判定　False:末尾から判定</param>
    ''' <param name="StrVal_SkipString">読み飛ばす文字</param>
    ''' <returns>True:アルファベット</returns>
    Public Function IsStartOrLastAlphabet(ByVal StrVal_Data As String, ByVal BlnVal_Start As Boolean, Optional ByVal StrVal_SkipString As String = Nothing) As Boolean
        Dim BlnRet As Boolean = False

        Try
            If String.IsNullOrEmpty(StrVal_Data) = False Then

                '半角大文字に変換
                Dim StrLoc_Data As String = StrConv(StrVal_Data, VbStrConv.Narrow).ToUpper()

                ' The data was narrowed and upper-cased, so full-width and lower-case letters
                ' count. The scan otherwise mirrors IsStartOrLastNumeric: "12ab" gives True from
                ' the end and False from the start.
                BlnRet = True

                Dim IntLoc_Start As Integer = 0
                Dim IntLoc_End As Integer = StrLoc_Data.Length - 1
                Dim IntLoc_Step As Integer = 1

                '末尾から判定する場合
                If BlnVal_Start = False Then

                    IntLoc_Start = StrLoc_Data.Length - 1
                    IntLoc_End = 0
                    IntLoc_Step = -1

                End If

                For IntLoc_Cnt As Integer = IntLoc_Start To IntLoc_End Step IntLoc_Step

                    Dim StrLoc_Char As String = StrLoc_Data.Substring(IntLoc_Cnt, 1)

                    Select Case StrLoc_Char
                        Case "A" To "Z"

                            Exit For

                        Case Else

                            If String.IsNullOrEmpty(StrVal_SkipString) = True Then

                                BlnRet = False
                                Exit For

                            ElseIf StrLoc_Char <> StrVal_SkipString Then

                                BlnRet = False
                                Exit For

                            End If

                    End Select

                Next

            End If

        Catch ex As Exception

            BlnRet = False

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 末尾の指定文字列を削除
    ''' </summary>
    ''' <param name="StrVal_Source">対象文字列</param>
    ''' <param name="StrVal_CheckString">削除する文字列</param>
    ''' <param name="StrRef_CutString">削除後の文字列</param>
    ''' <returns>True:成功</returns>
    Public Function CheckAndCutLastString(ByVal StrVal_Source As String, ByVal StrVal_CheckString As String, ByRef StrRef_CutString As String) As Boolean
        ' Returns True only when both the source and the check string are non-empty, whether or
        ' not the suffix was actually found.
        Dim BlnRet As Boolean = False
        Dim StrLoc_CutString As String = Nothing

        Try
            If String.IsNullOrEmpty(StrVal_Source) = False Then

                StrLoc_CutString = CStr(StrVal_Source.Clone())

                If String.IsNullOrEmpty(StrVal_CheckString) = False Then

                    ' Removes one occurrence only: "a.txt.txt" with ".txt" becomes "a.txt", and a
                    ' source that does not end with the check string comes back unchanged.
                    If StrLoc_CutString.EndsWith(StrVal_CheckString) = True Then

                        StrLoc_CutString = StrLoc_CutString.Substring(0, StrLoc_CutString.Length - StrVal_CheckString.Length)

                    End If

                    BlnRet = True

                End If

            End If

        Catch ex As Exception

        Finally

            ' Assigned in Finally so the ByRef output is always written: Nothing for an empty
            ' source, and the unchanged source when the check string is empty.
            StrRef_CutString = StrLoc_CutString

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 末尾の数字を削除
    ''' </summary>
    ''' <param name="StrVal_Source">対象文字列</param>
    ''' <param name="StrRef_CutString">削除後の文字列</param>
    ''' <returns>True:成功</returns>
    Public Function CheckAndCutLastNumString(ByVal StrVal_Source As String, ByRef StrRef_CutString As String) As Boolean
        Dim BlnRet As Boolean = False
        Dim StrLoc_CutString As String = Nothing

        Try
            If String.IsNullOrEmpty(StrVal_Source) = False Then

                StrLoc_CutString = CStr(StrVal_Source.Clone())

                Do

                    ' The last character is narrowed before the test, so full-width digits are
                    ' stripped as well; "ABC１２3" becomes "ABC" with True.
                    Dim StrLoc_LastChar As String = StrConv(StrLoc_CutString.Substring(StrLoc_CutString.Length - 1), VbStrConv.Narrow)

                    '数字でなければ終了
                    If StrLoc_LastChar < "0" OrElse StrLoc_LastChar > "9" Then

                        Exit Do

                    End If

                    ' When every character is a digit the string shrinks to empty and the next
                    ' Substring call throws. The catch leaves BlnRet False while Finally returns
                    ' the empty string, so "123" yields False with "".
                    StrLoc_CutString = StrLoc_CutString.Substring(0, StrLoc_CutString.Length - 1)

                Loop

                BlnRet = True

            End If

        Catch ex As Exception

        Finally

            StrRef_CutString = StrLoc_CutString

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 末尾のアルファベットを削除
    ''' </summary>
    ''' <param name="StrVal_Source">対象文字列</param>
    ''' <param name="StrRef_CutString">削除後の文字列</param>
    ''' <returns>True:成功</returns>
    Public Function CheckAndCutLastAlphabet(ByVal StrVal_Source As String, ByRef StrRef_CutString As String) As Boolean
        Dim BlnRet As Boolean = False
        Dim StrLoc_CutString As String = Nothing

        Try
            If String.IsNullOrEmpty(StrVal_Source) = False Then

                StrLoc_CutString = CStr(StrVal_Source.Clone())

                Do

                    ' Narrowing and upper-casing make full-width and lower-case letters count. As
                    ' with the digit version, "XYZ" empties the string, throws on the next pass
                    ' and returns False with "", while "12ab" gives "12" with True.
                    Dim StrLoc_LastChar As String = StrConv(StrLoc_CutString.Substring(StrLoc_CutString.Length - 1), VbStrConv.Narrow).ToUpper()

                    'アルファベットでなければ終了
                    If StrLoc_LastChar < "A" OrElse StrLoc_LastChar > "Z" Then

                        Exit Do

                    End If

                    StrLoc_CutString = StrLoc_CutString.Substring(0, StrLoc_CutString.Length - 1)

                Loop

                BlnRet = True

            End If

        Catch ex As Exception

        Finally

            StrRef_CutString = StrLoc_CutString

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' 指定文字列を検索し、その前または後の文字列を取得
    ''' </summary>
    ''' <param name="IntVal_FRStyle">検索方向</param>
    ''' <param name="StrVal_SourceString">対象文字列</param>
    ''' <param name="StrVal_SearchString">検索文字列</param>
    ''' <param name="IntVal_GetStyle">前後どちらを取得するか</param>
    ''' <param name="IntVal_SearchStringStyle">検索文字列を含めるか</param>
    ''' <returns>取得した文字列</returns>
    Public Function SearchAndGetString(ByVal IntVal_FRStyle As NSD_SEARCH_GET_STRING_FR_STYLE _
                        , ByVal StrVal_SourceString As String _
                        , ByVal StrVal_SearchString As String _
                        , ByVal IntVal_GetStyle As NSD_SEARCH_GET_STRING_FR_GET_STYLE _
                        , ByVal IntVal_SearchStringStyle As NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE) As String
        ' Nothing is returned for a Nothing or empty source.
        Dim StrRet As String = Nothing

        Try
            If String.IsNullOrEmpty(StrVal_SourceString) = False Then

                Dim IntLoc_Index As Integer = -1

                ' From here on, an empty search string or a search string that is not found
                ' returns the whole source unchanged.
                StrRet = CStr(StrVal_SourceString.Clone())

                If String.IsNullOrEmpty(StrVal_SearchString) = False Then

                    '検索位置の取得
                    Select Case IntVal_FRStyle
                        Case NSD_SEARCH_GET_STRING_FR_STYLE.STYLE_FIRST

                            IntLoc_Index = StrRet.IndexOf(StrVal_SearchString)

                        Case NSD_SEARCH_GET_STRING_FR_STYLE.STYLE_LAST

                            IntLoc_Index = StrRet.LastIndexOf(StrVal_SearchString)

                    End Select

                    ' -1 means the search string was not found, so none of the cuts below run.
                    If IntLoc_Index <> -1 Then

                        Select Case IntVal_GetStyle
                            Case NSD_SEARCH_GET_STRING_FR_GET_STYLE.STYLE_BEFORE

                                '検索文字列より前を取得
                                Select Case IntVal_SearchStringStyle
                                    Case NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_CUT

                                        ' For "a/b/c" with "/": FIRST gives "a" and LAST gives
                                        ' "a/b".
                                        StrRet = StrRet.Substring(0, IntLoc_Index)

                                    Case NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_ADD

                                        ' Keeps the match at the end: FIRST gives "a/" and LAST
                                        ' gives "a/b/".
                                        StrRet = StrRet.Substring(0, IntLoc_Index + StrVal_SearchString.Length)

                                End Select

                            Case NSD_SEARCH_GET_STRING_FR_GET_STYLE.STYLE_AFTER

                                '検索文字列より後を取得
                                Select Case IntVal_SearchStringStyle
                                    Case NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_CUT

                                        ' FIRST gives "b/c" and LAST gives "c".
                                        StrRet = StrRet.Substring(IntLoc_Index + StrVal_SearchString.Length)

                                    Case NSD_SEARCH_GET_STRING_GET_SEARCHSTRING_STYLE.STYLE_ADD

                                        ' Starts at the match itself: FIRST gives "/b/c" and LAST
                                        ' gives "/c".
                                        StrRet = StrRet.Substring(IntLoc_Index)

                                End Select

                        End Select

                    End If

                End If

            End If

        Catch ex As Exception

        End Try

        Return StrRet

    End Function

    ''' <summary>
    ''' 指定文字列の出現数を取得
    ''' </summary>
    ''' <param name="StrVal_Source">対象文字列</param>
    ''' <param name="StrVal_Check">検索文字列</param>
    ''' <returns>出現数</returns>
    Public Function GetStringCount(ByVal StrVal_Source As String, ByVal StrVal_Check As String) As Integer
        ' Stays 0 for a Nothing or empty source, and also when the first search throws.
        Dim IntRet As Integer = 0

        Try
            Dim IntLoc_StartIndex As Integer = 0

            If String.IsNullOrEmpty(StrVal_Source) = False Then

                Do

                    ' Each search restarts one character past the previous match, so overlapping
                    ' matches are counted: "aaa" with "aa" gives 2. A Nothing check string throws
                    ' on the first search, and the catch returns 0.
                    Dim IntLoc_Index As Integer = StrVal_Source.IndexOf(StrVal_Check, IntLoc_StartIndex)

                    If IntLoc_Index = -1 Then

                        Exit Do

                    End If

                    IntLoc_StartIndex = IntLoc_Index + 1
                    IntRet += 1

                Loop

            End If

        Catch ex As Exception

        End Try

        Return IntRet

    End Function

    ''' <summary>
    ''' 表示サイズと入力文字サイズからフォントサイズを取得
    ''' </summary>
    ''' <param name="IntVal_DispSize">表示サイズ(省略時はシステム設定)</param>
    ''' <param name="IntVal_InputTextSize">入力文字サイズ(省略時はシステム設定)</param>
    ''' <returns>フォントサイズ</returns>
    Public Function GetTextFontSize(Optional ByVal IntVal_DispSize As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE) _
                        , Optional ByVal IntVal_InputTextSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)) As Single
        ' 0 is returned for any pairing not listed below, including a -1 that could not be
        ' resolved from the settings.
        Dim SngRet As Single = 0

        Try
            Dim IntLoc_DispSize As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = IntVal_DispSize

            '省略時はシステム設定から取得
            If IntLoc_DispSize = CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE) AndAlso ClsPub_PgInfo Is Nothing = False Then

                ' -1 marks an omitted argument and is replaced by the client's configured display
                ' size. If any member along this chain is Nothing the access throws, and the catch
                ' returns 0.
                IntLoc_DispSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize

            End If

            Dim IntLoc_InputTextSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = IntVal_InputTextSize

            If IntLoc_InputTextSize = CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE) AndAlso ClsPub_PgInfo Is Nothing = False Then

                ' The input text size is resolved the same way, independently of the display size,
                ' so either argument can be given alone.
                IntLoc_InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

            End If

            ' The size is a base per display size (9, 11, 13 or 14) plus 0 to 5 for SIZE_NORMAL
            ' through SIZE_05. For example, STATE_MIDDLE with SIZE_03 gives 11 + 3 = 14, and
            ' STATE_SP_LARGE with SIZE_05 gives 19.
            Select Case IntLoc_DispSize
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL

                    Select Case IntLoc_InputTextSize
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                            SngRet = 9
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                            SngRet = 10
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                            SngRet = 11
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                            SngRet = 12
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                            SngRet = 13
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
                            SngRet = 14
                    End Select

                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE

                    Select Case IntLoc_InputTextSize
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                            SngRet = 11
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                            SngRet = 12
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                            SngRet = 13
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                            SngRet = 14
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                            SngRet = 15
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
                            SngRet = 16
                    End Select

                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE

                    Select Case IntLoc_InputTextSize
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                            SngRet = 13
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                            SngRet = 14
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                            SngRet = 15
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                            SngRet = 16
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                            SngRet = 17
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
                            SngRet = 18
                    End Select

                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_SP_LARGE

                    Select Case IntLoc_InputTextSize
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                            SngRet = 14
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                            SngRet = 15
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                            SngRet = 16
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                            SngRet = 17
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                            SngRet = 18
                        Case NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
                            SngRet = 19
                    End Select

            End Select

        Catch ex As Exception

        End Try

        Return SngRet

    End Function

    ''' <summary>
    ''' Nothing、空文字、空白のみかを判定
    ''' </summary>
    ''' <param name="StrVal_Data">判定文字列</param>
    ''' <returns>True:Nothing、空文字または空白のみ</returns>
    Public Function NSDIsNullOrEmpty(ByVal StrVal_Data As String) As Boolean
        Dim BlnRet As Boolean = False

        Try
            ' Testing for Nothing first avoids calling Trim on Nothing; "   " then passes the
            ' second test and returns True, while " a " returns False.
            If String.IsNullOrEmpty(StrVal_Data) = True Then

                BlnRet = True

            ElseIf String.IsNullOrEmpty(StrVal_Data.Trim()) = True Then

                BlnRet = True

            End If

        Catch ex As Exception

        End Try

        Return BlnRet

    End Function

#End Region

#Region "データ比較処理"

    ''' <summary>
    ''' データ比較統括処理
    ''' </summary>
    ''' <param name="ObjVal_Box">コントロールオブジェクト</param>
    ''' <returns>True:変更がある場合</returns>
    Public Function Is_ChangeInputData(ByVal ObjVal_Box As Object) As Boolean
        ' Nothing, or any type other than NSDTextBox or NSDCheckBox, reports no change.
        Dim BlnRet As Boolean = False
        Dim Clst_TextBox As NSDTextBox = Nothing
        Dim Loc_CheckBox As NSDCheckBox = Nothing

        Try
            'コントロール情報から処理分け
            If ObjVal_Box Is Nothing = False Then

                '対象がテキストボックスか？
                If TypeOf (ObjVal_Box) Is NSDTextBox Then

                    ' SetInputCheckObject holds the value captured when the screen was built; when
                    ' it is missing, any non-Nothing text counts as a change.
                    Clst_TextBox = DirectCast(ObjVal_Box, NSDTextBox)

                    'テキストボックスコントロールが取得できるか？
                    If Clst_TextBox.SetTextBox Is Nothing = False Then

                        '画面構築時の情報が念が取得されているか？
                        If Clst_TextBox.SetInputCheckObject Is Nothing = True Then

                            '取得していない場合

                            'テキスト情報が存在するか？
                            If Clst_TextBox.SetTextBox.Text Is Nothing = False Then

                                BlnRet = True

                            End If

                        Else

                            '取得している場合

                            If Clst_TextBox.SetInputCheckObject.ToString() = Clst_TextBox.SetTextBox.Text = False Then

                                ' Compared as strings through ToString, so a stored 0 and the text
                                ' "0" count as equal, while "0" against "00" counts as a change.
                                BlnRet = True

                            End If

                        End If

                    End If

                    '解放
                    Clst_TextBox = Nothing

                ElseIf TypeOf (ObjVal_Box) Is NSDCheckBox Then
                    '対象がチェックボックスの場合

                    Loc_CheckBox = DirectCast(ObjVal_Box, NSDCheckBox)

                    '使用するコントロールが取得できるか？
                    If Loc_CheckBox.SetCheckBox Is Nothing = False Then

                        '作成時の採りた情報があるか？
                        If Loc_CheckBox.SetInputCheckObject Is Nothing = True Then

                            '作成時情報が無い場合

                            BlnRet = True

                        Else

                            '画面構築時の情報を取得している場合
                            '現在の値と、構築時の値に差異があるか

                            If Loc_CheckBox.SetInputCheckObject <> Loc_CheckBox.SetCheckBox.Checked Then

                                ' With no captured value a checkbox always counts as changed;
                                ' otherwise the stored object is compared with Checked through
                                ' late binding, which Option Strict Off allows.
                                BlnRet = True

                            End If

                        End If

                    End If

                    '解放
                    Loc_CheckBox = Nothing

                End If

            End If

        Catch ex As Exception

        End Try

        Return BlnRet

    End Function

#End Region

#Region "コントロール初期化処理"

    ''' <summary>
    ''' コントロールの初期化処理
    ''' </summary>
    ''' <param name="OneFrom">初期化を行うフォーム</param>
    Public Function Init_PGControl(ByRef OneFrom As Form) As Object
        ' Declared As Object but returns a boxed Boolean, which is True once the loop over the
        ' top-level controls has finished.
        Dim BlnRet As Boolean = False

        Try
            For Each OneControl As Control In OneFrom.Controls

                ' Only the form's direct children are visited here; InitPgControl_Sub recurses
                ' into each child's own Controls collection.
                InitPgControl_Sub(OneControl)

            Next


            BlnRet = True

        Catch ex As Exception

        End Try

        Return BlnRet

    End Function

    ''' <summary>
    ''' コントロールの初期化処理
    ''' </summary>
    ''' <param name="Ref_OneCtrl">初期化を行うコントロール</param>
    Private Sub InitPgControl_Sub(ByRef Ref_OneCtrl As Control)

        ' Each call has its own Try, so an exception in one control stops only that control's
        ' subtree, and the parent's loop moves on to the next sibling.
        Try

            'グループボックスの場合
            If TypeOf (Ref_OneCtrl) Is NSDGroupBox Then

                ' A control takes at most one branch; ElseIf order matters only if one listed type
                ' derives from another.
                DirectCast(Ref_OneCtrl, NSDGroupBox).SetInitNo(CstPub_GroupBox_SerialNumber)

            ElseIf TypeOf (Ref_OneCtrl) Is NSDListView Then

                DirectCast(Ref_OneCtrl, NSDListView).SetInitNo(CstPub_ListView_SerialNumber)

            ElseIf TypeOf (Ref_OneCtrl) Is NSDDataGridView Then

                DirectCast(Ref_OneCtrl, NSDDataGridView).SetInitNo(CstPub_DataGridView_SerialNumber)

            ElseIf TypeOf (Ref_OneCtrl) Is WaitAnime Then

                DirectCast(Ref_OneCtrl, WaitAnime).SetInitNo(CstPub_WaitAnime_SerialNumber)

            ElseIf TypeOf (Ref_OneCtrl) Is NSDShape Then

                ' NSDShape is set up with Init rather than SetInitNo and then repainted
                ' immediately with Refresh.
                DirectCast(Ref_OneCtrl, NSDShape).Init(CstPub_NSDShapes_SerialNumber)
                DirectCast(Ref_OneCtrl, NSDShape).Refresh()

            End If

            '配下のコントロールについても処理
            For Each OneControl As Control In Ref_OneCtrl.Controls

                ' Children are handled after their parent, so a group box is set up before the
                ' controls it contains.
                InitPgControl_Sub(OneControl)

            Next

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "コンボボックス情報　説明分取得処理"

    ''' <summary>
    ''' コンボボックス情報の説明部分のみを取得
    ''' </summary>
    ''' <param name="StrVal_ComboBoxContents">コンボボックスの内容</param>
    ''' <returns>説明部分のみの文字列</returns>
    Public Function GetExplanation_ComboBoxContents(ByVal StrVal_ComboBoxContents As String) As String
        ' A Nothing argument makes the IndexOf below throw, and the catch then returns Nothing
        ' without parentheses.
        Dim StrRet_String As String = StrVal_ComboBoxContents

        Try

            ' Text without "|" is only wrapped, so "Cash" becomes "(Cash)".
            If StrRet_String.IndexOf("|"c) <> -1 Then
                '説明部分のみの取得処理と解釈

                Using ClsLoc_StringInfo As New NSDClass.NSD_StringInfo()
                    Dim StrLoc_ResultNstring As String = Nothing
                    Dim StrAryLoc_SplitStrings As String() = Nothing

                    StrAryLoc_SplitStrings = ClsLoc_StringInfo.NSDSplit(StrRet_String, "|")

                    For IntRoopCnt = 0 To StrAryLoc_SplitStrings.Length - 1

                        ' Empty pieces are skipped, so they add neither text nor a separating
                        ' space.
                        If String.IsNullOrEmpty(StrAryLoc_SplitStrings(IntRoopCnt)) = False Then

                            Dim StrAryLoc_SplitStrings2 As String() = Nothing

                            StrAryLoc_SplitStrings2 = ClsLoc_StringInfo.NSDSplit(StrAryLoc_SplitStrings(IntRoopCnt), ":")

                            For IntRoopCnt2 = 0 To StrAryLoc_SplitStrings2.Length - 1

                                ' Only the first two ":" parts of each piece are kept. Part 0 is
                                ' appended with a space between pieces, part 1 follows after ":",
                                ' and later parts are dropped; pieces "1:Cash" and "2:Card:x" give
                                ' "1:Cash 2:Card".
                                Select Case IntRoopCnt2
                                    Case 0

                                        'キー部分の項目を設定(説明部分として設定)
                                        If String.IsNullOrEmpty(StrLoc_ResultNstring) = False Then

                                            StrLoc_ResultNstring &= " "

                                        End If

                                        StrLoc_ResultNstring &= StrAryLoc_SplitStrings2(IntRoopCnt2)

                                    Case 1

                                        'キー部分の項目を設定(データ部分部分として設定)
                                        StrLoc_ResultNstring &= ":" & StrAryLoc_SplitStrings2(IntRoopCnt2)

                                    Case Else

                                        Exit For

                                End Select

                            Next

                        End If

                    Next

                    ' If every piece was empty this is Nothing, and the wrap below then produces
                    ' "()".
                    StrRet_String = StrLoc_ResultNstring

                End Using

            End If

            StrRet_String = "(" & StrRet_String & ")"

        Catch ex As Exception

        End Try

        Return StrRet_String

    End Function


#End Region

#Region "指定フォルダー任意のサブフォルダー操作処理"

    ''' <summary>
    ''' データファイルフォルダー取得処理
    ''' </summary>
    ''' <returns>データファイルフォルダー文字列</returns>
    Public Function GetAppDataFolder() As String
        ' Stays Nothing only if an exception occurs before a path is assigned.
        Dim StrRet_Folder As String = Nothing

        Try

            'データファイル用フォルダーにより取得方法を帰る
            Dim StrLoc_MainFolder As String = Nothing               'データファイル用フォルダー
            Dim StrLoc_SubDataFolder_1 As String = Nothing          '会社名用フォルダー(プロパテでの情報を参照)
            Dim StrLoc_SubDataFolder_2 As String = Nothing          'プログラム名用フォルダー(プロパテでの情報に依存)
            Dim StrLoc_LicenceFileName As String = Nothing          'ライセンスファイル名

            ' The company and program subfolder names are filled by reference and used below as
            ' the last two levels of the path.
            Call Fnc_GetAppAndProgramFloderName(StrLoc_SubDataFolder_1, StrLoc_SubDataFolder_2, StrLoc_LicenceFileName)

            'メインフォルダーの取得
            StrLoc_MainFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

            'メインフォルダー文字列が取得できているか？
            If String.IsNullOrEmpty(StrLoc_MainFolder) = True Then

                '取得できていない場合

                'Applicationの特殊フォルダーパスを取得
                StrLoc_MainFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

                ' Fallback order: the all-users application data folder, then the per-user one,
                ' then the program's own path from NSDFile.GetMyPath. Each choice is followed by
                ' the company folder and then the program folder.
                If String.IsNullOrEmpty(StrLoc_MainFolder) = True Then

                    '取得できない場合は現在のパスを使用

                    Using ClsLoc_File As New NSDFile

                        '「現在のパス\会社名(SubDataFolder_1)\プログラム名(SubDataFolder_2)\」をデータフォルダーとする
                        StrRet_Folder = ClsLoc_File.GetMyPath() & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_1 & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_2

                    End Using

                Else

                    'ApplicationDataフォルダーの場合
                    '今までの文字列＋セパレーター＋会社名(SubDataFolder_1)＋セパレーター＋プログラム名(SubDataFolder_2)をデータフォルダに設定
                    StrRet_Folder = StrLoc_MainFolder.Trim() & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_1 & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_2

                End If

            Else

                '取得出来ている場合
                '今までの文字列＋セパレーター＋会社名(SubDataFolder_1)＋セパレーター＋プログラム名(SubDataFolder_2)をデータフォルダに設定
                StrRet_Folder = StrLoc_MainFolder.Trim() & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_1 & System.IO.Path.DirectorySeparatorChar _
                                            & StrLoc_SubDataFolder_2

            End If

            'フォルダーが無かったら作成する
            CreateFolder(StrRet_Folder)

        Catch ex As Exception

        End Try

        ' The path is passed to CreateFolder before it is returned and has no trailing separator,
        ' so callers must add one before appending a file name.
        Return StrRet_Folder

    End Function

#End Region

End Module
