' Declares the data holders for this form and the setup routines that use them. WriteMyInfoData
' saves the form's window state and bounds as XML through the nested myInfoData classes, retrying
' on failure. SetTabInitInfo keeps a CYRIBEX_PG_TagItemSize object in a TabControl's Tag, with
' arrays sized to its page count. Cmb_KeyDown moves focus or opens a dropdown from two combo
' boxes. SetControl(True) loads the cached drop-down button image and then builds the detail-line
' controls once, and SetControl(False) disposes them. Every routine here catches and discards its
' own exceptions, so callers never see a failure.
Imports System.Threading

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "構造体"
    ''' <summary>
    ''' myInfoDataクラス
    ''' </summary>
    Public Class myInfoData

        ''' <summary>
        ''' XmlSerializer writes these public fields as XML elements named after the fields, so
        ''' renaming one changes the saved file's format. Field b receives the form's WindowState
        ''' property in WriteMyInfoData.
        ''' </summary>
        Public Class WindowState
            Public b As Integer
            Public Top As Integer
            Public Left As Integer
            Public Height As Integer
            Public Width As Integer
        End Class

        ''' <summary>
        ''' Root object passed to XmlSerializer. State stays Nothing until WriteMyInfoData creates
        ''' it.
        ''' </summary>
        Public Class Info
            Public State As WindowState
        End Class
    End Class

    ''' <summary>
    ''' 伝票に対する設定情報保持構造体
    ''' </summary>
    Public Class CYRIBEX_PG_SettingInfo

        ''' <summary>選択された設定の配列位置</summary>
        Public Int_SelectNo As Integer = 0

        ''' <summary>選択された設定のデータ読込種別</summary>
        Public Int_DataFileStyle As CYRIBEX_DenpyoDataInfo.NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE
    End Class

    ''' <summary>
    ''' 伝票に含まれるコントロールを移動する場合の設定情報構造体
    ''' <para>対象の伝票情報により設定する</para>
    ''' </summary>
    Public Class CYRIBEX_PG_DenpyouCtrlSettingInfo

        ''' <summary>移動の基準となるコントロールの種別</summary>
        Public Int_CStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

        ''' <summary>処理対象の伝票種別情報クラス</summary>
        Public Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing

        ''' <summary>伝票を描画するタブページ</summary>
        Public Ctrl_TabPage As TabPage = Nothing

        ''' <summary>処理対象のコントロールが格納されている配列位置(添字)</summary>
        Public Int_MIndex As Integer = 0

        ''' <summary>移動の基準となるテキストボックスが格納されている配列位置(添字)</summary>
        Public Int_TxtBoxIndex As Integer = 0

        ''' <summary>移動の基準となるチェックボックスが格納されている配列位置(添字)</summary>
        Public Int_CheckBoxIndex As Integer = 0

        ''' <summary>移動の基準となるコンボボックスが格納されている配列位置(添字)</summary>
        Public Int_CmbBoxIndex As Integer = 0

        ''' <summary>移動の基準となる直前のコントロールからの移動数</summary>
        Public Int_BeforeMoveCount As Integer = 1

        ''' <summary>移動の基準となるコントロールがTabIndexの最後尾付近ではなくグループ指定がある場合のスキップ数</summary>
        ''' <remarks>TabIndexのグループがあるためTabIndexの最後尾より前の位置にある場合にセット</remarks>
        Public Int_BeforeMoveSkipCount As Integer = 0

        ''' <summary>移動後の処理対象の移動数(1回目)</summary>
        ''' <remarks>基本的に常に1が設定される</remarks>
        Public Int_AfterMoveCount1 As Integer = 1

        ''' <summary>移動後の処理対象の移動数(2回目)</summary>
        Public Int_AfterMoveCount2 As Integer = 1

        ''' <summary>処理対象のコントロールの移動でスキップ先のコントロールが処理する際の除外処理で指定されたTabIndexのグループ番号</summary>
        ''' <remarks>処理対象の上下矢印キーでの移動で移動後の移動対象としての除外処理をわかりやす行うためここにセット</remarks>
        Public Int_SkipGroupNo As Integer = -1

        ''' <summary>取得したコントロールの処理後のTabIndex</summary>
        Public Int_SIndex As Integer = 0

        ''' <summary>直前のコントロールから移動基準コントロールへ移動する際の移動情報クラス</summary>
        Public Cls_CM_MInfo As CYRIBEXControlMove.NSD_CM_MoveInfo = Nothing

    End Class

    ''' <summary>
    ''' タブページのサイズ情報保持構造体
    ''' </summary>
    Public Class CYRIBEX_PG_TagItemSize

        ''' <summary>デフォルト値(実データ)がセット済みかを示す値</summary>
        Public Bln_SetOk As Boolean = False

        ''' <summary>各タブのコントロールの座標及び開始座標とサイズ情報セット済みか値</summary>
        Public SetBound() As Boolean

        ''' <summary>各タブのコントロールの座標及び開始座標とサイズの情報格納領域</summary>
        Public Bounds() As Rectangle

        ''' <summary>ヘッダー部・明細部・空白部・合計部に対する外枠線の幅</summary>
        Public Int_TabWakuWidth As Integer = -1

        ''' <summary>合計部の空白より上部の外枠線の開始座標(常に0)</summary>
        Public Int_AfterSpaceX As Integer = -1

        ''' <summary>合計部の空白より上部の外枠線の幅</summary>
        Public Int_AfterSpaceWidth As Integer = -1

        ''' <summary>タブの高さの値</summary>
        Public Sng_Height As Single = -1.0F

    End Class

    ''' <summary>
    ''' 伝票にセットされる各テキストの情報及びテキストがセットされているコントロール
    ''' </summary>
    Public Class NSD_PG_Text_DenpyoInfo

        ''' <summary>テキストのコントロールスタイル</summary>
        Public Int_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing

        ''' <summary>テキストがセットされているコントロールの配列位置(添字)</summary>
        ''' <remarks>主に取消情報読込時使用</remarks>
        Public Int_ItemIndex As Integer = -1

        ''' <summary>テキスト文字列の配列位置(添字)</summary>
        Public Int_TextIndex As Integer = -1

        ''' <summary>テキスト文字列クラス(既存情報参照時)</summary>
        Public Cls_TextList As ArrayList = Nothing

        ''' <summary>コントロール格納クラス(セット時)</summary>
        Public Cls_CtrlList As ArrayList = Nothing

        ''' <summary>各コントロールの詳細情報クラス</summary>
        Public Cls_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing

        ''' <summary>伝票情報等更新用テーブルカラムの情報</summary>
        Public Cls_FieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

        ''' <summary>対象コントロールをタブ上のグリッドの何行目にセットされているかを示すグリッド行位置</summary>
        Public Int_GyouNo As Integer = 0

    End Class

#End Region

#Region "定数"
    Private Enum CYRIBEX_PG_DenpyouKind_Cmb_Style
        D_Nyukin = 0
    End Enum

    '現在の伝票内容
    ' 伝票種別ごとに先頭ポジションの座標が異なる
    ''' <summary>現在の伝票内容</summary>
    ''' <remarks>伝票種別ごとに先頭ポジションの座標が異なる</remarks>
    Private Enum CYRIBEX_PG_Denpyou_Location
        ''' <summary>X座標</summary>
        X = 8
        ''' <summary>Y座標</summary>
        Y = 134
    End Enum

    ''' <summary>プリンタへ印刷範囲</summary>
    Private Enum CYRIBEX_PG_PrinterPrintType
        ''' <summary>指定無し</summary>
        Type_Nothing
        ''' <summary>単位毎</summary>
        Type_OneUnit
        ''' <summary>単位全て</summary>
        Type_AllUnit
    End Enum
#End Region

#Region "変数定義"

#End Region

    ''' <summary>
    ''' 画面情報の出力
    ''' </summary>
    Private Sub WriteMyInfoData()
        'myInfoData
        Dim myInfoFileName As String
        ' retryCount counts failed write attempts, and retry decides whether the Do loop runs
        ' again.
        Dim retryCount As Integer
        Dim retry As Boolean

        ' This outer Try also covers GetMyClassInfoFileName, so no failure to save ever reaches
        ' the caller.
        Try
            '格納ファイル名
            myInfoFileName = GetMyClassInfoFileName(Name, "")

            '出力用データ作成
            Dim myInfo As New myInfoData.Info
            myInfo.State = New myInfoData.WindowState
            ' The WindowState enum is stored as its integer value (Normal 0, Minimized 1,
            ' Maximized 2).
            myInfo.State.b = WindowState 'WindowStateプロパティ
            myInfo.State.Top = Form_Top
            myInfo.State.Left = Form_Left
            myInfo.State.Height = Form_Height
            myInfo.State.Width = Form_Width

            '出力してみる
            retry = False
            retryCount = 0
            ' Each failed attempt increments retryCount and loops again only while the count is
            ' below IntPub_FileReadWriteRetryCount. For example, with a limit of 3, failures at
            ' counts 1 and 2 retry and the failure at 3 stops, giving three attempts. A limit of 0
            ' or 1 gives a single attempt.
            Do
                ' Reset on every pass so that a successful write ends the loop.
                retry = False
                Try
                    Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(myInfoData.Info))
                    Using fs As New System.IO.FileStream( _
                        myInfoFileName, System.IO.FileMode.Create)
                        xs.Serialize(fs, myInfo)
                        fs.Close()
                    End Using
                    xs = Nothing

                    '正常に出来たら終了
                Catch ex As Exception
                    retryCount = retryCount + 1
                    If retryCount < IntPub_FileReadWriteRetryCount Then
                        retry = True
                        ' Thread.Sleep waits IntPub_FileReadWriteRetryTime milliseconds before the
                        ' next attempt.
                        System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    End If
                Finally
                End Try
            Loop While retry

            myInfo.State = Nothing
            myInfo = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' タブページ開始時の各座標とサイズ情報を保持するための配列の指定によるリサイズ
    ''' </summary>
    ''' <param name="CtrlRef_Tab">リサイズするタブページが含まれるタブコントロール</param>
    Private Sub SetTabInitInfo(ByRef CtrlRef_Tab As TabControl)
        Dim myTagInfo As CYRIBEX_PG_TagItemSize
        ' A TabControl without a Tag gets a new CYRIBEX_PG_TagItemSize. If Tag already holds
        ' another type, CType throws and the exception is swallowed, so the arrays are left
        ' unchanged.
        Try
            If CtrlRef_Tab.Tag Is Nothing Then
                CtrlRef_Tab.Tag = New CYRIBEX_PG_TagItemSize
            End If
            myTagInfo = CType(CtrlRef_Tab.Tag, CYRIBEX_PG_TagItemSize)
            With myTagInfo
                ' ReDim Preserve creates the arrays when they are Nothing, or grows or shrinks
                ' them to match the page count while keeping the entries at surviving indexes. A
                ' control with no pages gets empty arrays, because the upper bound is -1.
                ' Bln_SetOk is not touched here.
                ReDim Preserve .Bounds(CtrlRef_Tab.TabPages.Count - 1)
                ReDim Preserve .SetBound(CtrlRef_Tab.TabPages.Count - 1)
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enterキー押下による次コントロールへのフォーカス移動処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Cmb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown, Cmb_DenpyouKind.KeyDown
        Try
            ' Select Case takes the first matching case, so if the configured help key is also
            ' Enter, the dropdown opens and no focus move happens.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    ' Opens the list of whichever of the two combo boxes raised the event.
                    CType(sender, ComboBox).DroppedDown = True
                Case Keys.Enter
                    If Equals(sender, Cmb_SearchKeyName) Then
                        Dim i As Integer

                        ' Focus goes to the first visible and enabled search text box in array
                        ' order. If none qualifies, focus stays on the combo box. If
                        ' Cls_SearchTextBox is Nothing, .Length throws and the exception is
                        ' swallowed.
                        For i = 0 To Cls_SearchTextBox.Length - 1
                            With Cls_SearchTextBox(i).SetTextBox
                                If .Visible AndAlso .Enabled Then
                                    .Focus()
                                    Exit For
                                End If
                            End With
                        Next
                    ElseIf Equals(sender, Cmb_DenpyouKind) Then
                        ' The focus move is skipped when Txt_JisyaDenpyouNo is hidden or disabled.
                        With Txt_JisyaDenpyouNo
                            If .Visible AndAlso .Enabled Then .Focus()
                        End With
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 明細部を表示する際の初期処理及び追加
    ''' </summary>
    ''' <param name="BlnVal_Set">表示 / 終了(アプリケーション)</param>
    Private Sub SetControl(ByVal BlnVal_Set As Boolean)

        Try
            ' False tears down the detail controls when the application closes, and True prepares
            ' them when the screen is shown.
            If BlnVal_Set = False Then
                '画面終了(アプリケーション)時

                '現在の伝票情報クラスの破棄
                If Cls_NowDenpyouKind Is Nothing = False Then
                    ' Dispose is called before the reference is cleared.
                    Cls_NowDenpyouKind.Dispose()
                    Cls_NowDenpyouKind = Nothing
                End If

                '明細部コントロールの破棄
                If Cls_InputMeisai Is Nothing = False Then
                    Dim i As Integer

                    ' Each non-null row is removed, disposed and cleared. The array is then set to
                    ' Nothing, so a later SetControl(True) builds a fresh set.
                    For i = 0 To Cls_InputMeisai.Length - 1
                        If Cls_InputMeisai(i) Is Nothing = False Then
                            Me.Controls.Remove(Cls_InputMeisai(i))
                            CType(Cls_InputMeisai(i), System.ComponentModel.Component).Dispose()
                            Cls_InputMeisai(i) = Nothing
                        End If
                    Next i
                    Cls_InputMeisai = Nothing
                End If

            ElseIf BlnVal_Set = True Then
                '画面表示時

                Call Init_SetDropDownComboButtonImage()

                '背景色の設定
                ReDim Cls_CtrlBackColor(1)
                ' Index 0 (Silver) and index 1 (RGB 225,225,225) are the two row colors that
                ' alternate through bc.
                Cls_CtrlBackColor(0) = Color.Silver
                Cls_CtrlBackColor(1) = Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))

                ' Rows are built only while the array is Nothing, so repeated True calls never add
                ' duplicate rows.
                If Cls_InputMeisai Is Nothing = True Then
                    Dim ct As Integer
                    Dim bc As Integer
                    Dim ctrllocate As Integer

                    ctrllocate = 0
                    bc = 0
                    ' One line control is created per index, from 0 to IntCls_MaxMeisaiCount - 1.
                    ' A count of 0 gives an empty array and the loop does not run.
                    ReDim Cls_InputMeisai(IntCls_MaxMeisaiCount - 1)

                    For ct = 0 To Cls_InputMeisai.Length - 1
                        ' 明細部の行入力コントロールを追加
                        Cls_InputMeisai(ct) = New GalvoDex.CYRIBEXInputLine

                        With Cls_InputMeisai(ct)
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            ' Row numbers shown to the user are 1-based, so index 0 displays as 1.
                            .GyoNo = ct + 1
                            .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        End With
                        'With Cls_InputMeisai(ct)


                        '１行毎での追加
                        Me.Controls.Add(Cls_InputMeisai(ct))

                        With Cls_InputMeisai(ct)
                            .Parent = P_Meisai  '明細行入力コントロールの親コントロールをパネルへ設定
                            .Left = 0           '明細行入力コントロールの左位置を設定
                            .Top = ctrllocate   '明細行入力コントロールの上位置を設定

                            ' The line is widened to the panel width minus one when it is
                            ' narrower. It is never shrunk.
                            If .Parent.Width - 1 > .Width Then
                                .Width = .Parent.Width - 1
                            End If

                            ' bc starts at 0, so row 1 is Silver, row 2 light gray, row 3 Silver
                            ' again, and so on.
                            .BackColor = Cls_CtrlBackColor(bc)  '背景色の設定(奇数、偶数行で色を替える)

                            ' Toggles bc between 0 and 1 after each row.
                            Select Case bc
                                Case 0
                                    bc = 1
                                Case 1
                                    bc = 0

                            End Select

                            ' Rows are stacked with a 1-pixel gap. With a height of 20, the tops
                            ' are 0, 21, 42 and so on.
                            ctrllocate = ctrllocate + (.Height + 1)
                        End With
                        'With Cls_InputMeisai(ct)

                    Next
                    'For ct = 0 To Cls_InputMeisai.Length - 1
                End If
                'If Cls_InputMeisai Is Nothing = True
            Else
                Exit Sub

            End If
            'If BlnVal_Set = False Then

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' DropDownComboButton用画像のセット
    ''' </summary>
    Private Sub Init_SetDropDownComboButtonImage()
        Dim myControlInfo As CYRIBEXClass.NSD_ControlInfo

        Try
            ' The image is created only while the cache is Nothing. If GetDropDownComboButtonImage
            ' throws, the cache stays Nothing and the next call tries again.
            If Cls_DropDownComboButtonImage Is Nothing Then
                myControlInfo = Nothing
                Try
                    myControlInfo = New CYRIBEXClass.NSD_ControlInfo
                    Cls_DropDownComboButtonImage = myControlInfo.GetDropDownComboButtonImage()

                Catch ex As Exception

                Finally
                    ' The helper object is released whether or not loading the image succeeded.
                    ' Only the returned image is kept.
                    myControlInfo = Nothing

                End Try
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
