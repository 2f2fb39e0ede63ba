' Partial customer-main form code that binds two customer tabs, a department-store type 02 tab and
' a furniture tab, to the column metadata of their tables. Both setup routines follow the same
' order: read the column counts, size the text-box and check-box arrays on the table's control
' info, bind each text-box column and then each check-box column to a form control chosen by its
' column enum, register the text-box lists, then build the maintenance entries and the move skip
' list. What they fill lives on in Cls_MainCtrlInfo and in slots 2 and 3 of
' Cls_LastInputTextBoxCheck, while the NSD_ControlToBuffer_Info helper is disposed at the end of
' each routine. The furniture routine also hands its sales office code and name boxes to
' Cls_KaguEigyousyoList, and the result handler at the end copies a selection from that dialog
' back into those two boxes.
Imports VelveNex
Imports SyneLin
Imports NSDClass
Imports NSDSystemTable
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "FORMメンバー変数宣言"
    '========================================
    '=== フォームのメンバー変数宣言 クラス基底 ====
    '========================================


    'システムテーブル書き込み用 -- メモリ管理のため変数宣言 ---


    'コントロール操作用 --- メモリ変革のため関数宣言 -------


    '初期設定時に、Fromから必要になるもの-------
    '最後に入力したテキストボックスを格納する変数(複数)


    '営業所マスタデーラーフォーム ------------------------

#End Region
#Region "コントロールのイベント"

    '================================================================
    '=== 初期動作が必要なコントロールは大阪百貨店タイプ02情報クラスの初期化 ===
    '================================================================
    Private Sub Init_CustomerHyakaten02InfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Sets up the department-store type 02 tab for the table at IntVal_Index. It fills the two
        ' tax-calculation combos, then binds each text-box and check-box column of data pattern 0
        ' to its control on NsdC_Hyakaten_Type2, and builds the move and maintenance lists. An
        ' exception stops setup part-way and is shown in a message, and Finally still disposes
        ' BufferInfo.
        Dim BufferInfo As NSD_ControlToBuffer_Info = Nothing
        ' BufferInfo is declared before Try so that Finally can dispose it even when an exception
        ' is thrown after it is created; if the exception comes before the New, it is still
        ' Nothing and Finally skips it.
        Try
            '基本変数 --------------------------
            Dim ArrListGettext() As ArrayList

            ' DKindInfo is not a new object: it is the per-table entry taken from Cls_MainCtrlInfo
            ' below, so everything set on it stays with the form after this routine ends.
            Dim DKindInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            ' Carries the running column index Int_MIndex through the maintenance loop near the
            ' end.
            Dim NsdM_KeisuName As NSD_PG_MaintenanceCtrlSettingInfo

            '---システム変数・項目マスター情報クラスの受け取り ---
            Dim FiI As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' FiIn gives each column's control kind and read-only flag for data pattern 0, and FiI
            ' maps the same column index to the control ID that indexes the Cls_TextBox or
            ' Cls_CheckBox array.
            Dim FiIn As NSDSystemTableWrite.NSDTableItemInputInfo

            ' ColumnTextIndex walks the table's columns from Txt_No up to CommonNum inclusive;
            ' MAXColumnTextIndex holds the matching control index on NsdC_Hyakaten_Type2 that the
            ' Select Case picks for the current column.
            Dim ColumnTextIndex As Integer
            Dim MAXColumnTextIndex As Integer

            'テキストボックスの最大数合わせ用
            Dim CommonNum As Integer

            'チェックボックスの最大数合わせ用
            Dim CheckBoxNum As Integer

            'DKEとID用
            Dim DkieIndex As Integer

            'テキストボックスのID用
            Dim TextBoxID As Integer

            ' TableNo is the table that the metadata lookups, the maintenance loop and BufferInfo
            ' all refer to; it comes from Cls_MainCtrlInfo for IntVal_Index.
            Dim TableNo As NSDSystemTable.TableNo


            '表示欄タイトル用 -----------------------
            Dim LabelCtrl As Object

            '読取専用欄タイトル用 -------------------
            Dim LabelCtrlReadOnly As Object

            '==============================================================
            '入力データ設定は  最大データ数連動 データパターンは１
            'テキスト・チェックボックス系・・・設定は顧客マスターに書き込んだものを使用する。
            '                               使用するのは Frm_DenpyoData
            'Lavelは表示欄、読み取りのみ欄　入力以外の機能あり。　　　　使用する  Frm_SystemItemNow
            '==============================================================
            '基本情報取得 -------------------------------------

            'テーブル№が変わるごとにデータパターンは１に治させるので初期値でOK!
            Dim DatPatNo As Integer = 0

            'テープル№設定
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            '【コンボボックス】データパターンのIndexを１として設定
            '計算有（無を選択）
            '第１パラメータ（仮）

            Dim CmbPara As ComboBox
            ' The combo gets exactly two entries, and SelectedIndex 0 makes "計算しない" the starting
            ' choice; the same pair is set up for TaxCalc2 below, and both combos are attached to
            ' their tax-calculation columns later in the text-box loop.
            CmbPara = NsdC_Hyakaten_Type2.Ctrl_Cmb(NSDC_Hyakaten02.SyneLinIndex.TaxCalc1)
            ' Clearing first keeps a repeated call from stacking entries; without it a second run
            ' would leave four items in the combo.
            CmbPara.Items.Clear()
            CmbPara.Items.Add("計算しない")
            CmbPara.Items.Add("計算する")
            CmbPara.SelectedIndex = 0
            ' Only the local reference is released; the combo stays on the form and is fetched
            ' again through Ctrl_Cmb for InitControl_ComboBox.
            CmbPara = Nothing

            '【コンボボックス】コンボボックス自体の初期化
            InitControl_ComboBox(NsdC_Hyakaten_Type2.Ctrl_Cmb(NSDC_Hyakaten02.SyneLinIndex.TaxCalc1), Nothing,
                                 Tab_Customer)
            '【コンボボックス】データパターンのIndexを１として設定
            '計算有（無を選択）
            '第２パラメータ（仮）

            CmbPara = NsdC_Hyakaten_Type2.Ctrl_Cmb(NSDC_Hyakaten02.SyneLinIndex.TaxCalc2)
            CmbPara.Items.Clear()
            CmbPara.Items.Add("計算しない")
            CmbPara.Items.Add("計算する")
            CmbPara.SelectedIndex = 0
            CmbPara = Nothing


            '【コンボボックス】コンボボックス自体の初期化
            InitControl_ComboBox(NsdC_Hyakaten_Type2.Ctrl_Cmb(NSDC_Hyakaten02.SyneLinIndex.TaxCalc2), Nothing,
                                 Tab_Customer)

            '全てのコントロールの最大数取得の為の初期化
            'テキストボックス
            CommonNum = 0

            'チェックボックス
            CheckBoxNum = 0

            'DKeID用
            DkieIndex = 0
            ' The three counters start at 0 and are handed to InitControl_GetMaxCount, and the
            ' code after relies on it to set them: CommonNum is the highest column index the loops
            ' visit, CheckBoxNum sizes the text-box array, and DkieIndex is the number of
            ' check-box slots. Because ReDim takes an upper bound, ArrListGettext(CommonNum) gets
            ' CommonNum + 1 slots; with CommonNum = 5 that is slots 0 to 5, matching the inclusive
            ' loop bound.
            InitControl_GetMaxCount(TableNo, DatPatNo, CommonNum, CheckBoxNum, DkieIndex)

            'テークストボックス系の変数を行数に設定
            ReDim ArrListGettext(CommonNum)

            '項目ID管理マスター情報クラス設定
            FiIn = ClsPub_SystemTableWrite(TableNo, DatPatNo)
            ' FiIn comes from the default indexed member of ClsPub_SystemTableWrite and FiI from
            ' TableCtrlIndex, both for the same table and pattern 0, so a column index read from
            ' one lines up with the other.
            FiI = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo, DatPatNo)


            'テキスト系コントロール初期の設定
            'フォームコントロール情報クラスのインスタンス作成
            DKindInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '取得データ数設定、テキストボックスの領域取得
            ReDim DKindInfo.Cls_TextBox(CheckBoxNum - 1)
            'BufferInfo用クラス設定
            BufferInfo = New NSD_ControlToBuffer_Info
            ' Just before this, Cls_TextBox is rebuilt by ReDim without Preserve to upper bound
            ' CheckBoxNum - 1, dropping any NSDTextBox left from a previous call; every ID that
            ' FiI gives for a text-box column must fall in 0 to CheckBoxNum - 1, and with
            ' CheckBoxNum = 0 the array is empty, so the first text-box column throws and the
            ' Catch reports it. BufferInfo is then filled with the table, pattern, control info
            ' and shared data sources that InitControl_OneTextBoxItem works from in the loop.
            BufferInfo.SetTableNo = TableNo
            BufferInfo.DataStyleNo = DatPatNo
            BufferInfo.CtrlInfo = DKindInfo
            BufferInfo.SystemTableWrite = Cls_SystemTableWrite
            BufferInfo.DataFile = ClsPub_DataFile
            BufferInfo.DropDownComboButtonImage = Cls_DropDownComboButtonImage
            ' No special index handling is supplied to the helper for this tab.
            BufferInfo.SpeciallyIndexInfo = Nothing

            '項目の設定数分　実行
            ColumnTextIndex = NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_No
            ' Starting at 0 is harmless: every column that reaches the control binding has had
            ' this set by its Case, because an unmatched column leaves the loop first.
            MAXColumnTextIndex = 0

            '表示欄、読み取り専用欄用 -----------------------
            LabelCtrl = Nothing
            LabelCtrlReadOnly = Nothing

            Dim LastiInputTextBox As Boolean
            Dim SetLastInputTextBox As Boolean
            ' LastiInputTextBox is passed to InitControl_OneTextBoxItem and is True for every
            ' column on this tab. In the loop below, a column whose kind is not Kind_TextBox only
            ' advances the index, so check-box columns are left for the second loop.
            LastiInputTextBox = True


            '5.初期設定用の各コントロール、構造体の設定関数 -----------------

            'テキストボックス系設定関数 ----------------------------------------------
            Do Until (ColumnTextIndex > CommonNum)

                '基本情報等取得 -------------------------------------
                'データタイプがテキストボックスかをチェック
                If FiIn.Items(ColumnTextIndex).Int_ControlKind <>
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    '違った場合はインデックスをインクリメントして、次へ
                    ColumnTextIndex += 1

                Else

                    '桁数設定されている項目取得
                    Dim MENU_LENGTH As Integer
                    '1個且え
                    Dim MENU_LENGTH_BYTE As Integer
                    '規定の入力ルールスタイルを設定されても良い
                    Dim INPUT_STYLE As NSDTextBox.NSD_TEXT_INPUT_STYLE
                    '位置情報がお金系や日付など特殊なの時　　基本テキストオーバーライド　ロジックク使用する
                    Dim ActiveLogicUseOverride As Boolean

                    ' MENU_LENGTH is reset for each column so a value set by one Case never
                    ' carries into the next; a column whose Case sets nothing passes 0, e.g.
                    ' Txt_No passes 0 while Txt_ColumnB passes 5.
                    MENU_LENGTH = 0
                    MENU_LENGTH_BYTE = 0
                    INPUT_STYLE = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL


                    ' ActiveLogicUseOverride stays False for every column here and is passed that
                    ' way to InitControl_OneTextBoxItem.
                    ActiveLogicUseOverride = False

                    '第三には配列にも配列が存在　なのでいったんインスタンス作成
                    If ArrListGettext(ColumnTextIndex) Is Nothing Then
                        ' Only text-box columns get an ArrayList, so the slots of check-box and
                        ' other columns remain Nothing when the array reaches
                        ' Set_AddChangeGetTextBox after both loops.
                        ArrListGettext(ColumnTextIndex) = New ArrayList
                    End If


                    '一旦　項目管理マスター情報クラスから受け取った項目IDをそのまま信用し
                    '設定
                    TextBoxID = FiI.Items(ColumnTextIndex)

                    'テキストボックス制御クラスの見出ししを作成していなければ作成する
                    If DKindInfo.Cls_TextBox(TextBoxID) Is Nothing Then
                        ' The Nothing check means that if two columns map to the same ID, the
                        ' second reuses the NSDTextBox made for the first instead of replacing it;
                        ' since the array was just rebuilt, the first column with a given ID
                        ' always gets a new one.
                        DKindInfo.Cls_TextBox(TextBoxID) = New NSDTextBox
                    End If

                    '特殊処理を書く (基本的にテーブルに項目情報とかかれるはずなので、ここでは直接書かない)
                    'テキストボックス初期設定
                    InitControl_OneTextBox(DKindInfo, TextBoxID,
                                           ColumnTextIndex, TableNo)

                    '読み込み専用欄なし
                    LastiInputTextBox = True
                    ' Both flags are reset before the Select Case, so only a column whose Case
                    ' sets SetLastInputTextBox reaches the last-input assignment further down.
                    SetLastInputTextBox = False
                    ' Picks the form control index on NsdC_Hyakaten_Type2 that matches the column;
                    ' Txt_Name through Txt_TName pass a MENU_LENGTH of 2, Txt_ColumnB, Txt_ColumnC
                    ' and Txt_ColumnD pass 5, 3 and 4, and the rest pass 0.
                    Select Case ColumnTextIndex
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_No
                            'マスターNo -----------------------------------------
                            'テキストボックス設定 No
                            '第一コントロール番号はフォームコンロル番号と同一
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_No
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Name
                            '名前 Name -----------------------------------------
                            'テキストボックス設定 名前
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_Name
                            MENU_LENGTH = 2
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_IDCode
                            'ID・コード ----------------------------------------
                            'テキストボックス設定　IDコード
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_IDCode
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HCode
                            ' Hコード---------------------------------------------------
                            'テキストボックス設定　Hコード
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_HCode
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MiseCode
                            '店コード ----------------------------------------------
                            'テキストボックス設定　店コード
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_MiseCode
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_SiireKeitai
                            '仕入形態 ---------------------------------------------- --
                            'テキストボックス設定　仕入形態
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_SiireKeitai
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HinbetuNo
                            '品別番号 ---------------------------------------------- --
                            'テキストボックス設定　品別番号
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_HinbetuNo
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_A
                            'A ---------------------------------------------- --
                            'テキストボックス設定　A
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_A
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Nefuda
                            '値札 ---------------------------------------------- --
                            'テキストボックス設定　値札
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_Nefuda
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxKind
                            '税区分 ---------------------------------------------- --
                            'テキストボックス設定　税区分
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_TaxKind
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TCode
                            'Tコード ---------------------------------------------- --
                            'テキストボックス設定　Tコード
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_TCode
                            MENU_LENGTH = 2


                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_BR
                            ' 番線----------------------------
                            'テキストボックス設定　番線

                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_BR
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TName
                            'T名-----------------------------------------------------------
                            'テキストボックス設定　T名
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_TName
                            MENU_LENGTH = 2

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NouhinArea
                            '納品地域------------------------------------------------------
                            'テキストボックス設定　納品地域
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_NouhinArea
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MisedashiArea
                            '見出し地域------------------------------------------------------
                            'テキストボックス設定　見出し地域
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_MisedashiArea

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UribaName
                            '売り場名------------------------------------------------------
                            'テキストボックス設定　売り場名
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_UribaName
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NaisenNo
                            '内線番号------------------------------------------------------
                            'テキストボックス設定　内線番号
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_NaisenNo
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Tantousya
                            '担当者------------------------------------------------------
                            'テキストボックス設定　担当者
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_Tantousya
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NefudaHouHou
                            '値札方法------------------------------------------------------
                            'テキストボックス設定　値札方法
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_NefudaHouHou
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnB
                            'コラムB ---------------------------------------------- --
                            'テキストボックス設定　コラムB
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_ColumnB
                            MENU_LENGTH = 5
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnC
                            'コラムC ---------------------------------------------- --
                            'テキストボックス設定　コラムC
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_ColumnC
                            MENU_LENGTH = 3

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnD
                            'コラムD ---------------------------------------------- --
                            'テキストボックス設定　コラムD
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_ColumnD
                            MENU_LENGTH = 4


                        ' The first tax-calculation column is bound to a text box like any other
                        ' but also gets its combo attached, the one filled with two entries at the
                        ' top of this routine.
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc1
                            '第一税計算---------------------------------------------
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.TaxCalc1


                            '---コンボボックス設定------------------------------------------------------
                            '【コンボボックス】コンボボックスをセット
                            DKindInfo.Cls_TextBox(TextBoxID).SetComboBox = NsdC_Hyakaten_Type2.Ctrl_Cmb(
                                                                           NSDC_Hyakaten02.SyneLinIndex.TaxCalc1)

                        ' Also attaches the second combo; this is the only column on this tab that
                        ' becomes the tab's last-input box.
                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc2
                            '第二税計算---------------------------------------------
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.TaxCalc2

                            '---コンボボックス設定------------------------------------------------------
                            '【コンボボックス】コンボボックスをセット
                            DKindInfo.Cls_TextBox(TextBoxID).SetComboBox = NsdC_Hyakaten_Type2.Ctrl_Cmb(
                                                                           NSDC_Hyakaten02.SyneLinIndex.TaxCalc2)

                            ' Makes the text box bound for this column land in slot 2 of
                            ' Cls_LastInputTextBoxCheck below; the furniture tab uses slot 3.
                            SetLastInputTextBox = True


                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Memo
                            '備考----------------------------------------------------------
                            'テキストボックス設定　コメント
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_Memo

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UseKind
                            '使用区分------------------------------------------------------
                            'テキストボックス設定　使用区分
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_UseKind

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_LinkDataParentID
                            'データ紐付け親ID------------------------------------------------------
                            'テキストボックス設定　データ紐付け親ID
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_LinkDataParentID

                        Case NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_DataInputLastDay
                            'データ入力最終日------------------------------------------------------
                            'テキストボックス設定　データ入力最終日
                            MAXColumnTextIndex = NSDC_Hyakaten02.SyneLinIndex.Txt_DataInputLastDay
                        ' A text-box column with no Case here ends the whole text-box loop, not
                        ' just this column, so any later text-box columns get no form control; the
                        ' NSDTextBox for the unmatched column has already been created and passed
                        ' to InitControl_OneTextBox, but no form control is attached to it.
                        Case Else
                            'ここで抜ける
                            Exit Do
                    End Select


                    'テキストボックス コントロールオブジェクト設定----------------------------------
                    DKindInfo.Cls_TextBox(TextBoxID).SetTextBox = NsdC_Hyakaten_Type2.Ctrl_Txt(MAXColumnTextIndex)

                    'ラベルコントロールオブジェクト設定---------------------------------------------
                    DKindInfo.Cls_TextBox(TextBoxID).SetLabel = NsdC_Hyakaten_Type2.Ctrl_Label(MAXColumnTextIndex)


                    ' This runs after SetTextBox, so the slot receives the bound form text box.
                    ' The same order holds for the calls below: the standard setup, the BufferInfo
                    ' item setup and the button setup all get the NSDTextBox with its text box and
                    ' label already in place, and the index advances only after all of them.
                    If SetLastInputTextBox = True Then
                        '最後に入力したテキストボックス変数に設定
                        Cls_LastInputTextBoxCheck(2) =
                            DKindInfo.Cls_TextBox(TextBoxID).SetTextBox
                    End If


                    'LabelCtrl送り用
                    If LabelCtrl IsNot Nothing Then

                        '第一引数に表示欄が帰ってくる
                        DKindInfo.Cls_TextBox(TextBoxID).AddLabelCtrl(LabelCtrl, False)

                    End If


                    'テキストボックス汎用情報クラス設定
                    InitControl_TextBox_SetStdInfo(DKindInfo.Cls_TextBox(TextBoxID))

                    'コントロール群から受け取った情報クラスで設定
                    BufferInfo.InitControl_OneTextBoxItem(TextBoxID, ColumnTextIndex,
                                                          LastiInputTextBox,
                                                          ActiveLogicUseOverride, MENU_LENGTH)

                    '補助ボタン設定
                    InitControl_Button_SetStdInfo(DKindInfo.Cls_TextBox(TextBoxID))

                    'インデックス　そのほかのことが終わったのでインクリメント
                    ColumnTextIndex += 1

                End If
            Loop


            'チェックボックス系設定関数 ------------------------------------
            If DkieIndex >= 1 Then

                ' DkieIndex is still the check-box count from InitControl_GetMaxCount here, so 3
                ' check boxes give slots 0 to 2; when the count is 0 this whole block is skipped
                ' and Cls_CheckBox keeps whatever it held before.
                ReDim DKindInfo.Cls_CheckBox(DkieIndex - 1)

                '項目設定数分　実行
                ColumnTextIndex = NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_No

                ' Unlike the text-box loop, this loop has no exit on an unknown column, so every
                ' check-box column up to CommonNum is set up; DkieIndex is reused inside it for
                ' each column's ID, so after the loop it no longer holds the count.
                Do Until (ColumnTextIndex > CommonNum)

                    '基本情報取得 -------------------------------------
                    'データタイプがチェックボックスかをチェック
                    If FiIn.Items(ColumnTextIndex).Int_ControlKind <>
                        NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        '違った場合はインデックスをインクリメントして、次へ
                        ColumnTextIndex += 1

                    Else

                        'ID設定
                        DkieIndex = FiI.Items(ColumnTextIndex)

                        ' A new NSDCheckBox is created every time without a Nothing check, so two
                        ' columns with the same ID leave only the last column's object in the
                        ' slot.
                        DKindInfo.Cls_CheckBox(DkieIndex) = New NSDCheckBox

                        '特殊処理を書く (基本的にテーブルに項目情報とかかれるはずなので、ここでは直接書かない)
                        'チェックボックス初期設定
                        InitControl_OneCheckBox(DKindInfo, DkieIndex, ColumnTextIndex)

                        Select Case ColumnTextIndex
                        End Select

                        '読み込み専用設定　チェック
                        If String.IsNullOrEmpty(DKindInfo.Cls_CheckBox(DkieIndex).SetCheckBox.Text) Then

                            '枠取り付け
                            DKindInfo.Cls_CheckBox(DkieIndex).BorderWidth = 2.0F

                        End If

                        'LabelCtrl送り用
                        If LabelCtrl IsNot Nothing Then

                            DKindInfo.Cls_CheckBox(DkieIndex).AddLabelCtrl(LabelCtrl)

                        End If

                        If LabelCtrlReadOnly IsNot Nothing Then

                            DKindInfo.Cls_CheckBox(DkieIndex).AddLabelCtrl(LabelCtrlReadOnly)

                        End If

                        ' A check box with empty text has just been given a 2.0F border; here a
                        ' CustomMsg that NSDIsNullOrEmpty does not report as empty gets the fixed
                        ' suffix appended, after which Enabled follows the column's read-only flag
                        ' and the standard check-box setup runs last with these values in place.
                        With DKindInfo.Cls_CheckBox(DkieIndex)

                            If NSDIsNullOrEmpty(.CustomMsg) = False Then

                                .CustomMsg &= "の場合はチェックを付けます。"

                            End If

                        End With

                        '読み込み専用設定　チェック
                        DKindInfo.Cls_CheckBox(DkieIndex).SetCheckBox.Enabled = Not FiIn.Items(ColumnTextIndex).Txt_ReadOnly

                        'チェックボックス設定
                        InitControl_CheckBox_SetStdInfo(DKindInfo.Cls_CheckBox(DkieIndex))

                        'インデックス　そのほかのことが終わったのでインクリメント
                        ColumnTextIndex += 1

                    End If
                Loop
            End If

            '各々のコントロールをコレクションに追加、連番挿入 -------------------
            'データ連番関連 --------------------

            Set_AddChangeGetTextBox(DKindInfo, ArrListGettext, FiI)


            '入力項目移動制御情報クラスのコレクションを作成していなければ作成 --------------------
            If DKindInfo.Cls_CtrlMoveInfo Is Nothing Then

                '作成
                DKindInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo

                ' MultilineMoveUpDown is set only when the move info is first created here;
                ' Cls_CtrlMoveInfo and Cls_CtrlList are made only when missing, so a repeated call
                ' keeps the objects already on this table's entry.
                DKindInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True

            End If


            '入力項目メンテ制御情報クラスのコレクションを作成していなければ作成 --------------------
            If DKindInfo.Cls_CtrlList Is Nothing Then

                '作成
                DKindInfo.Cls_CtrlList = New ArrayList

            End If


            'メンテナンス情報クラス設定----------------------
            NsdM_KeisuName = New NSD_PG_MaintenanceCtrlSettingInfo
            ' Cls_DKind ties every maintenance entry to this table's control info. The loop runs
            ' while Int_MIndex is at most CommonNum, and nothing in this routine changes
            ' Int_MIndex, so the loop relies on InitControl_SetMaintenanceCtrlInfo to advance it.
            NsdM_KeisuName.Cls_DKind = DKindInfo
            ' Reset to Nothing on every pass, so each maintenance entry gets Ctrl_TabPage =
            ' Nothing.
            Dim Tab_Addition As Object = Nothing

            'データ連番分繰り返す--------------------------------------------------
            '項目設定数分　実行
            Do Until (NsdM_KeisuName.Int_MIndex > CommonNum)

                '基本情報取得--------------------------------
                Dim TempAddFiI As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                'テーブルタイプがテキストボックスかをチェック
                '項目管理マスター情報クラスから基本情報(コントロール種類)情報取得
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, NsdM_KeisuName.Int_MIndex, TempAddFiI)

                'コントロールスタイルを設定する初期化
                Dim AddTableCType As NSDControlMove.NSD_CM_Ctrl_Style =
                    NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                ' GetTableFieldName is given the table and column but no data pattern, and fills
                ' TempAddFiI for that column; a check-box kind maps to Style_CheckBox, and any
                ' kind other than text box or check box keeps the Style_TextBox default.
                If TempAddFiI.Int_ControlKind =
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then

                    'テクストボックス追加
                    AddTableCType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                ElseIf TempAddFiI.Int_ControlKind =
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then

                    'チェックボックス追加
                    AddTableCType = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End If

                'コントロール連番用に追加 -------------------
                Tab_Addition = Nothing

                With NsdM_KeisuName
                    'スタイルに追加
                    .Int_CStyle = AddTableCType
                    'グループ番号に追加
                    .Int_SkipGroupNo = TempAddFiI.Int_SkipGroupNo
                    ' The entry's Int_SIndex is set equal to its column index, and its skip group
                    ' number comes from the column's field info.
                    .Int_SIndex = NsdM_KeisuName.Int_MIndex
                    Dim TempInt As Integer = .Int_MIndex
                    'タブページ情報追加
                    .Ctrl_TabPage = Tab_Addition
                End With

                ' Called once per column with the fields set just above; SetSkipList runs only
                ' after the loop, once every column has been passed here.
                InitControl_SetMaintenanceCtrlInfo(NsdM_KeisuName)
            Loop


            '項目群の情報を元に作られたコレクションをもとに、移動方法のスキップ情報を追加 -----
            DKindInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Any exception in the steps above stops setup at that point and shows its message in
            ' an error box titled with the form's caption; controls already bound stay bound.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Me.Text, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        Finally
            ' BufferInfo is needed only during setup, so it is disposed here whether setup
            ' finished or not, and the local is cleared.
            If BufferInfo IsNot Nothing Then
                BufferInfo.Dispose()
                BufferInfo = Nothing
            End If
        End Try
    End Sub

    '================================================================
    '=== 初期動作が必要なコントロールは家具データクラスの初期化 ===
    '================================================================
    Private Sub Init_CustomerKaguInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Sets up the furniture tab for the table at IntVal_Index, binding the columns of data
        ' pattern 0 to NsdC_Kagu1. It also links the sales office code and name boxes to the
        ' office lookup dialog. An exception stops setup part-way and is shown in a message, and
        ' Finally still disposes BufferInfo.
        Dim BufferInfo As NSD_ControlToBuffer_Info = Nothing
        ' Same structure as the department-store routine: BufferInfo is declared outside Try so
        ' Finally can dispose it in every outcome.
        Try

            '基本変数 --------------------------
            Dim ArrListGettext() As ArrayList

            ' As above, DKindInfo is the table's entry in Cls_MainCtrlInfo, so changes to it
            ' persist after this routine.
            Dim DKindInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim NsdM_KeisuName As NSD_PG_MaintenanceCtrlSettingInfo

            '---システム変数・項目マスター情報クラスの受け取り ---
            Dim FiI As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim FiIn As NSDSystemTableWrite.NSDTableItemInputInfo

            Dim ColumnTextIndex As Integer
            Dim MAXColumnTextIndex As Integer

            'テキストボックスの最大数合わせ用
            Dim CommonNum As Integer

            'チェックボックスの最大数合わせ用
            Dim CheckBoxNum As Integer

            'DKEとID用
            Dim DkieIndex As Integer

            'テキストボックスのID用
            Dim TextBoxID As Integer

            Dim TableNo As NSDSystemTable.TableNo


            '表示欄タイトル用 -----------------------
            Dim LabelCtrl As Object

            '読取専用欄タイトル用 -------------------
            Dim LabelCtrlReadOnly As Object

            '==============================================================
            '入力データ設定は  最大データ数連動 データパターンは１
            'テキスト・チェックボックス系・・・設定は顧客マスターに書き込んだものを使用する。
            '                               使用するのは Frm_DenpyoData
            'Lavelは表示欄、読み取りのみ欄　入力以外の機能あり。　　　　使用する  Frm_SystemItemNow
            '==============================================================
            '基本情報取得 -------------------------------------

            'テーブル№が変わるごとにデータパターンは１に治させるので初期値でOK!
            Dim DatPatNo As Integer = 0

            'テープル№設定
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)


            '全てのコントロールの最大数取得の為の初期化
            'テキストボックス
            CommonNum = 0

            'チェックボックス
            CheckBoxNum = 0

            'DKeID用
            DkieIndex = 0
            ' Same counter contract as above: CommonNum is the inclusive column bound, CheckBoxNum
            ' sizes Cls_TextBox and DkieIndex is the check-box count, all as left by
            ' InitControl_GetMaxCount.
            InitControl_GetMaxCount(TableNo, DatPatNo, CommonNum, CheckBoxNum, DkieIndex)

            'テークストボックス系の変数を行数に設定
            ReDim ArrListGettext(CommonNum)

            '項目ID管理マスター情報クラス設定
            FiIn = ClsPub_SystemTableWrite(TableNo, DatPatNo)
            ' FiIn and FiI are read for this table and pattern 0 so column kinds and IDs line up;
            ' the ReDim after this, without Preserve, rebuilds Cls_TextBox with upper bound
            ' CheckBoxNum - 1.
            FiI = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo, DatPatNo)


            'テキスト系コントロール初期の設定
            'フォームコントロール情報クラスのインスタンス作成
            DKindInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '取得データ数設定、テキストボックスの領域取得
            ReDim DKindInfo.Cls_TextBox(CheckBoxNum - 1)
            'BufferInfo用クラス設定
            BufferInfo = New NSD_ControlToBuffer_Info
            ' BufferInfo gets the same sources as on the department-store tab; this tab has no
            ' combos, so nothing is set up before the counts are read.
            BufferInfo.SetTableNo = TableNo
            BufferInfo.DataStyleNo = DatPatNo
            BufferInfo.CtrlInfo = DKindInfo
            BufferInfo.SystemTableWrite = Cls_SystemTableWrite
            BufferInfo.DataFile = ClsPub_DataFile
            BufferInfo.DropDownComboButtonImage = Cls_DropDownComboButtonImage
            BufferInfo.SpeciallyIndexInfo = Nothing

            '項目の設定数分　実行
            ColumnTextIndex = NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_No
            ' The column walk starts at the furniture enum's Txt_No; MAXColumnTextIndex is
            ' overwritten by every matched Case.
            MAXColumnTextIndex = 0

            '表示欄、読み取り専用欄用 -----------------------
            LabelCtrl = Nothing
            LabelCtrlReadOnly = Nothing

            Dim LastiInputTextBox As Boolean
            Dim SetLastInputTextBox As Boolean
            ' As above, LastiInputTextBox is True for every column; SetLastInputTextBox is set
            ' only for the detail remarks column.
            LastiInputTextBox = True


            '5.初期設定用の各コントロール、構造体の設定関数 -----------------

            'テキストボックス系設定関数 ----------------------------------------------
            Do Until (ColumnTextIndex > CommonNum)

                '基本情報等取得 -------------------------------------
                'データタイプがテキストボックスかをチェック
                If FiIn.Items(ColumnTextIndex).Int_ControlKind <>
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    '違った場合はインデックスをインクリメントして、次へ
                    ColumnTextIndex += 1

                Else

                    '桁数設定されている項目取得
                    Dim MENU_LENGTH As Integer
                    '1個且え
                    Dim MENU_LENGTH_BYTE As Integer
                    '規定の入力ルールスタイルを設定されても良い
                    Dim INPUT_STYLE As NSDTextBox.NSD_TEXT_INPUT_STYLE
                    '位置情報がお金系や日付など特殊なの時　　基本テキストオーバーライド　ロジックク使用する
                    Dim ActiveLogicUseOverride As Boolean

                    ' Reset per column; on this tab only Txt_Name (4), Txt_EigyousyoName (2) and
                    ' Txt_TName (3) pass a non-zero MENU_LENGTH.
                    MENU_LENGTH = 0
                    MENU_LENGTH_BYTE = 0
                    INPUT_STYLE = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL


                    ActiveLogicUseOverride = False

                    '第三には配列にも配列が存在　なのでいったんインスタンス作成
                    If ArrListGettext(ColumnTextIndex) Is Nothing Then
                        ' Each text-box column gets an empty ArrayList for
                        ' Set_AddChangeGetTextBox; other columns keep Nothing.
                        ArrListGettext(ColumnTextIndex) = New ArrayList
                    End If


                    '一旦　項目管理マスター情報クラスから受け取った項目IDをそのまま信用し
                    '設定
                    TextBoxID = FiI.Items(ColumnTextIndex)

                    'テキストボックス制御クラスの見出ししを作成していなければ作成する
                    If DKindInfo.Cls_TextBox(TextBoxID) Is Nothing Then
                        ' Reused if an earlier column with the same ID already created it since
                        ' the ReDim.
                        DKindInfo.Cls_TextBox(TextBoxID) = New NSDTextBox
                    End If

                    '特殊処理を書く (基本的にテーブルに項目情報とかかれるはずなので、ここでは直接書かない)
                    'テキストボックス初期設定
                    InitControl_OneTextBox(DKindInfo, TextBoxID,
                                           ColumnTextIndex, TableNo)

                    '読み込み専用欄なし
                    LastiInputTextBox = True
                    SetLastInputTextBox = False
                    ' Maps the furniture column enum to the control index on NsdC_Kagu1; the
                    ' office code column also gets lookup wiring.
                    Select Case ColumnTextIndex
                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_No
                            'マスターNo -----------------------------------------
                            'テキストボックス設定 No
                            '第一コントロール番号はフォームコンロル番号と同一
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_No
                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Name
                            '名前 Name -----------------------------------------
                            'テキストボックス設定 名前
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_Name
                            MENU_LENGTH = 4
                        ' The office code box is tied to the name box and to the lookup dialog
                        ' here, and the dialog is given this NSDTextBox as its CodeTextBox, which
                        ' Event_KaguEigyousyoListResult later writes the chosen code into.
                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoCode
                            '営業所コード ----------------------------------------
                            'テキストボックス設定　営業所コード
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_EigyousyoCode


                            '入力欄外を初期化
                            With DKindInfo.Cls_TextBox(TextBoxID)

                                '親コントロール連番行う場合の連番変更許可
                                .LostFocusDataChange = True

                                '引数は関連するほかのコントロールのため数合わせを行わなければならず
                                '後で追加は出来ない
                                Dim TempTextBox() As TextBox
                                ' The single element is the office name text box taken straight
                                ' from NsdC_Kagu1, not from the name column's NSDTextBox, so it
                                ' does not depend on the order in which the two columns are bound.
                                ReDim TempTextBox(0)

                                TempTextBox(0) = NsdC_Kagu1.Ctrl_Txt(NSDC_Kagu.SyneLinIndex.Txt_EigyousyoName)

                                .SetOtherTextBoxs = TempTextBox

                                'この制御クラスで補助するデータフォーム
                                .SetDialogForm = Cls_KaguEigyousyoList

                                '補助ボタン呼び出し
                                .SetButton = NsdC_Kagu1.Ctrl_Button(NSDC_Kagu.NSDButtonKind.KensakuList,
                                                                    NSDC_Kagu.SyneLinIndex.Txt_EigyousyoCode)

                                '外部データ参照
                                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                            End With

                            '補助子ダイアログ側に値渡し
                            Cls_KaguEigyousyoList.CodeTextBox = DKindInfo.Cls_TextBox(TextBoxID)

                        ' The name column's NSDTextBox becomes the dialog's NameTextBox; both this
                        ' Case and the code Case must have run before a selection arrives, or the
                        ' result handler has no box to write into.
                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoName
                            '営業所名------------------------------------------------
                            'テキストボックス設定　名前
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_EigyousyoName
                            MENU_LENGTH = 2

                            '補助子ダイアログ側に値渡し
                            Cls_KaguEigyousyoList.NameTextBox = DKindInfo.Cls_TextBox(TextBoxID)

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TorihikiKbn
                            '取引区分
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_TorihikiKbn

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_OrderName
                            '順名
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_OrderName

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TCode
                            'Tコード
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_TCode

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TName
                            'T名
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_TName
                            MENU_LENGTH = 3
                        ' Marks the detail remarks box as this tab's last-input box, stored in
                        ' slot 3 below.
                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_MeisaiBikou
                            '明細備考
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_MeisaiBikou

                            '最後に入力したテキストボックスとして設定
                            SetLastInputTextBox = True


                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Memo
                            '備考
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_Memo

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_UseKind
                            '使用区分
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_UseKind

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_LinkDataParentID
                            'データ紐付け親ID------------------------------------------------------
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_LinkDataParentID

                        Case NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_DataInputLastDay
                            'データ入力最終日------------------------------------------------------
                            MAXColumnTextIndex = NSDC_Kagu.SyneLinIndex.Txt_DataInputLastDay
                        ' As above, an unmatched text-box column ends the text-box loop here, so
                        ' any text-box column after it gets no form control.
                        Case Else
                            'ここで抜ける
                            Exit Do
                    End Select


                    'テキストボックス コントロールオブジェクト設定
                    DKindInfo.Cls_TextBox(TextBoxID).SetTextBox = NsdC_Kagu1.Ctrl_Txt(MAXColumnTextIndex)

                    'ラベルコントロールオブジェクト設定
                    DKindInfo.Cls_TextBox(TextBoxID).SetLabel = NsdC_Kagu1.Ctrl_Label(MAXColumnTextIndex)


                    ' Slot 3 is this tab's last-input slot, distinct from slot 2 used by the
                    ' department-store tab; the assignment follows SetTextBox so it stores the
                    ' bound form text box.
                    If SetLastInputTextBox = True Then
                        '最後に入力したテキストボックス変数に設定
                        Cls_LastInputTextBoxCheck(3) =
                            DKindInfo.Cls_TextBox(TextBoxID).SetTextBox
                    End If


                    'LabelCtrl送り用
                    If LabelCtrl IsNot Nothing Then

                        '第一引数に表示欄が帰ってくる
                        DKindInfo.Cls_TextBox(TextBoxID).AddLabelCtrl(LabelCtrl, False)

                    End If

                    'テキストボックス汎用情報クラス設定
                    InitControl_TextBox_SetStdInfo(DKindInfo.Cls_TextBox(TextBoxID))

                    'コントロール群から受け取った情報クラスで設定
                    BufferInfo.InitControl_OneTextBoxItem(TextBoxID, ColumnTextIndex,
                                                          LastiInputTextBox,
                                                          ActiveLogicUseOverride, MENU_LENGTH)

                    '補助ボタン設定
                    InitControl_Button_SetStdInfo(DKindInfo.Cls_TextBox(TextBoxID))

                    'インデックス　そのほかのことが終わったのでインクリメント
                    ColumnTextIndex += 1

                End If
            Loop


            'チェックボックス系設定関数 ------------------------------------
            If DkieIndex >= 1 Then

                ' Sized from the check-box count, giving slots 0 to DkieIndex - 1; with no
                ' check-box columns the block is skipped and Cls_CheckBox is left unchanged.
                ReDim DKindInfo.Cls_CheckBox(DkieIndex - 1)

                '項目設定数分　実行
                ColumnTextIndex = NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_No

                ' Visits every column up to CommonNum with no early exit; DkieIndex is overwritten
                ' with each check box's ID from FiI.
                Do Until (ColumnTextIndex > CommonNum)

                    '基本情報取得 -------------------------------------
                    'データタイプがチェックボックスかをチェック
                    If FiIn.Items(ColumnTextIndex).Int_ControlKind <>
                        NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        '違った場合はインデックスをインクリメントして、次へ
                        ColumnTextIndex += 1

                    Else

                        'ID設定
                        DkieIndex = FiI.Items(ColumnTextIndex)

                        ' Always a fresh NSDCheckBox, so a repeated ID keeps only the last
                        ' column's object.
                        DKindInfo.Cls_CheckBox(DkieIndex) = New NSDCheckBox

                        '特殊処理を書く (基本的にテーブルに項目情報とかかれるはずなので、ここでは直接書かない)
                        'チェックボックス初期設定
                        InitControl_OneCheckBox(DKindInfo, DkieIndex, ColumnTextIndex)

                        Select Case ColumnTextIndex
                        End Select

                        '読み込み専用設定　チェック
                        If String.IsNullOrEmpty(DKindInfo.Cls_CheckBox(DkieIndex).SetCheckBox.Text) Then

                            '枠取り付け
                            DKindInfo.Cls_CheckBox(DkieIndex).BorderWidth = 2.0F

                        End If

                        'LabelCtrl送り用
                        If LabelCtrl IsNot Nothing Then

                            DKindInfo.Cls_CheckBox(DkieIndex).AddLabelCtrl(LabelCtrl)

                        End If

                        If LabelCtrlReadOnly IsNot Nothing Then

                            DKindInfo.Cls_CheckBox(DkieIndex).AddLabelCtrl(LabelCtrlReadOnly)

                        End If

                        ' An empty-text check box has already been given a 2.0F border; a
                        ' non-empty CustomMsg is extended with the fixed suffix, after which
                        ' Enabled follows the column's read-only flag and the standard check-box
                        ' setup runs.
                        With DKindInfo.Cls_CheckBox(DkieIndex)

                            If NSDIsNullOrEmpty(.CustomMsg) = False Then

                                .CustomMsg &= "の場合はチェックを付けます。"

                            End If

                        End With

                        '読み込み専用設定　チェック
                        DKindInfo.Cls_CheckBox(DkieIndex).SetCheckBox.Enabled = Not FiIn.Items(ColumnTextIndex).Txt_ReadOnly

                        'チェックボックス設定
                        InitControl_CheckBox_SetStdInfo(DKindInfo.Cls_CheckBox(DkieIndex))

                        'インデックス　そのほかのことが終わったのでインクリメント
                        ColumnTextIndex += 1

                    End If
                Loop
            End If

            '各々のコントロールをコレクションに追加、連番挿入 -------------------
            'データ連番関連 --------------------

            Set_AddChangeGetTextBox(DKindInfo, ArrListGettext, FiI)


            '入力項目移動制御情報クラスのコレクションを作成していなければ作成 --------------------
            If DKindInfo.Cls_CtrlMoveInfo Is Nothing Then

                '作成
                DKindInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo

                ' Set only when the move info is created here; an existing move info and control
                ' list on this table's entry are kept.
                DKindInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True

            End If


            '入力項目メンテ制御情報クラスのコレクションを作成していなければ作成 --------------------
            If DKindInfo.Cls_CtrlList Is Nothing Then

                '作成
                DKindInfo.Cls_CtrlList = New ArrayList

            End If


            'メンテナンス情報クラス設定----------------------
            NsdM_KeisuName = New NSD_PG_MaintenanceCtrlSettingInfo
            ' As above, the loop ends only when InitControl_SetMaintenanceCtrlInfo moves
            ' Int_MIndex past CommonNum; this routine never changes it.
            NsdM_KeisuName.Cls_DKind = DKindInfo
            Dim Tab_Addition As Object = Nothing

            'データ連番分繰り返す--------------------------------------------------
            '項目設定数分　実行
            Do Until (NsdM_KeisuName.Int_MIndex > CommonNum)

                '基本情報取得--------------------------------
                Dim TempAddFiI As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                'テーブルタイプがテキストボックスかをチェック
                '項目管理マスター情報クラスから基本情報(コントロール種類)情報取得
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, NsdM_KeisuName.Int_MIndex, TempAddFiI)

                'コントロールスタイルを設定する初期化
                Dim AddTableCType As NSDControlMove.NSD_CM_Ctrl_Style =
                    NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                ' Same mapping as above: a check-box kind gives Style_CheckBox, and anything else
                ' keeps Style_TextBox.
                If TempAddFiI.Int_ControlKind =
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then

                    'テクストボックス追加
                    AddTableCType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                ElseIf TempAddFiI.Int_ControlKind =
                    NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then

                    'チェックボックス追加
                    AddTableCType = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End If

                'コントロール連番用に追加 -------------------
                Tab_Addition = Nothing

                ' Each pass sets the style, the skip group, Int_SIndex equal to Int_MIndex and a
                ' Nothing tab page before the entry is registered.
                With NsdM_KeisuName
                    'スタイルに追加
                    .Int_CStyle = AddTableCType
                    'グループ番号に追加
                    .Int_SkipGroupNo = TempAddFiI.Int_SkipGroupNo
                    .Int_SIndex = NsdM_KeisuName.Int_MIndex
                    Dim TempInt As Integer = .Int_MIndex
                    'タブページ情報追加
                    .Ctrl_TabPage = Tab_Addition
                End With

                ' Registers this column; SetSkipList after the loop then works from the full set
                ' of entries.
                InitControl_SetMaintenanceCtrlInfo(NsdM_KeisuName)
            Loop


            '項目群の情報を元に作られたコレクションをもとに、移動方法のスキップ情報を追加 -----
            DKindInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Errors end setup where they occur and are shown with the form's caption; earlier
            ' bindings, including the dialog's code and name boxes, remain.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Me.Text, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        Finally
            ' Disposed in every outcome because the helper is needed only during setup.
            If BufferInfo IsNot Nothing Then
                BufferInfo.Dispose()
                BufferInfo = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Handles a result from the sales office lookup dialog: the sender must be a
    ''' Dialog_KaguEigyousyoList whose CodeTextBox and NameTextBox were set by
    ''' Init_CustomerKaguInfoControl. The Integer argument is not read; the selection comes from the
    ''' dialog's SelectIndex.
    ''' </summary>
    Private Sub Event_KaguEigyousyoListResult(sender As Object, e As Integer)
        Try
            Dim WorkKaguList As Dialog_KaguEigyousyoList

            ' DirectCast throws if the sender is of another type; that exception, like any other
            ' here, is caught by the empty Catch, so nothing changes and no message is shown.
            WorkKaguList = DirectCast(sender, Dialog_KaguEigyousyoList)


            '選択情報を設定
            If WorkKaguList.SelectIndex <> -1 Then
                ' SelectIndex -1 means nothing was chosen and both boxes are left alone; otherwise
                ' the code and name come from the same index of the parallel Str_EigyousyoCodes
                ' and Str_EigyousyoNames arrays, e.g. SelectIndex 2 writes the third code and the
                ' third name.
                WorkKaguList.CodeTextBox.SetTextBox.Text =
                    WorkKaguList.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(WorkKaguList.SelectIndex)

                WorkKaguList.NameTextBox.SetTextBox.Text =
                    WorkKaguList.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(WorkKaguList.SelectIndex)
            End If

            '変更があった場合----------------------------------------------------------
            If WorkKaguList.DataChange = True Then
                ' The write button is enabled only when the dialog reports DataChange; a selection
                ' alone does not enable it.
                SetEnabled_WriteButton(True)
            End If

            WorkKaguList = Nothing

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
