' Declares the fields of the SFrm_UriageMain form: the WinForms controls placed on it and the
' private state its other parts use. The controls come in families that share a name suffix per
' slip kind: Hyakaten01, Hyakaten02, Kagu, Kashi, Gyousai, TypeC, TypeE, Sports and Turnaround.
' Each kind has an NSDGroupBox and a P_End panel, and some kinds also have label rows. The private
' fields hold data-file info for the header and detail tables, search and help state, detail row
' arrays for each kind, and customer and slip-number helpers. No field has an initializer, and
' every array is declared without bounds, so each stays Nothing until some code sizes or assigns
' it.
Imports NSDPublic
Imports SyneLin
Imports RalmeLia
Imports NSDDataFile.NSD_DataFile

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend WithEvents. Assigning a new object to one detaches any
    ''' Handles-declared handlers from the old control and attaches them to the new one, so
    ''' replacing a control at run time keeps its event wiring. Friend lets any code in the same
    ''' assembly reach these controls directly. This first group holds the TypeE column labels.
    ''' </summary>
    Friend WithEvents Lbl_TypeE_Suu As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_KataBan As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_SyouhinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_SyouhinCode As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_OderNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_GyouNo As System.Windows.Forms.Label
    ''' <summary>
    ''' The footer box and the footer control for the sport kind are declared as a pair. The box is
    ''' a SyneLin type and the footer is a RalmeLia type.
    ''' </summary>
    Friend WithEvents GB_Footer_Sport As SyneLin.NSDGroupBox
    Friend WithEvents NsdD_Footer_Sport1 As RalmeLia.NSDD_Footer_Sport
    ''' <summary>
    ''' P_Meisai_Sport and the Lbl_Sport2_ labels form one name family. Sizes and quantities come as
    ''' four numbered Size/Suu pairs, numbered 1 to 4, plus a TotalSuu label. Changing that count
    ''' means adding or removing both members of each pair together.
    ''' </summary>
    Friend WithEvents P_Meisai_Sport As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Sport2_Bikou As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Kin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Tanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_TotalSuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_HinBan As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_HinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_GyouNo As System.Windows.Forms.Label
    ''' <summary>
    ''' The Turnaround family pairs three labels with Teisei variants: Suu with TeiseiSuu, GenkaKin
    ''' with TeiseiGenkaKin, and BaikaKin with TeiseiBaikaKin. Keep each pair together when editing
    ''' the layout.
    ''' </summary>
    Friend WithEvents P_Meisai_Turnaround As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Turnaround_BaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiBaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_BaikaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GenkaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiGenkaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GenkaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Kbun As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Hikiai As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Suu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiSuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Case As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Size As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Irisuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Color As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_SyouhinCode As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Kikaku As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_HinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GyouNo As System.Windows.Forms.Label
    ''' <summary>
    ''' This footer control is the Turnaround counterpart of NsdD_Footer_Sport1 and also comes from
    ''' RalmeLia.
    ''' </summary>
    Friend WithEvents NsdD_Footer_Turnaround1 As RalmeLia.NSDD_Footer_Turnaround
    Friend WithEvents Lbl_Pattern As System.Windows.Forms.Label
    ''' <summary>
    ''' This print-pattern selector is a plain ComboBox labelled by Lbl_Pattern. It is separate from
    ''' the combo boxes that Cls_CmbBoxList collects as untyped ArrayList items.
    ''' </summary>
    Friend WithEvents Cmb_PrintPattern As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' There are nine slip-kind group boxes, one for each suffix. Cls_GB_Denpyou is an NSDGroupBox
    ''' array of the same element type, but it starts as Nothing and holds none of these until it is
    ''' filled.
    ''' </summary>
    Friend WithEvents GB_Hyakaten01 As SyneLin.NSDGroupBox
    Friend WithEvents GB_Hyakaten02 As SyneLin.NSDGroupBox
    Friend WithEvents GB_Kagu As SyneLin.NSDGroupBox
    Friend WithEvents GB_Kashi As SyneLin.NSDGroupBox
    Friend WithEvents GB_Gyousai As SyneLin.NSDGroupBox
    Friend WithEvents GB_TypeC As SyneLin.NSDGroupBox
    Friend WithEvents GB_TypeE As SyneLin.NSDGroupBox
    Friend WithEvents GB_Sports As SyneLin.NSDGroupBox
    Friend WithEvents GB_Turnaround As SyneLin.NSDGroupBox
    ''' <summary>
    ''' The customer area groups an entry box for the customer code, a separate box for the name,
    ''' and write and help buttons.
    ''' </summary>
    Friend WithEvents GB_Customer As SyneLin.NSDGroupBox
    Friend WithEvents Btn_Write_Customer As System.Windows.Forms.Button
    Friend WithEvents Btn_Help_Customer As System.Windows.Forms.Button
    Friend WithEvents Lbl_Customer As System.Windows.Forms.Label
    Friend WithEvents Txt_Customer As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The nine P_End panels match the nine slip-kind group boxes by suffix. The Hyakaten01 panel
    ''' is spelled with P_END, and that exact casing must be used wherever the name appears.
    ''' </summary>
    Friend WithEvents P_END_Hyakaten01 As System.Windows.Forms.Panel
    Friend WithEvents P_End_Hyakaten02 As System.Windows.Forms.Panel
    Friend WithEvents P_End_Kagu As System.Windows.Forms.Panel
    Friend WithEvents P_End_Kashi As System.Windows.Forms.Panel
    Friend WithEvents P_End_Gyousai As System.Windows.Forms.Panel
    Friend WithEvents P_End_TypeC As System.Windows.Forms.Panel
    Friend WithEvents P_End_TypeE As System.Windows.Forms.Panel
    Friend WithEvents P_End_Sports As System.Windows.Forms.Panel
    Friend WithEvents P_End_Turnaround As System.Windows.Forms.Panel
    Friend WithEvents Btn_Print As System.Windows.Forms.Button
    ''' <summary>
    ''' This Bikou label belongs to the Turnaround family even though it is declared apart from the
    ''' others. The order of field declarations has no effect on where a control is laid out.
    ''' </summary>
    Friend WithEvents Lbl_Turnaround_Bikou As System.Windows.Forms.Label
    ''' <summary>
    ''' P_KeyInfo is a plain Panel, separate from the Cls_KeyInfo help-entry object.
    ''' </summary>
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    ''' <summary>
    ''' The Kashi labels cover wholesale-date and selling price and amount columns. Unlike TypeE,
    ''' Sport2 and Turnaround, no row or line-number labels are declared for this kind here.
    ''' </summary>
    Friend WithEvents Lbl_Kashi_BaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Kashi_BaikaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Kashi_OrosiNewDay As System.Windows.Forms.Label
    ''' <summary>
    ''' This Kikaku label joins the Sport2 family outside that family's main block.
    ''' </summary>
    Friend WithEvents Lbl_Sport2_Kikaku As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The message label and its group box are declared as a pair for showing Saiken messages.
    ''' </summary>
    Friend WithEvents Lbl_SaikenMsg As System.Windows.Forms.Label
    Friend WithEvents GB_Msg As SyneLin.NSDGroupBox
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These two System.Windows.Forms.Timer fields differ from the System.Timers.Timer in
    ''' Cls_ServerTimer. Their Tick events run on the UI thread, so their handlers may touch
    ''' controls directly, while the server timer's Elapsed event may not.
    ''' </summary>
    Friend WithEvents Time_MoveFirstCtrol As System.Windows.Forms.Timer
    Friend WithEvents Time_MoveLastCtrol As System.Windows.Forms.Timer

    '起動時処理ステータス

    '読込判定
    '新規作成ボタンをクリックしたか？
    '新規作成時のメッセージは、メッセージは出さない。

    '１度画面に表示したデータをクリアし、初回起動時の状態表示する
    '過去のデータは破棄する。
    ' （１）起動時
    ' （２）更新後、書き込み処理した場所と同じ場所の新規作成を行ったとき。

    '伝票情報
    'ヘッダー、削除データまたは資産処分データ用
    Private Cls_HeaderFileInfo As NSDDataFile.NSD_DataFileInfo
    '明細用
    Private Cls_MeisaiFileInfo As NSDDataFile.NSD_DataFileInfo
    ''' <summary>
    ''' This is a third NSD_DataFileInfo alongside the header and detail ones. Nothing in its
    ''' declaration ties it to a particular table, so read its assignments before reusing it.
    ''' </summary>
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo

    '倉庫伝票大分類情報
    Private Cls_LargeDenpyouKind() As System.Collections.ArrayList
    '使用されている大分類情報
    Private Bln_UsedLargeDenpyouKind() As Boolean

    '伝票画面表示条件

    '作成する伝票
    ''' <summary>
    ''' This is held apart from IntCls_DenpyouKind above. Assigning one does not change the other,
    ''' so they only describe the same slip kind if both are set together.
    ''' </summary>
    Private Cls_NowDenpyouKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

    '入力共通クラス
    Private Cls_InpuCommon As NSDInputCommon

    '印刷時ページ情報
    '最初に印刷するページNO
    '最後に印刷するページNO

    '伝票コントロール
    Private Cls_GB_Denpyou() As SyneLin.NSDGroupBox

    '選択中の設定ファイル

    '設定ファイルリスト変更処理

    'コンボボックスオブジェクトを格納
    Private Cls_CmbBoxList As System.Collections.ArrayList

    'ヘルプ用エントリー情報
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo

    ''' <summary>
    ''' This object's type is nested in ClsSystemMain. It is held apart from Cls_KeyInfo, which is
    ''' an NSDClass.NSD_ControlFKeyInfo.
    ''' </summary>
    Private Cls_FKey As ClsSystemMain.NSDPgSystemKeyInfo

    ''共通ボタンイメージ
    'コンボボックスのドロップダウンボタンイメージ
    Private Cls_DropDownComboButtonImage As Bitmap

    '検索キーリストの情報を削除したか？
    '検索キーリスト
    Private Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo

    '解像度による文字サイズレート
    Private SngCls_FontRate() As Single

    'データファイル各テーブル情報

    Private IntCls64_ReadMeisaiDataID() As Long
    ''' <summary>
    ''' Change counts are kept separately for the header and the detail, each in its own Integer
    ''' array. Both arrays are Nothing until sized, so any indexing must come after they are
    ''' allocated.
    ''' </summary>
    Private IntCls32_HeaderChangeCount() As Integer
    Private IntCls32_MeisaiChangeCount() As Integer

    ''' <summary>
    ''' Both table names start as Nothing. VB's = operator treats Nothing as equal to an empty
    ''' string, but calling a String method on either field before it is assigned throws.
    ''' </summary>
    Private StrCls_MyTableName As String
    Private StrCls_MyTableListName As String

    ''' <summary>
    ''' The header, detail and footer table numbers share the type NSDSystemTable.TableNo. With no
    ''' initializer, each holds that type's default value until it is assigned.
    ''' </summary>
    Private IntCls_MainHeaderTableNo As NSDSystemTable.TableNo
    Private IntCls_MainMeisaiTableNo As NSDSystemTable.TableNo
    Private IntCls_MainFooterTableNo As NSDSystemTable.TableNo

    'まちを再起動した後処理中？

    'HelpLabelリスト用フラグ変数
    '伝票ナンバーでのヘルプリスト
    Private Cls_HelpLabelList As System.Collections.ArrayList

    'ヘルプリスト
    Private Cls_HelpList() As SFrm_HelpList

    'その他画面
    Private Cls_OtherForm() As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo

    'データ番号更新

    '表示データ番号

    '検索項目テキストボックス群
    Private Cls_SearchTextBox() As NSDTextBox
    '検索項目情報
    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
    '選択されている検索項目

    '検索キーの情報(全体)
    Private Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo
    '検索項目、要素項目すべて
    Private Cls_SearchFieldInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

    '検索データを表示中？

    '検索候補情報
    Private Cls_HelpComboBoxList() As NSDSearchDataInfo.NSD_HelpSelsectDispInfo

    'IME起動時の初期入力モードファイルのパス
    Private StrCls_IME_KanaFilePath As String

    'クリアデータメソッド開始済みのフラグ

    '新規作成メソッドで次の処理をスキップするフラグ

    '入力なしテキストBOX数
    'コードからのテキストBOX数

    Private Cls_TextBox_JDenpyouNo As TextBox

    ''' <summary>
    ''' The slip-number field also has a plain TextBox reference, Cls_TextBox_JDenpyouNo, declared
    ''' separately from this NSDTextBox one. Nothing here keeps the two references in step.
    ''' </summary>
    Private Cls_ClsMyTextBox_JDenpyouNo As NSDTextBox
    Private Cls_ClsMyTextBox_CustomerNo As NSDTextBox

    '伝票No情報管理クラス
    Private Cls_DenpyouNoInfo As NSDSystemTable.CYRIBEXDenpyouNo_Info

    'プレビューキーダウンイベントをスキップするフラグ

    'プログラムiniファイルを書き込みしないフラグ

    '終了ボタン等で終了処理をこのウィンドウで行い閉じるフラグ

    '変更前顧客情報
    Private ClsPrv_CustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo

    '変更前顧客ID、商品ID

    '明細の作成可能数、設定する明細の前に明細を作る数、最大行数、１つの明細の行数
    ''' <summary>
    ''' Unlike IntCls_MaxMeisaiCount above, this is an array and stays Nothing until it is sized.
    ''' </summary>
    Private IntCls_MaxMeisaiGyouCount() As Integer

    '百貨店の各行項目に値をセット
    Private Cls_InputMeisai_Hyakaten01() As RalmeLia.NSDD_Meisai_Hyakaten01

    ''' <summary>
    ''' The second department-store row array is typed NSDD_Meisai_Hyakaten02. It cannot share
    ''' storage with the Hyakaten01 array because the element types differ.
    ''' </summary>
    Private Cls_InputMeisai_Hyakaten02() As RalmeLia.NSDD_Meisai_Hyakaten02

    '家具の各行項目に値をセット
    Private Cls_InputMeisai_Kagu() As RalmeLia.NSDD_Meisai_Kagu

    '貸し布団関連設定
    Private Cls_InputMeisai_Kashi() As RalmeLia.NSDD_Meisai_Kashi

    '業務日報の各行項目に値をセット
    Private Cls_InputMeisai_Gyousai() As RalmeLia.NSDD_Meisai_Gyousai

    'TypeC項目に値をセット
    Private Cls_InputMeisai_TypeC() As RalmeLia.NSDD_Meisai_TypeC

    ''' <summary>
    ''' The TypeE row array matches GB_TypeE and the Lbl_TypeE_ labels by name. Like the other row
    ''' arrays, it must be sized before any row is used.
    ''' </summary>
    Private Cls_InputMeisai_TypeE() As RalmeLia.NSDD_Meisai_TypeE

    'スポーツ項目に値をセット
    Private Cls_InputMeisai_Sports() As RalmeLia.NSDD_Meisai_Sport

    'その他項目に値をセット
    Private Cls_InputMeisai_Turnaround() As RalmeLia.NSDD_Meisai_Turnaround

    '家具用営業所リスト
    Private Cls_KaguEigyousyoList As Dialog_KaguEigyousyoList

    '家具用取引先テーブルよりコードから営業所リストを取得した時のカーソル位置
    '家具用取引先テーブルより名前と取引区分から営業所リストを取得した時のカーソル位置

    Private Cls_Now_ReadKaguTableData As NSDSystemTable.NSDTbl_CustomerKaguInfo
    ''' <summary>
    ''' This field pairs with Cls_Now_ReadKaguTableData. One holds a customer Kagu table record, and
    ''' the other holds a type nested in Dialog_KaguEigyousyoList. Both are Nothing until set, so
    ''' code reading them needs a Nothing check.
    ''' </summary>
    Private Cls_Now_ReadKaguTableInfo As Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo

    ''' <summary>
    ''' This is one of several NSDTextBox references, alongside Cls_Now_TxtBox and the slip and
    ''' customer ones. It is declared without New, so it holds Nothing until code assigns a text box
    ''' to it.
    ''' </summary>
    Private Cls_OtodokesakiCodeTextBox As NSDTextBox

    '現在のテキストボックス
    Private Cls_Now_TxtBox As NSDTextBox

    '顧客TableRED用

    '債権テーブル書き込み
    Private Cls_Saiken As NSD_SaikenTable

    '伝票未確定処理中 : true  書込み中又は完了 : false

    '排他処理を行う大分類番号
    '排他処理を行う大分類番号を書き込み 書き込まない : true

    '価格再計算情報
    Private Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

    '背景色メモリ
    Private Cls_CtrlBackColor() As Color

    'サーバー時刻読込タイマー
    Private Cls_ServerTimer As System.Timers.Timer

    'Msg_NUD_DispData_Valuechangedをスキップする

    'テキストチェンジイベント未処理

    '各コントロールインデックス情報
    '貸布団

    '書込み処理中
    '書き込み完了判定
    'データファイル上に書込みは、完了してしまっている。
    'ただし、終了前債権処理を行っていない場合があるため、終了前債権処理後
    '印刷完了が無い場合は、後始末処理から行うこと。
    'この場合、次への移動のみ有効で、その他のイベントは無効

    '後処理で使用する最後にフォーカスを受けたテキストボックス
    Private Cls_LastTextBox As System.Windows.Forms.TextBox

    'テキストボックスが変更された時にValueChangedを行わないテキストボックス

    '保持

End Class
