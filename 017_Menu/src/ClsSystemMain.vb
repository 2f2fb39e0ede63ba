Imports System.Xml.Serialization

'------------------------------------------------------------------------------
'   システム設定情報クラス
'   プログラム設定ファイル(*.In2)、システム設定ファイル(*.NSD)、
'   クライアント設定ファイル(ClientInfo.NSD)、伝票スタイル情報(PrinterInfo.NSD)の内容
'   (Mdl_SystemMain の ReadProgramIni / WriteProgramIni / ReadDenpyouStyleInfo で XML 読み書き)
'------------------------------------------------------------------------------
Public Class ClsSystemMain

    'Excel 出力の罫線
    Public Enum NSD_EXCEL_ORNAMENT_STYLE
        Style_Nothing = 0       '罫線なし
        Style_Print = 1         '罫線あり
    End Enum

    '出力形式
    Public Enum NSD_PG_OutStyle
        Out_Excel = 0
    End Enum

    'Excel の保存形式(Excel の定数値)
    Public Enum XlFileFormat
        xlWorkbookNormal = -4143
        xlExcel8 = 56
    End Enum

    ''' <summary>プログラム情報(プログラム設定ファイル)</summary>
    Public Class NSDPgInfo
        Public Str_SystemDataFolder As String = Nothing             'データフォルダー
        Public Str_SystemClientDataFolder As String = Nothing       'クライアント毎のデータフォルダー
        Public Str_SystemPrinterInfoFolder As String = Nothing      '印刷情報フォルダー
        Public Cls_SystemInfo As New NSDPgSystemInfo                'システム設定
        ''' <summary>
        ''' XmlIgnore keeps this object out of the saved file. XmlSerializer builds the class
        ''' through its parameterless constructor, so after a load the field still holds the new
        ''' object with its default name.
        ''' </summary>
        <XmlIgnore()> Public Cls_SystemProgramName As New NSDPgSystemProgramName 'メッセージに出すプログラム名
    End Class

    ''' <summary>メッセージに出すプログラム(台帳)名</summary>
    Public Class NSDPgSystemProgramName
        Public K_Mst As String = "管理台帳"                         '管理台帳(KanriIn)
    End Class

    ''' <summary>システム設定情報(データフォルダーのシステム設定ファイル)</summary>
    Public Class NSDPgSystemInfo
        ''' <summary>
        ''' XmlSerializer constructs the object first and then overwrites only the elements it finds
        ''' in the file. Any setting missing from an older file therefore keeps the default written
        ''' on its line.
        ''' </summary>
        Public Bln_BeforeWriteMsg As Boolean = True                 '登録前に確認する
        Public Bln_PgEndMsg As Boolean = True                       '終了時に確認する
        Public Bln_LastDataInputWrite As Boolean = False            '最終データを表示して入力する
        Public Bln_WriteAfterNewData As Boolean = True              '登録後、新規データにする
        Public Bln_SetAutoNo As Boolean = True                      '番号を自動採番する
        Public Bln_CheckNewDataUseReadData As Boolean = False       '新規時、読込データを利用する
        Public Bln_WriteAfterPrintData As Boolean = False           '登録後に印刷する
        Public Bln_ChangeWriteNewPrintData As Boolean = False       '変更登録時、印刷済みを解除する
        Public Bln_DenpyouNoAutoSetting As Boolean = False          '伝票番号を自動採番する
        Public Bln_DenpyouNoAutoSettingZero As Boolean = False      '伝票番号を０で埋める
        ''' <summary>
        ''' No range check is made here, so whatever number the file holds is stored as is.
        ''' </summary>
        Public Int_DenpyouNoAutoSettingKetaNo As Integer = 6        '伝票番号自動採番の桁数(1～11)

        'マスタ件数(台帳番号毎、0～38)
        Public Int_MasterTable_MasterCountNo() As Integer = Nothing
        ''' <summary>
        ''' Both arrays start as Nothing and take whatever length the file gives them. Callers must
        ''' test for Nothing before indexing, and nothing in this class keeps the two arrays the
        ''' same length.
        ''' </summary>
        Public Bln_MasterTable_MasterCountNo() As Boolean = Nothing

        '伝票毎の日付・請求・税の設定(ヘッダー種類 1～9 で参照、0 は未使用)
        Public Cls_DayPcDateInfo() As NSDPgSystemInfo_DenpyouStyle = NewDayPcDateInfo()

        Public Cls_SystemKeyInfo As New NSDPgSystemKeyInfo          'ファンクションキー
        Public Cls_TaxInfo As New NSDPgSystemTaxInfo                '消費税

        'クライアント設定はクライアント設定ファイルに別に保存する
        <XmlIgnore()> Public Cls_SystemCliantInfo As New NSDPgSystemCliantInfo

        ''' <summary>
        ''' Builds the default for Cls_DayPcDateInfo. Dim with upper bound 9 gives 10 slots (0 to
        ''' 9), so header kinds 1 to 9 and the unused slot 0 all exist.
        ''' </summary>
        Private Shared Function NewDayPcDateInfo() As NSDPgSystemInfo_DenpyouStyle()
            Dim ClsLocal_Info(9) As NSDPgSystemInfo_DenpyouStyle
            ' Length - 1 is 9, so the loop runs 10 times and fills every slot. A fresh object
            ' therefore never has a Nothing entry.
            For IntLoop As Integer = 0 To ClsLocal_Info.Length - 1
                ClsLocal_Info(IntLoop) = New NSDPgSystemInfo_DenpyouStyle
            Next
            Return ClsLocal_Info
        End Function
    End Class

    ''' <summary>伝票毎の日付・請求・税の設定</summary>
    Public Class NSDPgSystemInfo_DenpyouStyle
        Implements ICloneable

        Public Bln_DayPcDateTime As Boolean = True                  '日付にパソコンの日付を入れる
        Public Bln_Day2InitTime As Boolean = False                  '２番目の日付を自動で入れる
        Public Bln_Day2PcDateTime As Boolean = False                '２番目の日付にパソコンの日付を入れる
        Public Bln_Day3InitTime As Boolean = False                  '３番目の日付を自動で入れる
        Public Bln_KashiDenpyouTankaChange As Boolean = False       '菓子伝票の単価訂正
        '(0):元の日付 (1):入れる日付 (2):加える日数
        Public IntCls_SetDay2_TextBoxIndex() As Integer = New Integer() {-1, -1, 0}
        '(0):元の日付の選択(0:(3) 1:(4)) (1):入れる日付 (2):加える日数 (3)(4):元の日付の候補(業務用伝票)
        Public IntCls_SetDay3_TextBoxIndex() As Integer = New Integer() {-1, -1, 0, -1, -1}
        Public Int_SeikyuTaisyouDay As Integer = 0                  '請求の対象日(0:１番目の日付 1:２番目)
        Public Int_TaxTaisyouDay As Integer = 0                     '消費税の対象日
        ''' <summary>
        ''' This is a plain Integer rather than an enum, so any number read from the file is kept
        ''' without a check.
        ''' </summary>
        Public Int_HasuuStyle As Integer = 0                        '端数処理(0:切り捨て 1:四捨五入 2:切り上げ)

        '画面で決まる日付入力欄の位置
        <XmlIgnore()> Public IntCls_SetDay_TextBoxIndex As Integer = -1
        ''' <summary>
        ''' These indexes are not saved. They start at -1 on every construction or load until the
        ''' screen code sets them.
        ''' </summary>
        <XmlIgnore()> Public Int_SeikyuCheckDayIndex As Integer = -1
        <XmlIgnore()> Public Int_SeikyuDayIndex As Integer = -1
        <XmlIgnore()> Public Int_TaxCheckDayIndex As Integer = -1

        ''' <summary>
        ''' MemberwiseClone copies every field shallowly, so the copy would share the two Integer
        ''' arrays with the original. The next two lines give the copy its own arrays. Changing
        ''' copy.IntCls_SetDay3_TextBoxIndex(0) then leaves the original at -1.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ClsLocal_Clone As NSDPgSystemInfo_DenpyouStyle = CType(MemberwiseClone(), NSDPgSystemInfo_DenpyouStyle)
            ' The Nothing check avoids calling Clone on a missing array; in that case the copy
            ' keeps Nothing as well. Integer elements are values, so Array.Clone fully separates
            ' them.
            If IntCls_SetDay2_TextBoxIndex IsNot Nothing Then ClsLocal_Clone.IntCls_SetDay2_TextBoxIndex = CType(IntCls_SetDay2_TextBoxIndex.Clone, Integer())
            If IntCls_SetDay3_TextBoxIndex IsNot Nothing Then ClsLocal_Clone.IntCls_SetDay3_TextBoxIndex = CType(IntCls_SetDay3_TextBoxIndex.Clone, Integer())
            Return ClsLocal_Clone
        End Function
    End Class

    ''' <summary>ファンクションキーの割当</summary>
    Public Class NSDPgSystemKeyInfo
        Public Int_Key_HELPList As Keys = Keys.F1                   '一覧
        Public Int_Key_NEWData As Keys = Keys.F2                    '新規
        Public Int_Key_Delete As Keys = Keys.F3                     '削除
        Public Int_Key_INSERT As Keys = Keys.F4                     '行挿入
        Public Int_Key_Print As Keys = Keys.F5                      '印刷・出力
        Public Int_Key_Write As Keys = Keys.F6                      '登録
        Public Int_Key_ShowWritePg As Keys = Keys.F7                '台帳登録
        Public Int_Key_ShowWritePg2 As Keys = Keys.F8               '台帳登録(２)
        Public Int_Key_END As Keys = Keys.F9                        '終了・閉じる
        Public Int_Key_LookFolder As Keys = Keys.F10                'フォルダーを見る
        ''' <summary>
        ''' Keys is a flags enum, so Home Or Control combines two values into one field.
        ''' XmlSerializer writes such a value as space-separated member names.
        ''' </summary>
        Public Int_Key_FirstData As Keys = Keys.Home Or Keys.Control '先頭
        Public Int_Key_BeforeData As Keys = Keys.F11                '前
        Public Int_Key_AfterData As Keys = Keys.F12                 '後
        Public Int_Key_LastData As Keys = Keys.End Or Keys.Control  '末尾
    End Class

    ''' <summary>消費税率表</summary>
    Public Class NSDPgSystemTaxInfo
        ''' <summary>
        ''' Each default entry pairs a start date string with up to three rates, and the entries are
        ''' listed in ascending start-date order. Only the last entry sets a second rate, and every
        ''' entry has 0 for the third.
        ''' </summary>
        Public Cls_Item() As NSDPgSystemTaxItemInfo = New NSDPgSystemTaxItemInfo() { _
            New NSDPgSystemTaxItemInfo("1989/04/01", 3, 0, 0), _
            New NSDPgSystemTaxItemInfo("1997/04/01", 5, 0, 0), _
            New NSDPgSystemTaxItemInfo("2014/04/01", 8, 0, 0), _
            New NSDPgSystemTaxItemInfo("2019/10/01", 10, 8, 0)}
    End Class

    ''' <summary>消費税率(適用開始日と税率１～３)</summary>
    Public Class NSDPgSystemTaxItemInfo
        ''' <summary>
        ''' The date is kept as text. With the fixed-width, zero-padded yyyy/MM/dd form, ordinal
        ''' string order matches date order.
        ''' </summary>
        Public Str_YMD As String = Nothing                          '適用開始日(yyyy/MM/dd)
        Public Sng_Ritu1 As Single = 0                              '税率１(％)
        Public Sng_Ritu2 As Single = 0                              '税率２(％)
        Public Sng_Ritu3 As Single = 0                              '税率３(％)

        ''' <summary>
        ''' XmlSerializer needs a parameterless constructor. Declaring the four-argument constructor
        ''' removes the implicit one, so this empty constructor must stay for the tax table to load.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal StrVal_YMD As String, ByVal SngVal_Ritu1 As Single, ByVal SngVal_Ritu2 As Single, ByVal SngVal_Ritu3 As Single)
            Str_YMD = StrVal_YMD
            Sng_Ritu1 = SngVal_Ritu1
            Sng_Ritu2 = SngVal_Ritu2
            Sng_Ritu3 = SngVal_Ritu3
        End Sub
    End Class

    ''' <summary>クライアント毎の設定(クライアント設定ファイル)</summary>
    Public Class NSDPgSystemCliantInfo
        ''' <summary>
        ''' Both nested objects are created here, so they are never Nothing after construction or
        ''' after a load that lacks their elements.
        ''' </summary>
        Public Cls_DispSize As New NSDPgSystemDispSizeInfo          '表示サイズ
        Public Cls_SystemColorInfo As New NSDPgSystemColorInfo      '色

        'ヘルプ一覧(台帳番号毎、0～38)
        Public Int_Help_SearchKeyNo() As Integer = Nothing
        Public Str_Help_SearchStringNo() As String = Nothing
        Public Bln_Help_AutoStringCheck() As Boolean = Nothing
        Public Str_Help_ColumnsWidth() As String = Nothing
        Public Str_Help_FormSize() As String = Nothing

        '画面の列幅・大きさ
        Public Str_UriageSyuukei_ColumnsWidth() As String = Nothing
        Public Str_UriageSyuukei_FormSize() As String = Nothing
        Public Str_Pikking_FormSize() As String = Nothing
        Public Str_CGTanka_ColumnsWidth() As String = Nothing
        Public Str_CGTanka_FormSize() As String = Nothing

        Public Int_GetSearchCount As Integer = 100                  '検索で一度に取得する件数
        Public Int_GetWriteTableSearchCount As Integer = 100        '台帳登録の検索で一度に取得する件数
        Public Int_DispOut_OutCount As Integer = 0                  '画面出力の件数
        ''' <summary>
        ''' The field holds an XlFileFormat member stored as an Integer.
        ''' </summary>
        Public Int_OutExcelStyle As Integer = XlFileFormat.xlWorkbookNormal 'Excel の保存形式
        Public Int_Print_CheckNo As Integer = 0                     '印刷の確認
        Public Int_StartDenpyouKind As Integer = 0                  '起動時の伝票種類
        ''' <summary>
        ''' Its default of -1 differs from the 0 used by the neighbouring fields.
        ''' </summary>
        Public Int_SeikyuHeaderKind As Integer = -1                 '請求書の種類(ヘッダー種類)

        '売上集計
        Public Int_UriagesyuukeiOutStyle As Integer = 0
        Public Int_UriagesyuukeiOutExcel_Ornament As NSD_EXCEL_ORNAMENT_STYLE = NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing

        'ピッキング
        Public Int_Picking_DataKind As Integer = 0
        Public Int_Picking_OutStyle As Integer = 0
        Public Int_Picking_OutPattern As Integer = 0
        Public Int_Picking_SuuStyle As Integer = 0
        Public Int_Picking_SearchKey As Integer = 0
        Public Int_Picking_CustomerGroupNo As Integer = 0
        Public Int_Picking_Ornament As NSD_EXCEL_ORNAMENT_STYLE = NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing
        Public Bln_Picking_AutoNo As Boolean = False
    End Class

    ''' <summary>表示サイズ</summary>
    Public Class NSDPgSystemDispSizeInfo
        ''' <summary>
        ''' Both defaults come from enums in other libraries, so the saved value depends on those
        ''' enums' member names.
        ''' </summary>
        Public Int_DispSize As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL  '画面の表示サイズ
        Public Int_InputTextSize As SyneLin.NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = SyneLin.NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL  '入力文字のサイズ
    End Class

    ''' <summary>色(ファイルには HTML 形式の文字列、画面には Color を使う)</summary>
    Public Class NSDPgSystemColorInfo
        ''' <summary>
        ''' Colors are saved as HTML-style strings. The Color fields below are XmlIgnore, so after a
        ''' load they hold their defaults until they are set from these strings. Each default string
        ''' is the same color as the default Color in its pair, but nothing in this class keeps the
        ''' two in step.
        ''' </summary>
        Public Str_InputTextBackColor As String = "#FFFFE0"         '入力欄の背景色
        Public Str_TextForColor As String = "#000000"               '文字色
        Public Str_TitleForColor As String = "#000080"              '項目名の文字色
        Public Str_ChangeBackColor As String = "#FFE4E1"            '変更した入力欄の背景色

        <XmlIgnore()> Public Color_InputTextBackColor As Color = Color.LightYellow
        <XmlIgnore()> Public Color_TextForColor As Color = Color.Black
        <XmlIgnore()> Public Color_TitleForColor As Color = Color.Navy
        <XmlIgnore()> Public Color_ChangeBackColor As Color = Color.MistyRose
    End Class

    ''' <summary>伝票スタイル情報(伝票スタイル番号と印刷情報フォルダー)</summary>
    Public Class NSDDenpyouStyleInfo
        ''' <summary>
        ''' These are parallel arrays: the same index in each describes one style. AddItem grows
        ''' both together.
        ''' </summary>
        Public IntCls_DenpyouStyleNo() As Integer = Nothing
        Public StrCls_DenpyouPrinterInfoFolder() As String = Nothing

        ''' <summary>伝票スタイル番号が登録済みか</summary>
        Public Function IsStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' Nothing means no style has been added yet, so no number can match.
            If IntCls_DenpyouStyleNo Is Nothing Then Return False
            ' Array.IndexOf scans from the start and returns -1 when the number is absent. AddItem
            ' does not check for duplicates, so for a repeated number only the first entry is
            ' found.
            Return Array.IndexOf(IntCls_DenpyouStyleNo, IntVal_StyleNo) >= 0
        End Function

        ''' <summary>伝票スタイルを登録する(印刷情報フォルダーは 印刷情報フォルダー\伝票名)</summary>
        Public Sub AddItem(ByVal StrVal_Name As String, ByVal IntVal_StyleNo As Integer, ByVal BlnVal_CreateFolder As Boolean)
            ' The new entry goes at the current length, which is 0 when the arrays are still
            ' Nothing. For example, with three styles stored the index is 3 and both arrays grow
            ' to four slots.
            Try
                Dim IntLocal_Index As Integer = 0
                If IntCls_DenpyouStyleNo IsNot Nothing Then IntLocal_Index = IntCls_DenpyouStyleNo.Length
                ' ReDim Preserve with upper bound IntLocal_Index gives a length of IntLocal_Index
                ' + 1. On a Nothing array it creates a one-element array.
                ReDim Preserve IntCls_DenpyouStyleNo(IntLocal_Index)
                ReDim Preserve StrCls_DenpyouPrinterInfoFolder(IntLocal_Index)

                ' When this folder is Nothing or empty, it is stored unchanged as the style's
                ' folder and no directory is created.
                Dim StrLocal_Folder As String = Mdl_Common.ClsPub_PgInfo.Str_SystemPrinterInfoFolder
                If String.IsNullOrEmpty(StrLocal_Folder) = False Then
                    ' The separator is added only when it is missing. A base of "Print" and a name
                    ' of "A" therefore becomes "Print\A" with a Windows separator, and never
                    ' "Print\\A".
                    If StrLocal_Folder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                        StrLocal_Folder &= System.IO.Path.DirectorySeparatorChar
                    End If
                    StrLocal_Folder &= StrVal_Name
                    ' The directory is created only when the caller asks for it and it does not
                    ' exist yet. CreateDirectory also creates any missing parent folders.
                    If BlnVal_CreateFolder = True AndAlso System.IO.Directory.Exists(StrLocal_Folder) = False Then
                        System.IO.Directory.CreateDirectory(StrLocal_Folder)
                    End If
                End If

                ' These assignments run after the folder step. If that step throws, the empty
                ' Catch ignores the error, and the already grown arrays keep 0 and Nothing in the
                ' new slot.
                IntCls_DenpyouStyleNo(IntLocal_Index) = IntVal_StyleNo
                StrCls_DenpyouPrinterInfoFolder(IntLocal_Index) = StrLocal_Folder
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Class
