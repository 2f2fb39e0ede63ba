' Binds the designer text boxes and check boxes of the customer type C and type E panels
' (NsdC_TypeC1, NsdC_TypeE1) to the per-item input settings of their system tables, in two
' routines that follow the same sequence. Each routine reads its table number from
' Cls_MainCtrlInfo and gets item and control counts from InitControl_GetMaxCount. It then fetches
' the input settings and the item-to-slot map from ClsPub_SystemTableWrite, all with data-style
' index 0. Next come three passes: one over text-box items, one over check-box items, and one that
' registers every item through InitControl_SetMaintenanceCtrlInfo, after which SetSkipList runs.
' Results go into the NSD_OneTableCtrlInfo held by Cls_MainCtrlInfo and into the shared
' Cls_LastInputTextBoxCheck array, and a temporary NSD_ControlToBuffer_Info is disposed when each
' routine ends.
Option Explicit On 

Imports NSD_DenpyoDataInfo
Imports NSDControlMove
Imports NSDClass
Imports NSDTextBox
Imports NSDSystemTableWrite
Imports NSDSystemTable

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    'フォームのコントロールを作成コントロールにより初期化する為の情報

    'システムテーブルを書込み用に使用する時に使用する情報

    'コンボボックスのドロップダウンボタンイメージを作成する時には常に同じものを表示する
    'ので１つのイメージファイルを使用する為にペイントイベントで使用している

    'テキストボックスフォーカス解除（LostFocus）時に数量チェックテストをする場合には
    '前回入力時にテストをしているので２重に処理しない為に前回入力情報を保持している項目


    ''' <summary>
    ''' 得意先タイプＣ情報画面上のコントロールにより初期化する
    ''' </summary>
    ''' <param name="IntVal_Index">テーブル作成コントロール初期化情報配列インデックス値</param>
    ''' <remarks></remarks>
    Private Sub Init_CustomerTypeCInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        'フォーム上のテキストボックス等に表示されている内容をバッファーに設定するクラス
        Dim Cls_ControlToBuffer As NSD_ControlToBuffer_Info = Nothing

        ' If any step below throws, the rest of the setup is skipped. The Catch block takes no
        ' action with the exception, and the Finally block still disposes the buffer helper, so
        ' the NSD_OneTableCtrlInfo can be left partly filled.
        Try
            Dim Cnt_DataStyle As Integer '伝票データ処理形態（登録・修正・他）に対応するコントロ
            '－ル初期化情報用の伝票データ処理形態定数をコレクションよりのインデックス値としている
            Dim Max_IndexN As Integer
            Dim Max_TextBox As Integer
            Dim Max_CheckBox As Integer
            ' Holds one ArrayList per table item index, sized by the ReDim below to Max_IndexN + 1
            ' entries. Lists are created on demand during the text-box pass and the array is then
            ' handed to Set_AddChangeGetTextBox. Indexes that pass never reaches stay Nothing.
            Dim Cnt_SkipGroupNo() As ArrayList
            Dim Cls_OneTableCtrlInfo As NSD_OneTableCtrlInfo 'テーブル格納オブジェクト
            Dim MaintenanceCtrlSettingInfo As NSD_PG_MaintenanceCtrlSettingInfo 'メンテナンス画面で入力を受け付ける項目にコントロールを関連づける為の情報
            Dim TableCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo 'テーブル格納項目とフィールドインデックス関連情報
            Dim SetTableInfo As NSDSystemTableWrite.NSDTableItemInputInfo 'テーブル格納項目のグループに応じた入力処理情報
            ' Holds the table number of the type C table, not a count. It is the key for the count
            ' lookup, the input settings, the slot map and the field names below.
            Dim Max_Item As NSDSystemTable.TableNo '得意先タイプＣ情報テーブル番号

            ' Walks the type C item indexes from Txt_No up to Max_IndexN inclusive. It advances by
            ' one on every loop turn, including turns that skip an item of another control kind.
            Dim EnumNo_CustomerTypeCTextIndex As NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex
            Dim Ctrl_No As Integer

            Dim LabelCtrlArray As Object
            Dim SelectQuery As Object
            Dim Obj_TabPage As Object
            Dim Bln_AddLCtrl As Boolean
            Dim Bln_AutoImeCtrl As Boolean
            Dim Bln_LastInputTextBoxCheck As Boolean

            Dim InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE
            Dim Int_PlaceWidth As Integer
            Dim Int_Imelength As Integer
            Dim EnumNo_CheckBox As Integer
            Dim TableCtrlNo As Integer
            Dim Ctrl_Style As NSD_CM_Ctrl_Style
            Dim GetTableFieldNameInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            ' The same index 0 goes to InitControl_GetMaxCount, to the input-settings lookup and
            ' to TableCtrlIndex, so the counts, control kinds and slot numbers all describe one
            ' data style. The counts then size the arrays. ReDim Cls_TextBox(Max_TextBox - 1)
            ' gives exactly Max_TextBox slots: 9 text boxes give slots 0 to 8, and 0 gives an
            ' empty array. ReDim without Preserve also drops any wrappers held from an earlier
            ' call.
            Cnt_DataStyle = 0

            '得意先タイプＣ情報テーブル番号取得
            Max_Item = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            'テーブルのデータを表示する為のコントロールが格納されている場所（CtrlArrayList）を
            '作成した時の情報より取得
            '①項目インデックス最大値
            Max_IndexN = 0
            '②テキストボックスの数
            Max_TextBox = 0
            '③チェックボックスの数
            Max_CheckBox = 0

            'テーブル番号よりフォームにてコントロール使用個数情報取得
            Call InitControl_GetMaxCount(Max_Item, _
                                         Cnt_DataStyle, _
                                         Max_IndexN, _
                                         Max_TextBox, _
                                         Max_CheckBox)

            'スキップグループ最大インデックス分作成
            ReDim Cnt_SkipGroupNo(Max_IndexN)

            '得意先タイプＣ情報テーブル全体の入力グループ情報取得
            SetTableInfo = ClsPub_SystemTableWrite(Max_Item, _
                                                   Cnt_DataStyle)

            'テーブル格納項目とフィールドインデックス関連情報取得
            TableCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(Max_Item, _
                                                                    Cnt_DataStyle)
            'テーブルを表示する為にコントロールを作成し格納する場所を限定する為の情報
            Cls_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '使用するテキストボックスの数だけ作成
            ReDim Cls_OneTableCtrlInfo.Cls_TextBox(Max_TextBox - 1)

            'フォーム上のコントロールに表示されている内容をバッファーに設定するクラスインスタンス化
            Cls_ControlToBuffer = New NSD_ControlToBuffer_Info

            'フォームのコントロールに表示されている内容バッファー設定情報初期化
            With Cls_ControlToBuffer
                ' InitControl_OneTextBoxItem reads these settings later, so they must be set
                ' before the text-box pass starts. CtrlInfo refers to Cls_OneTableCtrlInfo, whose
                ' Cls_TextBox slots are filled during that pass.
                .SetTableNo = Max_Item                              'テーブル番号
                .DataStyleNo = Cnt_DataStyle                        '伝票データ処理形態
                .CtrlInfo = Cls_OneTableCtrlInfo                    'フォームのコントロールの処理に使用する情報
                .SystemTableWrite = Cls_SystemTableWrite            'システムテーブルを書き込み用に使用する時に使用する情報
                .DataFile = ClsPub_DataFile                         'コントロールのタグにデータがある場合にその情報を処理する手段
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage 'コンボボックスのドロップダウンボタンイメージ
                .SpeciallyIndexInfo = Nothing                       'テーブル項目の内容（各種コード・伝票No等)を変更する時にその項目と関連する項目も変更する必要がある場合の情報
            End With


            'テーブル格納項目ごとにテキストボックスを設定する
            EnumNo_CustomerTypeCTextIndex = NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_No
            Ctrl_No = 0
            LabelCtrlArray = Nothing
            SelectQuery = Nothing
            ' Bln_AddLCtrl is set back to True on each loop turn as well, so every text-box item
            ' passes True to InitControl_OneTextBoxItem.
            Bln_AddLCtrl = True
            'コントロール作成数繰返し
            While EnumNo_CustomerTypeCTextIndex <= Max_IndexN
                '今回の項目の入力種類取得
                If SetTableInfo.Items(EnumNo_CustomerTypeCTextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    '次の項目へ
                    EnumNo_CustomerTypeCTextIndex += 1
                    'ここからLoop先頭
                    Continue While
                End If

                'テキストボックス初期化情報

                'フィールド幅指定入力の場合に設定する
                Int_PlaceWidth = 0
                '文字数指定入力定数で文字数を指定する場合に文字数の指定初期化
                Int_Imelength = 0
                '入力スタイル初期化
                InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                'オートＩＭＥコントロール対応項目名がある場合は初期化
                Bln_AutoImeCtrl = False
                'スキップグループ情報作成
                If Cnt_SkipGroupNo(EnumNo_CustomerTypeCTextIndex) Is Nothing Then
                    ' Only text-box items get a list here. A check-box item's entry in
                    ' Cnt_SkipGroupNo is still Nothing when Set_AddChangeGetTextBox receives the
                    ' array.
                    Cnt_SkipGroupNo(EnumNo_CustomerTypeCTextIndex) = New ArrayList
                End If

                'フォームのコントロールを初期化する為の情報より対応するテキストボックスの情報を特定
                TableCtrlNo = TableCtrlIndex.Items(EnumNo_CustomerTypeCTextIndex)
                ' TableCtrlIndex converts the table item index into a slot of Cls_TextBox, so the
                ' slot must be below Max_TextBox. A wrapper already in the slot is reused, and
                ' only an empty slot gets a new NSDTextBox. Because the ReDim above cleared the
                ' array, a slot is filled only once unless two items map to the same slot.
                If (Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo) Is Nothing) Then
                    Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo) = New NSDTextBox
                End If
                'テキストボックス初期化
                Call InitControl_OneTextBox(Cls_OneTableCtrlInfo, TableCtrlNo, _
                                            EnumNo_CustomerTypeCTextIndex, Max_Item)

                '前回の項目との関連によりフォーカス処理が定義されている場合に設定する
                Bln_AddLCtrl = True
                '最終入力チェック対象の項目か
                Bln_LastInputTextBoxCheck = False

                ' Maps the table item to the position of its text box and label in the panel's
                ' Ctrl_Txt and Ctrl_Label arrays. Ctrl_No, not TableCtrlNo, decides which form
                ' control gets bound. For example, Txt_TName binds to Ctrl_Txt(2) and
                ' Ctrl_Label(2) with Int_PlaceWidth 6.
                Select Case EnumNo_CustomerTypeCTextIndex


                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_No
                        'Ｎｏ

                        '０件目のコントロール
                        Ctrl_No = 0
                    ' Name and kana name are the only type C items with a nonzero Int_PlaceWidth.
                    ' Every other item keeps the 0 set at the top of the loop turn and passes 0 to
                    ' InitControl_OneTextBoxItem.
                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Name
                        '名前

                        '１件目のコントロール
                        Ctrl_No = 1

                        'フィールド幅指定入力の場合に設定する
                        Int_PlaceWidth = 6
                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_TName
                        'カナ名前

                        '２件目のコントロール
                        Ctrl_No = 2

                        'フィールド幅指定入力の場合に設定する
                        Int_PlaceWidth = 6
                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeA
                        '法人区分

                        Ctrl_No = 3

                    ' The classification item is the only type C text box stored for the
                    ' final-input check. It is kept in slot 6 of Cls_LastInputTextBoxCheck.
                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeB
                        '分類

                        Ctrl_No = 4
                        Bln_LastInputTextBoxCheck = True

                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Memo
                        'メモ

                        Ctrl_No = 5

                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_UseKind
                        '使用区分

                        Ctrl_No = 6

                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_LinkDataParentID
                        '連動データ主ＩＤ

                        '７件目のコントロール
                        Ctrl_No = 7

                    Case NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_DataInputLastDay
                        'データ入力最終日

                        '８件目のコントロール
                        Ctrl_No = 8

                    ' A text-box item not listed above leaves the whole While loop, not just this
                    ' turn. Any later text-box items then get no binding, no label and no setup,
                    ' so each new table item needs its own Case.
                    Case Else

                        Exit While

                End Select


                'フォームのコントロールを初期化する為の情報作成した伝票データ入力制御処理用情報を設定
                With Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo)
                    'フォームのコントロールを初期化する為の情報作成した伝票データ入力制御処理用情報を設定
                    .SetTextBox = NsdC_TypeC1.Ctrl_Txt(Ctrl_No)
                    ' After this, the wrapper holds the form's own text box and label, so the
                    ' three calls below work on bound controls. InitControl_OneTextBox ran before
                    ' this binding.
                    .SetLabel = NsdC_TypeC1.Ctrl_Label(Ctrl_No)
                End With
                '最終入力チェック対象のテキストボックスを保持
                If Bln_LastInputTextBoxCheck Then
                    ' Slot 6 is the type C entry. The type E routine writes slot 7, so the two
                    ' panels keep separate entries in the shared array.
                    Cls_LastInputTextBoxCheck(6) = Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo).SetTextBox
                End If

                'ラベルコントロールの設定がある場合
                If Not LabelCtrlArray Is Nothing Then
                    'ラベルコントロールの設定
                    Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo).AddLabelCtrl(LabelCtrlArray, False)
                End If

                '各テーブルコントロール設定
                Call InitControl_TextBox_SetStdInfo(Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo))

                '作成したコントロールに設定する情報で必要なもの全てをサブルーチンに渡しコントロール初期化する
                Call Cls_ControlToBuffer.InitControl_OneTextBoxItem(TableCtrlNo, _
                                                                    EnumNo_CustomerTypeCTextIndex, _
                                                                    Bln_AddLCtrl, _
                                                                    Bln_AutoImeCtrl, _
                                                                    Int_PlaceWidth)

                ' Runs last for each item, after the buffer helper has set the item up.
                Call InitControl_Button_SetStdInfo(Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo))

                '次の項目へ
                EnumNo_CustomerTypeCTextIndex += 1

                'ここからLoop先頭
            End While

            '得意先タイプＣ情報テーブルのチェックボックス表示情報作成

            If Max_CheckBox >= 1 Then
                '使用するチェックボックスの数だけチェックボックス作成
                ReDim Cls_OneTableCtrlInfo.Cls_CheckBox(Max_CheckBox - 1)
                ' The check-box pass restarts at the first item index and handles only check-box
                ' items, whose Cls_CheckBox slots also come from TableCtrlIndex. When Max_CheckBox
                ' is 0 this whole block is skipped and Cls_CheckBox keeps whatever it held before.
                EnumNo_CustomerTypeCTextIndex = NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_No
                '得意先タイプＣ情報テーブルのチェックボックスに関連した項目
                While EnumNo_CustomerTypeCTextIndex <= Max_IndexN
                    '今回の項目の入力種類取得
                    If SetTableInfo.Items(EnumNo_CustomerTypeCTextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        '次の項目へ
                        EnumNo_CustomerTypeCTextIndex += 1
                        'ここからLoop先頭
                        Continue While
                    End If
                    ' Unlike the text-box pass, this always puts a fresh NSDCheckBox in the slot.
                    ' If two items share a slot number, the later one replaces the earlier.
                    EnumNo_CheckBox = TableCtrlIndex.Items(EnumNo_CustomerTypeCTextIndex)
                    '処理対象のチェックボックスコントロール作成
                    Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox) = New NSDCheckBox
                    '１つのチェックボックスを初期化
                    Call InitControl_OneCheckBox(Cls_OneTableCtrlInfo, EnumNo_CheckBox, EnumNo_CustomerTypeCTextIndex)
                    'これより対応する項目番号により作成したコントロールの処理を設定

                    Select Case EnumNo_CustomerTypeCTextIndex

                        ' Every check-box item reaches this branch because the Select has no other
                        ' cases. A box whose caption Text is Nothing or empty gets BorderWidth 2,
                        ' so it still shows a frame.
                        Case Else
                            '表示されるチェックボックス

                            'チェックボックスにキャプションが表示されているかを調べる
                            If String.IsNullOrEmpty(Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).SetCheckBox.Text) Then
                                'キャプションが無い場合は枠線を表示する
                                Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).BorderWidth = 2
                            End If

                    End Select

                    'ラベルコントロールの設定がある場合
                    If Not LabelCtrlArray Is Nothing Then
                        'ラベルコントロールの設定
                        Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).AddLabelCtrl(LabelCtrlArray)
                    End If

                    '問合せコントロール等対象検索項目がある場合
                    If Not SelectQuery Is Nothing Then
                        '検索項目設定
                        Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).AddLabelCtrl(SelectQuery)
                    End If

                    '説明メッセージ設定
                    With Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox)
                        '説明がある場合はチェックの案内を付け加える
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            ' A non-empty message such as "X" becomes "Xの場合はチェックを付けます。", which
                            ' adds the instruction to check the box in that case. An empty or
                            ' missing message is left as it is.
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With


                    '使用している項目で読込専用の場合
                    Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).SetCheckBox.Enabled = Not SetTableInfo.Items(EnumNo_CustomerTypeCTextIndex).Txt_ReadOnly

                    '各テーブルコントロール設定
                    Call InitControl_CheckBox_SetStdInfo(Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox))
                    '次の項目へ
                    EnumNo_CustomerTypeCTextIndex += 1
                    'ここからLoop先頭
                End While

            End If

            'フォームのコントロールを初期化する為の情報
            Call Set_AddChangeGetTextBox(Cls_OneTableCtrlInfo, Cnt_SkipGroupNo, TableCtrlIndex)

            'コントロール移動情報が無い場合は作成
            If Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' A move-info object that already exists is kept as it is. MultilineMoveUpDown is
                ' forced to True only when this routine creates the object.
                Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo = New NSD_C_MoveInfo
                '複数行入力ができる項目で縦方向の移動を受け付ける
                Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            ' An existing Cls_CtrlList is also kept, so this routine does not clear entries added
            ' before it ran.
            If Cls_OneTableCtrlInfo.Cls_CtrlList Is Nothing Then
                Cls_OneTableCtrlInfo.Cls_CtrlList = New ArrayList
            End If

            'コントロール数分繰り返し処理
            MaintenanceCtrlSettingInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' One settings object is created and reused for every item, with only its fields
            ' changed on each turn. Cls_DKind ties each registration to this table's
            ' NSD_OneTableCtrlInfo.
            MaintenanceCtrlSettingInfo.Cls_DKind = Cls_OneTableCtrlInfo
            Obj_TabPage = Nothing

            ' Nothing in this routine changes Int_MIndex. The loop ends only if
            ' InitControl_SetMaintenanceCtrlInfo, or code it calls, moves Int_MIndex past
            ' Max_IndexN. Text-box and check-box items are both registered here.
            While MaintenanceCtrlSettingInfo.Int_MIndex <= Max_IndexN

                'システムテーブル書き込み時の情報より項目名取得
                GetTableFieldNameInfo = Nothing
                ' Returns the current item's control kind and skip group number. The variable is
                ' cleared first so no values from the previous item carry over.
                Call ClsPub_SystemTableWrite.GetTableFieldName(Max_Item, _
                                                               MaintenanceCtrlSettingInfo.Int_MIndex, _
                                                               GetTableFieldNameInfo)


                'コントロールの種類を調べる
                Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Any kind other than text box or check box falls back to Style_TextBox, the
                ' default set just above.
                Select Case GetTableFieldNameInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        'テキストボックスの場合
                        Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        'チェックボックスの場合
                        Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                'コントロールが作成されているTAB PAGE
                Obj_TabPage = Nothing

                With MaintenanceCtrlSettingInfo

                    .Int_CStyle = Ctrl_Style
                    .Int_SkipGroupNo = GetTableFieldNameInfo.Int_SkipGroupNo
                    ' Int_SIndex is set equal to the current Int_MIndex for every item.
                    .Int_SIndex = MaintenanceCtrlSettingInfo.Int_MIndex

                    ' This Select has no cases, so Obj_TabPage stays Nothing and Ctrl_TabPage is
                    ' set to Nothing for every item.
                    Select Case .Int_MIndex
                    End Select

                    'コントロールが作成されているTAB PAGE設定
                    .Ctrl_TabPage = Obj_TabPage

                End With

                'フォーム上のコントロールを初期化する為の情報のセット
                Call InitControl_SetMaintenanceCtrlInfo(MaintenanceCtrlSettingInfo)


            End While

            'スキップ情報設定
            Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()


        Catch ex As Exception

        Finally

            ' Disposal runs both after success and after a caught exception. The variable is then
            ' cleared so the disposed helper is not used again.
            If Not Cls_ControlToBuffer Is Nothing Then
                Cls_ControlToBuffer.Dispose()
                Cls_ControlToBuffer = Nothing
            End If

        End Try
    End Sub

    ''' <summary>
    ''' 得意先タイプＥ情報画面上のコントロールにより初期化する
    ''' </summary>
    ''' <param name="IntVal_Index">テーブル作成コントロール初期化情報配列インデックス値</param>
    ''' <remarks></remarks>
    Private Sub Init_CustomerTypeEInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        'フォーム上のテキストボックス等に表示されている内容をバッファーに設定するクラス
        Dim Cls_ControlToBuffer As NSD_ControlToBuffer_Info = Nothing

        ' As in the type C routine, an exception stops the remaining setup with no further
        ' handling. Only the disposal of the buffer helper in Finally still runs.
        Try
            Dim Cnt_DataStyle As Integer '伝票データ処理形態（登録・修正・他）に対応するコントロ
            '－ル初期化情報用の伝票データ処理形態定数をコレクションよりのインデックス値としている
            Dim Max_IndexN As Integer
            Dim Max_TextBox As Integer
            Dim Max_CheckBox As Integer
            ' One list per type E item index. Entries are created only for text-box items reached
            ' in the first pass and are then passed to Set_AddChangeGetTextBox.
            Dim Cnt_SkipGroupNo() As ArrayList
            Dim Cls_OneTableCtrlInfo As NSD_OneTableCtrlInfo 'テーブル格納オブジェクト
            Dim MaintenanceCtrlSettingInfo As NSD_PG_MaintenanceCtrlSettingInfo 'メンテナンス画面で入力を受け付ける項目にコントロールを関連づける為の情報
            Dim TableCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo 'テーブル格納項目とフィールドインデックス関連情報
            Dim SetTableInfo As NSDSystemTableWrite.NSDTableItemInputInfo 'テーブル格納項目のグループに応じた入力処理情報
            ' Holds the type E table number read from Cls_MainCtrlInfo. It is the key for every
            ' count, setting, slot and field-name lookup in this routine.
            Dim Max_Item As NSDSystemTable.TableNo '得意先タイプＥ情報テーブル番号

            ' Steps through the type E item indexes up to Max_IndexN inclusive in both the
            ' text-box and check-box passes.
            Dim EnumNo_CustomerTypeETextIndex As NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex
            Dim Ctrl_No As Integer

            Dim LabelCtrlArray As Object
            Dim SelectQuery As Object
            Dim Obj_TabPage As Object
            Dim Bln_AddLCtrl As Boolean
            Dim Bln_AutoImeCtrl As Boolean
            Dim Bln_LastInputTextBoxCheck As Boolean

            Dim InputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE
            Dim Int_PlaceWidth As Integer
            Dim Int_Imelength As Integer
            Dim EnumNo_CheckBox As Integer
            Dim TableCtrlNo As Integer
            Dim Ctrl_Style As NSD_CM_Ctrl_Style

            Dim GetTableFieldNameInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            ' Index 0 is shared by all three lookups, so they describe the same data style. The
            ' ReDims that follow size the arrays from the counts: if Max_TextBox is 15,
            ' Cls_TextBox gets slots 0 to 14, and Cnt_SkipGroupNo gets Max_IndexN + 1 entries.
            Cnt_DataStyle = 0

            '得意先タイプＥ情報テーブル番号取得
            Max_Item = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            'テーブルのデータを表示する為のコントロールが格納されている場所（CtrlArrayList）を
            '作成した時の情報より取得
            '①項目インデックス最大値
            Max_IndexN = 0
            '②テキストボックスの数
            Max_TextBox = 0
            '③チェックボックスの数
            Max_CheckBox = 0

            'テーブル番号よりフォームにてコントロール使用個数情報取得
            Call InitControl_GetMaxCount(Max_Item, _
                                         Cnt_DataStyle, _
                                         Max_IndexN, _
                                         Max_TextBox, _
                                         Max_CheckBox)

            'スキップグループ最大インデックス分作成
            ReDim Cnt_SkipGroupNo(Max_IndexN)

            '得意先タイプＥ情報テーブル全体の入力グループ情報取得
            SetTableInfo = ClsPub_SystemTableWrite(Max_Item, _
                                                   Cnt_DataStyle)

            'テーブル格納項目とフィールドインデックス関連情報取得
            TableCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(Max_Item, _
                                                                    Cnt_DataStyle)
            'テーブルを表示する為にコントロールを作成し格納する場所を限定する為の情報
            Cls_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '使用するテキストボックスの数だけ作成
            ReDim Cls_OneTableCtrlInfo.Cls_TextBox(Max_TextBox - 1)


            'フォーム上のコントロールに表示されている内容をバッファーに設定するクラスインスタンス化
            Cls_ControlToBuffer = New NSD_ControlToBuffer_Info

            'フォームのコントロールに表示されている内容バッファー設定情報初期化
            With Cls_ControlToBuffer
                ' Must be filled in before the text-box pass, because InitControl_OneTextBoxItem
                ' works from these values for each item.
                .SetTableNo = Max_Item                              'テーブル番号
                .DataStyleNo = Cnt_DataStyle                        '伝票データ処理形態
                .CtrlInfo = Cls_OneTableCtrlInfo                    'フォームのコントロールの処理に使用する情報
                .SystemTableWrite = Cls_SystemTableWrite            'システムテーブルを書き込み用に使用する時に使用する情報
                .DataFile = ClsPub_DataFile                         'コントロールのタグにデータがある場合にその情報を処理する手段
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage 'コンボボックスのドロップダウンボタンイメージ
                .SpeciallyIndexInfo = Nothing                       'テーブル項目の内容（各種コード・伝票No等)を変更する時にその項目と関連する項目も変更する必要がある場合の情報
            End With


            'テーブル格納項目ごとにテキストボックスを設定する
            EnumNo_CustomerTypeETextIndex = NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_No
            Ctrl_No = 0
            LabelCtrlArray = Nothing
            SelectQuery = Nothing
            Bln_AddLCtrl = True
            'コントロール作成数繰返し
            While EnumNo_CustomerTypeETextIndex <= Max_IndexN
                '今回の項目の入力種類取得
                If SetTableInfo.Items(EnumNo_CustomerTypeETextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    '次の項目へ
                    EnumNo_CustomerTypeETextIndex += 1
                    'ここからLoop先頭
                    Continue While
                End If

                'テキストボックス初期化情報

                'フィールド幅指定入力の場合に設定する
                Int_PlaceWidth = 0
                '文字数指定入力定数で文字数を指定する場合に文字数の指定初期化
                Int_Imelength = 0
                '入力スタイル初期化
                InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                'オートＩＭＥコントロール対応項目名がある場合は初期化
                Bln_AutoImeCtrl = False
                'スキップグループ情報作成
                If Cnt_SkipGroupNo(EnumNo_CustomerTypeETextIndex) Is Nothing Then
                    ' Only text-box items get a list, so check-box entries stay Nothing in the
                    ' array later given to Set_AddChangeGetTextBox.
                    Cnt_SkipGroupNo(EnumNo_CustomerTypeETextIndex) = New ArrayList
                End If

                'フォームのコントロールを初期化する為の情報より対応するテキストボックスの情報を特定
                TableCtrlNo = TableCtrlIndex.Items(EnumNo_CustomerTypeETextIndex)
                ' The slot comes from TableCtrlIndex and must be below Max_TextBox. An existing
                ' wrapper is reused, and an empty slot gets a new NSDTextBox.
                If (Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo) Is Nothing) Then
                    Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo) = New NSDTextBox
                End If
                'テキストボックス初期化
                Call InitControl_OneTextBox(Cls_OneTableCtrlInfo, _
                                            TableCtrlNo, _
                                            EnumNo_CustomerTypeETextIndex, _
                                            Max_Item)

                '前回の項目との関連によりフォーカス処理が定義されている場合に設定する
                Bln_AddLCtrl = True
                '最終入力チェック対象の項目か
                Bln_LastInputTextBoxCheck = False

                ' Maps each type E item to its position in NsdC_TypeE1's Ctrl_Txt and Ctrl_Label
                ' arrays, positions 0 to 14. For example, Txt_NouhinArea binds to position 2 with
                ' Int_PlaceWidth 4, and Txt_TName binds to position 4 with width 3.
                Select Case EnumNo_CustomerTypeETextIndex


                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_No
                        'Ｎｏ

                        '０件目のコントロール
                        Ctrl_No = 0
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Name
                        '名前

                        '１件目のコントロール
                        Ctrl_No = 1

                    ' Delivery area (width 4) and name (width 3) are the only type E items with a
                    ' nonzero Int_PlaceWidth. Every other item passes 0.
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinArea
                        '納品エリア

                        Ctrl_No = 2

                        'フィールド幅指定入力の場合に設定する
                        Int_PlaceWidth = 4
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TCode
                        'コード

                        '３件目のコントロール
                        Ctrl_No = 3
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TName
                        '名称

                        '４件目のコントロール
                        Ctrl_No = 4

                        'フィールド幅指定入力の場合に設定する
                        Int_PlaceWidth = 3
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Hatyuusya
                        '発注者

                        '５件目のコントロール
                        Ctrl_No = 5
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinKbn
                        '納品区分

                        '６件目のコントロール
                        Ctrl_No = 6

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenCode
                        '発注店コード

                        '７件目のコントロール
                        Ctrl_No = 7

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenName
                        '発注店名

                        '８件目のコントロール
                        Ctrl_No = 8

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckCode
                        '受領書検査コード

                        '９件目のコントロール
                        Ctrl_No = 9


                    ' The inspection-name item is the only type E text box stored for the
                    ' final-input check, in slot 7 of Cls_LastInputTextBoxCheck.
                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckName
                        '受領書検査名

                        '１０件目のコントロール
                        Ctrl_No = 10
                        Bln_LastInputTextBoxCheck = True

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Memo
                        'メモ

                        Ctrl_No = 11

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_UseKind
                        '使用区分

                        Ctrl_No = 12

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_LinkDataParentID
                        '連動データ主ＩＤ

                        '１３件目のコントロール
                        Ctrl_No = 13

                    Case NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_DataInputLastDay
                        'データ入力最終日

                        '１４件目のコントロール
                        Ctrl_No = 14

                    ' As in type C, an unlisted text-box item ends the whole pass, and later
                    ' text-box items stay unbound and uninitialised.
                    Case Else

                        Exit While

                End Select


                'フォームのコントロールを初期化する為の情報作成した伝票データ入力制御処理用情報を設定
                With Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo)
                    'フォームのコントロールを初期化する為の情報作成した伝票データ入力制御処理用情報を設定
                    .SetTextBox = NsdC_TypeE1.Ctrl_Txt(Ctrl_No)
                    ' Binding happens here, after InitControl_OneTextBox and before the
                    ' standard-info, buffer and button calls. Those calls receive the wrapper that
                    ' already holds these form controls.
                    .SetLabel = NsdC_TypeE1.Ctrl_Label(Ctrl_No)
                End With
                '最終入力チェック対象のテキストボックスを保持
                If Bln_LastInputTextBoxCheck Then
                    ' Slot 7 is distinct from the type C routine's slot 6, so neither routine
                    ' overwrites the other's stored box.
                    Cls_LastInputTextBoxCheck(7) = Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo).SetTextBox
                End If

                'ラベルコントロールの設定がある場合
                If Not LabelCtrlArray Is Nothing Then
                    'ラベルコントロールの設定
                    Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo).AddLabelCtrl(LabelCtrlArray, False)
                End If

                '各テーブルコントロール設定
                Call InitControl_TextBox_SetStdInfo(Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo))

                '作成したコントロールに設定する情報で必要なもの全てをサブルーチンに渡しコントロール初期化する
                Call Cls_ControlToBuffer.InitControl_OneTextBoxItem(TableCtrlNo, _
                                                                    EnumNo_CustomerTypeETextIndex, _
                                                                    Bln_AddLCtrl, _
                                                                    Bln_AutoImeCtrl, _
                                                                    Int_PlaceWidth)

                ' Runs last for each type E text box, after the buffer helper has set up the item.
                Call InitControl_Button_SetStdInfo(Cls_OneTableCtrlInfo.Cls_TextBox(TableCtrlNo))

                '次の項目へ
                EnumNo_CustomerTypeETextIndex += 1

                'ここからLoop先頭
            End While

            '得意先タイプＥ情報テーブルのチェックボックス表示情報作成

            If Max_CheckBox >= 1 Then
                '使用するチェックボックスの数だけチェックボックス作成
                ReDim Cls_OneTableCtrlInfo.Cls_CheckBox(Max_CheckBox - 1)
                ' Restarts from the first item index to pick out only check-box items. The pass is
                ' skipped entirely when Max_CheckBox is 0.
                EnumNo_CustomerTypeETextIndex = NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_No
                '得意先タイプＥ情報テーブルのチェックボックスに関連した項目
                While EnumNo_CustomerTypeETextIndex <= Max_IndexN
                    '今回の項目の入力種類取得
                    If SetTableInfo.Items(EnumNo_CustomerTypeETextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        '次の項目へ
                        EnumNo_CustomerTypeETextIndex += 1
                        'ここからLoop先頭
                        Continue While
                    End If
                    ' Each check-box slot always receives a new NSDCheckBox, unlike text-box
                    ' slots, which reuse an existing wrapper.
                    EnumNo_CheckBox = TableCtrlIndex.Items(EnumNo_CustomerTypeETextIndex)
                    '処理対象のチェックボックスコントロール作成
                    Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox) = New NSDCheckBox
                    '１つのチェックボックスを初期化
                    Call InitControl_OneCheckBox(Cls_OneTableCtrlInfo, EnumNo_CheckBox, EnumNo_CustomerTypeETextIndex)
                    'これより対応する項目番号により作成したコントロールの処理を設定

                    Select Case EnumNo_CustomerTypeETextIndex

                        ' The only branch, so every type E check box is handled here. A box with a
                        ' null or empty caption gets BorderWidth 2.
                        Case Else
                            '表示されるチェックボックス

                            'チェックボックスにキャプションが表示されているかを調べる
                            If String.IsNullOrEmpty(Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).SetCheckBox.Text) Then
                                'キャプションが無い場合は枠線を表示する
                                Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).BorderWidth = 2
                            End If

                    End Select

                    'ラベルコントロールの設定がある場合
                    If Not LabelCtrlArray Is Nothing Then
                        'ラベルコントロールの設定
                        Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).AddLabelCtrl(LabelCtrlArray)
                    End If

                    '問合せコントロール等対象検索項目がある場合
                    If Not SelectQuery Is Nothing Then
                        '検索項目設定
                        Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).AddLabelCtrl(SelectQuery)
                    End If

                    '説明メッセージ設定
                    With Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox)
                        '説明がある場合はチェックの案内を付け加える
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            ' Appends the check instruction only when a message exists, for
                            ' example "X" becomes "Xの場合はチェックを付けます。".
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With


                    '使用している項目で読込専用の場合
                    Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox).SetCheckBox.Enabled = Not SetTableInfo.Items(EnumNo_CustomerTypeETextIndex).Txt_ReadOnly

                    '各テーブルコントロール設定
                    Call InitControl_CheckBox_SetStdInfo(Cls_OneTableCtrlInfo.Cls_CheckBox(EnumNo_CheckBox))
                    '次の項目へ
                    EnumNo_CustomerTypeETextIndex += 1
                    'ここからLoop先頭
                End While

            End If

            'フォームのコントロールを初期化する為の情報
            Call Set_AddChangeGetTextBox(Cls_OneTableCtrlInfo, _
                                         Cnt_SkipGroupNo, _
                                         TableCtrlIndex)

            'コントロール移動情報が無い場合は作成
            If Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' Created only when missing. An existing move-info object keeps its own
                ' MultilineMoveUpDown value.
                Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo = New NSD_C_MoveInfo
                '複数行入力ができる項目で縦方向の移動を受け付ける
                Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            ' An existing list is kept, so earlier entries survive this call.
            If Cls_OneTableCtrlInfo.Cls_CtrlList Is Nothing Then
                Cls_OneTableCtrlInfo.Cls_CtrlList = New ArrayList
            End If

            'コントロール数分繰り返し処理
            MaintenanceCtrlSettingInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' A single settings object is reused for all items and linked to this table's
            ' NSD_OneTableCtrlInfo through Cls_DKind.
            MaintenanceCtrlSettingInfo.Cls_DKind = Cls_OneTableCtrlInfo
            Obj_TabPage = Nothing

            ' No code in this routine advances Int_MIndex. The loop stops only once
            ' InitControl_SetMaintenanceCtrlInfo, or code it calls, moves it past Max_IndexN.
            While MaintenanceCtrlSettingInfo.Int_MIndex <= Max_IndexN

                'システムテーブル書き込み時の情報より項目名取得
                GetTableFieldNameInfo = Nothing
                ' Cleared beforehand so each item's control kind and skip group come only from
                ' this call.
                Call ClsPub_SystemTableWrite.GetTableFieldName(Max_Item, _
                                                               MaintenanceCtrlSettingInfo.Int_MIndex, _
                                                               GetTableFieldNameInfo)


                'コントロールの種類を調べる
                Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Kinds other than text box and check box keep the default Style_TextBox.
                Select Case GetTableFieldNameInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        'テキストボックスの場合
                        Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        'チェックボックスの場合
                        Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                'コントロールが作成されているTAB PAGE
                Obj_TabPage = Nothing

                With MaintenanceCtrlSettingInfo

                    .Int_CStyle = Ctrl_Style
                    .Int_SkipGroupNo = GetTableFieldNameInfo.Int_SkipGroupNo
                    .Int_SIndex = MaintenanceCtrlSettingInfo.Int_MIndex

                    ' Has no cases, so every type E item is registered with Ctrl_TabPage set to
                    ' Nothing.
                    Select Case .Int_MIndex
                    End Select

                    'コントロールが作成されているTAB PAGE設定
                    .Ctrl_TabPage = Obj_TabPage

                End With

                'フォーム上のコントロールを初期化する為の情報のセット
                Call InitControl_SetMaintenanceCtrlInfo(MaintenanceCtrlSettingInfo)


            End While

            'スキップ情報設定
            Cls_OneTableCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()


        Catch ex As Exception

        Finally

            ' Runs whether or not an exception was caught, and clears the reference after
            ' disposal.
            If Not Cls_ControlToBuffer Is Nothing Then
                Cls_ControlToBuffer.Dispose()
                Cls_ControlToBuffer = Nothing
            End If

        End Try
    End Sub

End Class
