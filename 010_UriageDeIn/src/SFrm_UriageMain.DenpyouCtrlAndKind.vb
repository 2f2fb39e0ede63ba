' Manages the slip-entry form's display state: which slip kind's input group box is shown, how
' that kind's controls are reset or pre-filled, and whether the current billing date may be
' edited. GetStartEndNo works out which text box and check box indexes belong to the whole slip or
' to one detail row, and ClearAllDenpyouCtrl and SetFixData walk exactly that range. The three
' SetEditStyle overloads chain from a Date to a formatted string to a billing-check result, and
' the last one sets BlnCls_EditLock, the write button and the warning label. Choosing a kind in
' Cmb_DenpyouKind shows its group box and hides the rest, and it switches the common text boxes on
' for that kind and off for the others. It then points Cls_InpuCommon at that kind and runs the
' new-slip routine with its message suppressed. Nearly every method catches and discards its own
' exceptions, so a failure stops that method quietly and leaves the form in whatever state it had
' reached.
Option Strict On
Option Explicit On

Imports CYRIBEX_PG.Chk.Dtl
Imports CYRIBEX_PG.Fnc.IsDate
Imports CYRIBEX_PG.Fnc.Dtl
Imports CYRIBEX_PG.Fnc.Obj
Imports CYRIBEX_PG.Fnc.Str
Imports CYRIBEX_PG.Fnc.Dte
Imports CYRIBEX_PG.CnvData

Imports CYRIBEX_PG.DB.DBCrrUriage

Imports System.Drawing
Imports System.Windows.Forms

Imports SyneLin
Imports GalteDor
Imports VelveNex

Imports System.Data.Common
Imports System.Runtime.InteropServices


Partial Public Class SFrm_UriageMain

#Region "フィールド"
#Region "画面項目 Object"
    Inherits System.Windows.Forms.Form
#End Region

#Region "フォーム全体で使用するObject"

    '***********************************************************************
    '   制御情報取得用(ステータス、選択中の伝票種類に関する物等)
    '
#Region "制御情報取得用(ステータス、選択中の伝票種類に関する物等)"

    '現在表示されている伝票種類
    '現在選択されている一つの伝票の操作コントロール情報
    '(※伝票の入力フォーム部分もこの伝票が保持している物を、全面出力します。)
    '伝票入力処理における共通情報(※このクラスのインスタンスは、全ての処理で引き渡す必要があります。)
    '伝票割当グループボックス群(※伝票が増えれば、グループボックスも気が遠くなる程の個数になる！！)

#End Region

#Region "現在読み込んでいるデータのID及び属する伝票の情報"

    '伝票のID(※伝票が読み込まれている場合のみ正常な値)
    '伝票の明細のID(※伝票が読み込まれている場合のみ正常な値)
    '伝票のヘッダー部分のデータの更新日時(※同一伝票のデータが複数で入力された場合に、
    '先に処理されたデータと後から処理されたデータを比較し、更新処理を行うかを判定するため)
    '伝票の明細部分のデータの更新日時(※同一伝票のデータが複数で入力された場合に、
    '先に処理されたデータと後から処理されたデータを比較し、更新処理を行うかを判定するため)

#End Region

#Region "カーソル設定用"

    '入力があった場合にカーソルとしてフォーカスを設定するテキストのIndex(コントロール情報参照用)

#End Region

#Region "請求処理用"

    '請求確認用クラス

#End Region

#Region "編集処理用"

    '現在編集されている場所がロック状態かを示す物

#End Region

#End Region

#End Region

#Region "関数"

#Region "全ての処理で使用する共通関数"

    ''' <summary>
    ''' 保持している読み込みデータのデータID情報を初期化します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Clear_ReadIDInfo()
        ' Setting the header ID back to 0 is what SetLbl_EditKind reads as a new slip, which turns
        ' the label red and unlocks the number box. The detail ID and both change-count fields are
        ' set to Nothing rather than emptied, so any code that reads them afterwards has to test
        ' for Nothing before indexing.
        Try
            'Indexの初期化
            IntCls64_ReadDataID = 0

            '配列の初期化
            IntCls64_ReadMeisaiDataID = Nothing
            IntCls32_HeaderChangeCount = Nothing
            IntCls32_MeisaiChangeCount = Nothing

        Catch ex As Exception

        End Try

    End Sub

#Region "編集可能かどうかのチェック"

    ''' <summary>
    ''' 請求業務処理用クラスを利用し、指定の日付が、現在編集可能かどうかを取得します。
    ''' </summary>
    ''' <param name="IntVal_CustomerID"></param>
    ''' <param name="DateVal_CheckDay"></param>
    ''' <remarks></remarks>
    Private Sub SetEditStyle(ByVal IntVal_CustomerID As Long, ByVal DateVal_CheckDay As Date)
        Dim ClsLocal_Date As CYRIBEXDate = Nothing

        ' The date is formatted with slashes as a four-digit year, then two-digit month and day,
        ' and passed on unchanged to the String overload. If the formatting throws, nothing is
        ' called, and the lock flag, button and message keep their current state.
        Try
            ClsLocal_Date = New CYRIBEXDate
            Dim StrLocal_CheckDay As String = ClsLocal_Date.DateFormat(DateVal_CheckDay, "yyyy/MM/dd")
            SetEditStyle(IntVal_CustomerID, StrLocal_CheckDay)

        Catch ex As Exception
        Finally
            ' Only the local reference is dropped here. No other cleanup is done on the date
            ' helper.
            If Not ClsLocal_Date Is Nothing Then
                ClsLocal_Date = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 請求業務処理用クラスを利用し、指定の日付が、現在編集可能かどうかを取得します。
    ''' </summary>
    ''' <param name="IntVal_CustomerID"></param>
    ''' <param name="StrVal_CheckDay"></param>
    ''' <remarks></remarks>
    Private Sub SetEditStyle(ByVal IntVal_CustomerID As Long, ByVal StrVal_CheckDay As String)

        Try
            '請求参照用での確認が定型ではないため、それ以下の日付の場合を確認するために利用する。

            Dim EnmLocal_Style As CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE = CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
            ' Cls_Saiken must be set before this is called. If the check throws, the style step is
            ' skipped, the lock flag is set and the write button is disabled; the message keeps its previous state.
            EnmLocal_Style = Cls_Saiken.CheckEditData(IntVal_CustomerID, StrVal_CheckDay)
            ' This line is reached only when CheckEditData returns normally. In that path the enum
            ' overload alone decides the lock flag, the write button and the message.
            SetEditStyle(EnmLocal_Style)

        Catch ex As Exception
            BlnCls_EditLock = True
            SetEnabled_WriteButton(False)
        End Try
    End Sub

    ''' <summary>
    ''' 取得できた情報に応じて、ユーザーに表示するメッセージ、操作、色の設定を行います。
    ''' </summary>
    ''' <param name="IntVal_Style"></param>
    ''' <remarks></remarks>
    Private Sub SetEditStyle(ByVal IntVal_Style As CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE)

        Try
            ' The message label starts hidden with no text. EDIT_OK therefore clears and hides any
            ' earlier warning. A style value matched by none of the cases also hides the label,
            ' but it leaves BlnCls_EditLock as it was.
            Dim BlnLocal_Visible As Boolean = False
            Dim StrLocal_Msg As String = Nothing
            '編集可能かどうかで分岐
            Select Case IntVal_Style
                Case CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
                    ' Only the lock flag is cleared here. SetEnabled_WriteButton is not called
                    ' with True in this method, so the write button keeps whatever enabled state
                    ' it already had.
                    BlnCls_EditLock = False

                ' Editing stays allowed, but the label warns that the date is currently being
                ' billed and that the invoice must be reissued after registering.
                Case CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_REPRINT
                    BlnCls_EditLock = False
                    BlnLocal_Visible = True
                    StrLocal_Msg = "入力中の請求日は現在請求中です。" + vbCrLf + _
                                    "登録を行った場合は、請求書を再発行してください。"

                ' This is the one case that both sets the lock and disables the write button. The
                ' message says the billing close has been run two or more times for this date, so
                ' registration is refused.
                Case CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_LOCK
                    BlnCls_EditLock = True
                    BlnLocal_Visible = True

                    SetEnabled_WriteButton(False)
                    StrLocal_Msg = "入力中の請求日では請求〆が2回以上行われています。" + vbCrLf + _
                                    "登録はできません。"

            End Select

            'Msgの設定
            With Me.Lbl_SaikenMsg
                .Text = StrLocal_Msg
                ' Enabled follows Visible so that a hidden label is also inactive. Refreshing the
                ' parent container repaints the change at once instead of waiting for the next
                ' paint cycle.
                .Enabled = BlnLocal_Visible
                .Visible = BlnLocal_Visible
                .Parent.Refresh()
            End With

        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#Region "共通処理用関数"

#Region "入力画面上の操作ボタン"

    ''' <summary>
    ''' Formを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_End_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_End.GotFocus

        ' Focus on the end button shows its purpose in the first status label and blanks the
        ' second, so a hint left by the previous control does not linger.
        Try
            'ToolStripにメッセージを表示する
            ToolStripStatusLabel1.Text = "アプリケーションを終了します。"

            '2段目のMessage消去
            ToolStripStatusLabel2.Text = Nothing

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Formを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_End_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_End.Click
        Try

            ' Close raises the form's normal closing events, so any closing handlers on this form
            ' run before it goes away.
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>'
    ''' 指定の伝票操作情報に存在する操作コントロールクラスをすべて初期化する。
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <remarks></remarks>
    Private Sub ClearAllDenpyouCtrl(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                    Optional ByVal IntVal_ClearGyouNo As Integer = -1)
        Dim IntLocal_StartNo As Integer
        Dim IntLocal_EndNo As Integer
        Dim IntLocal_I As Integer
        Dim IntLocal_J As Integer
        Dim Cls_Genpin As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo

        ' With the default row number of -1, every text box and check box of the slip kind is
        ' reset. With a row number, only that detail row's index range from GetStartEndNo is reset
        ' and the header is left alone. Nothing happens when the kind info is Nothing.
        Try
            If ClsRef_DKind Is Nothing = False Then

                IntLocal_EndNo = 0
                IntLocal_StartNo = 0

                With ClsRef_DKind
                    'Textの初期化
                    If .Cls_TextBox Is Nothing = False Then
                        'クリア対象が指定行なら範囲を指定
                        Call GetStartEndNo(CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, ClsRef_DKind, _
                                           IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                        ' The range is inclusive at both ends. Entries that are Nothing are
                        ' skipped one by one.
                        For IntLocal_I = IntLocal_StartNo To IntLocal_EndNo
                            If .Cls_TextBox(IntLocal_I) Is Nothing = False Then

                                'コンボボックスリアル値の初期化
                                If .Cls_TextBox(IntLocal_I).SetComboBox Is Nothing = False Then
                                    ' Each linked combo box goes back to its first item. On a
                                    ' combo with no items this assignment throws, and the outer
                                    ' Catch then ends the whole clear at this control.
                                    .Cls_TextBox(IntLocal_I).SetComboBox.SelectedIndex = 0
                                End If

                                'Textの初期値設定
                                If .Cls_TextBox(IntLocal_I).SetTextBox Is Nothing = False Then

                                    '元伝票情報のクリア
                                    'リンク情報を初期化
                                    Call InitCtrol_TextBoxValue(.Cls_TextBox(IntLocal_I))
                                    'CHECK初期値にはめ込み
                                    If .Cls_TextBox(IntLocal_I).SetLinkInfoObject Is Nothing = False Then
                                        ' Only link info of the NSD_PG_Text_LinkInfo type has its
                                        ' labels reset. Each non-Nothing label in its list is set
                                        ' back to the text 未選択.
                                        If TypeOf .Cls_TextBox(IntLocal_I).SetLinkInfoObject Is CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo Then
                                            Cls_Genpin = CType(.Cls_TextBox(IntLocal_I).SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo)
                                            'ラベルの表示初期化
                                            If Cls_Genpin.Cls_LinkLabelList Is Nothing = False Then
                                                For IntLocal_J = 0 To Cls_Genpin.Cls_LinkLabelList.Count - 1
                                                    If Cls_Genpin.Cls_LinkLabelList(IntLocal_J) Is Nothing = False Then
                                                        With CType(Cls_Genpin.Cls_LinkLabelList(IntLocal_J), CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO)
                                                            .Label.Text = "未選択"
                                                        End With
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If

                                End If

                                'GeneralStyleNoの編集
                                If .Cls_TextBox(IntLocal_I).GeneralStyleNo Is Nothing = False Then
                                    'Int64_DataRecodeの変更
                                    With CType(.Cls_TextBox(IntLocal_I).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo)
                                        ' The record number kept in the text box's general-style
                                        ' info is reset to 0 together with its text.
                                        .Int64_DataRecodeNo = 0
                                    End With
                                End If

                            End If
                        Next

                    End If

                    'CheckBoxの初期値
                    If .Cls_CheckBox Is Nothing = False Then
                        'クリア対象が指定行なら範囲を指定
                        Call GetStartEndNo(CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox, ClsRef_DKind, _
                                           IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                        ' Every check box in the range is unchecked. The entries are used without
                        ' a Nothing test, so the array must be fully populated over the range.
                        For IntLocal_I = IntLocal_StartNo To IntLocal_EndNo
                            .Cls_CheckBox(IntLocal_I).SetCheckBox.Checked = False
                        Next
                    End If

                End With
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 現在表示されている伝票操作情報に対して、固定情報がある場合に値を設定します。
    ''' </summary>
    ''' <param name="ClsVal_DKind"></param>
    ''' <remarks></remarks>
    Private Sub SetFixData(ByVal ClsVal_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                           Optional ByVal IntVal_ClearGyouNo As Integer = -1, _
                           Optional ByVal BlnVal_SetDayOnly As Boolean = False, _
                           Optional ByVal BlnVal_SetCommon As Boolean = True)
        '設定用フレームワーク
        Dim IntLocal_MaxCount As Integer
        ' GetStartEndNo fills IntLocal_MaxCount with the start index and IntLocal_TextCount with
        ' the end index. Both are reused for the text box pass and then for the check box pass.
        Dim IntLocal_TextCount As Integer
        '値設定判定
        Dim BlnLocal_SetData As Boolean
        Dim BlnLocal_SetText As Boolean
        Dim IntLocal_Text As Integer
        '標準値格納用
        Dim StrLocal_FixData As String
        '共通項目かを判定(BlnVal_SetCommonがTrueの場合は、当該処理は行われない)
        Dim BlnLocal_SetCommonData As Boolean
        Dim IntLocal_CommonCount As Integer
        Dim ClsLocal_Common As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo

        Try
            ' Text boxes in the range receive their item's fixed value, then date boxes receive
            ' today's date when there is no fixed value, and finally check boxes receive their
            ' fixed value as a Boolean. BlnVal_SetDayOnly suppresses the fixed-value writes but
            ' still lets the date step run.
            With ClsVal_DKind
                '指定行のTextの値の初期化
                IntLocal_MaxCount = 0
                IntLocal_TextCount = 0
                If .Cls_TextBox Is Nothing = False Then
                    'クリア対象が指定行なら範囲を指定
                    Call GetStartEndNo(CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, ClsVal_DKind, _
                                       IntVal_ClearGyouNo, IntLocal_MaxCount, IntLocal_TextCount)
                    '前準備
                    For IntLocal_Text = IntLocal_MaxCount To IntLocal_TextCount
                        ' Both flags are reset for every control, so a fixed value or date
                        ' decision never carries over from the previous index.
                        BlnLocal_SetData = False
                        StrLocal_FixData = Nothing
                        If .Cls_TextBox(IntLocal_Text) Is Nothing = False Then
                            If .Cls_TextBox(IntLocal_Text).SetObject Is Nothing = False Then
                                With CType(.Cls_TextBox(IntLocal_Text).SetObject, SFrm_UriageMain.NSD_PG_Text_DenpyoInfo)
                                    If .Int_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox Then
                                        If Not .Cls_Item Is Nothing Then
                                            '標準値設定をされていた場合は、上書き
                                            If BlnVal_SetDayOnly = False Then

                                                'Custom時初期値セット(BlnVal_SetCommonがTrueの場合は、当該処理は行わない)
                                                BlnLocal_SetCommonData = True

                                                ' Common fields are excluded only when
                                                ' BlnVal_SetCommon is False. The common list is
                                                ' scanned linearly for this text index. For example,
                                                ' if the list holds text index 3, box 3 keeps its
                                                ' current value while the other boxes get their
                                                ' fixed value.
                                                If BlnVal_SetCommon = False AndAlso _
                                                   (ClsVal_DKind.Cls_Common_TextBoxIndexs Is Nothing = False AndAlso _
                                                    ClsVal_DKind.Cls_Common_TextBoxIndexs.Count > 0) Then

                                                    For IntLocal_CommonCount = 0 To ClsVal_DKind.Cls_Common_TextBoxIndexs.Count - 1
                                                        ClsLocal_Common = CType(ClsVal_DKind.Cls_Common_TextBoxIndexs.Item(IntLocal_CommonCount), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo)
                                                        If ClsLocal_Common.Int_TextIndex = IntLocal_Text Then
                                                            BlnLocal_SetCommonData = False
                                                            Exit For
                                                        End If
                                                    Next

                                                End If

                                                If BlnLocal_SetCommonData = True Then

                                                    ' The fixed value is written even when it is empty
                                                    ' or Nothing, so a text box whose item has no fixed
                                                    ' value is blanked here.
                                                    ClsVal_DKind.Cls_TextBox(IntLocal_Text).SetTextBox.Text = .Cls_Item.Str_FixValue

                                                End If

                                            End If

                                            'レコード上に存在する場合
                                            If String.IsNullOrEmpty(.Cls_Item.Str_FixValue) = False Then
                                                StrLocal_FixData = CType(.Cls_Item.Str_FixValue.Clone, String)
                                            End If
                                            ' SetData becomes True whenever the control has an
                                            ' item, including in the day-only path. This is what
                                            ' allows the date step below to fill an empty date
                                            ' box.
                                            BlnLocal_SetData = True

                                            'レコードが読み込まれていない場合
                                        Else
                                            ' When the text box has no item, only the
                                            ' D_NyukinDenpyou kind is still allowed to receive
                                            ' today's date below. Every other kind leaves the box
                                            ' untouched.
                                            Select Case ClsVal_DKind.Int_Kind
                                                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                                                    BlnLocal_SetData = True
                                            End Select
                                        End If
                                    End If

                                End With
                            End If

                            ' These flags and indexes belong to the slip kind, not to the item.
                            ' For the second date setting, only element 1 of
                            ' IntCls_SetDay2_TextBoxIndex is compared against the current index.
                            BlnLocal_SetText = False
                            '指定のアイテムが日付で存在する場合、値を設定する
                            If .Bln_DayPcDateTime = True AndAlso .IntCls_SetDay_TextBoxIndex = IntLocal_Text Then
                                BlnLocal_SetText = True

                            ElseIf .Bln_Day2PcDateTime = True AndAlso .IntCls_SetDay2_TextBoxIndex(1) = IntLocal_Text Then
                                BlnLocal_SetText = True
                            End If

                            If BlnLocal_SetText = True Then
                                '標準値が無い場合
                                'カレントの日付を取得し、Textに挿入する
                                If BlnLocal_SetData = True AndAlso String.IsNullOrEmpty(StrLocal_FixData) = True Then
                                    Dim ClsLocal_Date As CYRIBEXDate = Nothing

                                    Try
                                        'Textの初期化
                                        ClsLocal_Date = New CYRIBEXDate
                                        ClsVal_DKind.Cls_TextBox(IntLocal_Text).SetTextBox.Text = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", Now)

                                    Catch ex As Exception
                                    Finally
                                        ClsLocal_Date = Nothing
                                    End Try
                                End If
                            End If
                        End If

                    Next
                End If

                'CheckBoxの初期値
                If .Cls_CheckBox Is Nothing = False Then
                    'クリア対象が指定行なら範囲を指定
                    Call GetStartEndNo(CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox, ClsVal_DKind, _
                                       IntVal_ClearGyouNo, IntLocal_MaxCount, IntLocal_TextCount)

                    ' The CBoolean method of this helper turns each check box's fixed-value string
                    ' into its checked state.
                    Dim ClsLocal_Calc As New CYRIBEXClass.NSD_CalcInfo

                    For IntLocal_Text = IntLocal_MaxCount To IntLocal_TextCount

                        ' Unlike the text box pass, check boxes have no common-field exclusion and
                        ' no date handling. With BlnVal_SetDayOnly set, they are left as they are.
                        If .Cls_CheckBox(IntLocal_Text).SetObject Is Nothing = False Then
                            With CType(.Cls_CheckBox(IntLocal_Text).SetObject, SFrm_UriageMain.NSD_PG_Text_DenpyoInfo)
                                If .Int_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox Then
                                    If Not .Cls_Item Is Nothing Then
                                        If BlnVal_SetDayOnly = False Then
                                            '標準値設定をされていた場合は、上書き
                                            ClsVal_DKind.Cls_CheckBox(IntLocal_Text).SetCheckBox.Checked _
                                             = ClsLocal_Calc.CBoolean(.Cls_Item.Str_FixValue)

                                        End If
                                    End If
                                End If

                            End With
                        End If

                    Next

                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 対象コントロールの指定行のMax数と開始数終了数を返します。
    ''' </summary>
    ''' <param name="IntVal_ControlKind"></param>
    ''' <param name="ClsVal_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="IntRef_StartNo"></param>
    ''' <param name="IntRef_EndNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStartEndNo(ByVal IntVal_ControlKind As CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND, _
                                   ByVal ClsVal_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                   ByVal IntVal_GyouNo As Integer, _
                                   ByRef IntRef_StartNo As Integer, _
                                   ByRef IntRef_EndNo As Integer) As Boolean
        Dim BlnLocal_RetValue As Boolean
        Dim IntLocal_DataTypeNumber As Integer
        Dim IntLocal_HTableDataType As CYRIBEXSystemTable.TableNo
        Dim IntLocal_MTableDataType As CYRIBEXSystemTable.TableNo
        Dim IntLocal_HStartNo As Integer
        Dim IntLocal_MStartNo As Integer

        Try
            ' Both outputs start at -1 and both tables start unknown. The function returns True
            ' only if it reaches the end without an exception. The callers in this file ignore the
            ' result.
            BlnLocal_RetValue = False
            IntRef_StartNo = -1
            IntRef_EndNo = -1
            IntLocal_HTableDataType = CYRIBEXSystemTable.TableNo.Tbl_Unknown
            IntLocal_MTableDataType = CYRIBEXSystemTable.TableNo.Tbl_Unknown

            '行が指定されている場合は、債権種類に応じたテーブルを取得する
            If IntVal_GyouNo <> -1 Then

                ' A detail row is located by looking up the header and detail tables that match
                ' the slip's receivable style. Any style not listed leaves both tables as
                ' Tbl_Unknown.
                Select Case ClsVal_DKind.Int_SaikenStyle
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                        IntLocal_HTableDataType = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                        IntLocal_MTableDataType = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                        IntLocal_HTableDataType = CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou
                        IntLocal_MTableDataType = CYRIBEXSystemTable.TableNo.Tbl_NyukinMeisai
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                        IntLocal_HTableDataType = CYRIBEXSystemTable.TableNo.Tbl_SiireDenpyou
                        IntLocal_MTableDataType = CYRIBEXSystemTable.TableNo.Tbl_SiireMeisai
                    Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                        IntLocal_HTableDataType = CYRIBEXSystemTable.TableNo.Tbl_SiharaiDenpyou
                        IntLocal_MTableDataType = CYRIBEXSystemTable.TableNo.Tbl_SiharaiMeisai
                End Select
            End If

            '取得
            IntLocal_DataTypeNumber = GetDataTypeNo(ClsVal_DKind)
            With ClsVal_DKind
                Select Case IntVal_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        If .Cls_TextBox Is Nothing = False Then
                            ' When no row is given, the range covers the whole text box array,
                            ' header and all detail rows together.
                            IntRef_StartNo = 0
                            IntRef_EndNo = .Cls_TextBox.Length - 1

                            If IntVal_GyouNo <> -1 Then
                                ' The header field count and the per-row detail field count are
                                ' both read for text boxes. The array is laid out as the header
                                ' fields first, followed by each detail row's fields in turn.
                                IntLocal_HStartNo = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HTableDataType, _
                                                                                 IntLocal_DataTypeNumber, _
                                                                                 CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                 CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                                IntLocal_MStartNo = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MTableDataType, _
                                                                                     IntLocal_DataTypeNumber, _
                                                                                     CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                     CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                                '明細
                                IntRef_StartNo = IntLocal_HStartNo + (IntLocal_MStartNo * IntVal_GyouNo)
                                ' Rows are numbered from 0. For example, with 10 header text
                                ' boxes, 5 per detail row and row 2, the start is 10 + 5 × 2 = 20
                                ' and the end is 20 + 5 − 1 = 24. The result is not checked
                                ' against the array length.
                                IntRef_EndNo = IntRef_StartNo + IntLocal_MStartNo - 1
                            End If
                        End If

                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        If .Cls_CheckBox Is Nothing = False Then
                            IntRef_StartNo = 0
                            IntRef_EndNo = .Cls_CheckBox.Length - 1

                            If IntVal_GyouNo <> -1 Then
                                IntLocal_HStartNo = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HTableDataType, _
                                                                                 IntLocal_DataTypeNumber, _
                                                                                 CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, _
                                                                                 CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                                IntLocal_MStartNo = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MTableDataType, _
                                                                                     IntLocal_DataTypeNumber, _
                                                                                     CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, _
                                                                                     CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                                ' The check box range uses the same header-then-rows arithmetic,
                                ' but with the check box counts from the two tables.
                                IntRef_StartNo = IntLocal_HStartNo + (IntLocal_MStartNo * IntVal_GyouNo)
                                IntRef_EndNo = IntRef_StartNo + IntLocal_MStartNo - 1

                            End If
                        End If
                End Select
            End With

            BlnLocal_RetValue = True
        Catch ex As Exception

        End Try
        Return BlnLocal_RetValue
    End Function

#End Region

#Region "画面表示に関する物"

    ''' <summary>
    ''' 伝票の登録状況をラベルに表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLbl_EditKind()
        Try
            Dim ClsLocal_1Text As CYRIBEXTextBox = Nothing
            ' The text box at IntCls_TextIndex_NoInput is looked up only when a slip kind is
            ' selected. When no kind is selected, only the label and the print button are updated.
            If Cls_NowDenpyouKind Is Nothing = False Then
                If Cls_NowDenpyouKind.Cls_TextBox(IntCls_TextIndex_NoInput) Is Nothing = False Then
                    ClsLocal_1Text = Cls_NowDenpyouKind.Cls_TextBox(IntCls_TextIndex_NoInput)
                End If
            End If

            ' A header ID of 0 means no slip is loaded, so the label shows 新規 in red and the box
            ' is writable. Any other ID shows 編集 in blue and makes the box read-only.
            If IntCls64_ReadDataID = 0 Then
                Lbl_EditKind.ForeColor = Color.Red
                Lbl_EditKind.Text = "新規"

                If Not ClsLocal_1Text Is Nothing Then
                    '完全なロックは行わない(但し、ExcelLinkを採用している場合は例外？)
                    ClsLocal_1Text.SetTextBox.ReadOnly = False
                End If

            Else
                Lbl_EditKind.ForeColor = Color.Blue
                Lbl_EditKind.Text = "編集"
                If Not ClsLocal_1Text Is Nothing Then
                    '完全なロックは行わない(但し、ExcelLinkを採用している場合は例外？)
                    ClsLocal_1Text.SetTextBox.ReadOnly = True
                End If
            End If

            If Not ClsLocal_1Text Is Nothing Then

                ' The box is recoloured as focused only when it is the form's active control. When
                ' no control is active, it is treated as unfocused.
                If ActiveControl Is Nothing Then
                    Call ClsLocal_1Text.ChangeColor(False)
                Else
                    Call ClsLocal_1Text.ChangeColor(ActiveControl.Equals(ClsLocal_1Text.SetTextBox))
                End If
            End If

            ' The print button state is recalculated each time the edit label changes.
            Call SetEnabled_PrintButton()
        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "伝票種類の選択ボックスが変化した場合の処理"

    ''' <summary>
    ''' Cmb_DenpyouKindにフォーカスが来た場合のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_DenpyouKind_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.GotFocus

        ' Focus on the slip-kind combo shows its hint in the first status label and clears the
        ' second.
        Try
            'ToolStripにメッセージを表示する
            ToolStripStatusLabel1.Text = "伝票種類を選択します。"

            '2段目のMessage消去
            ToolStripStatusLabel2.Text = Nothing

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Cmb_DenpyouKindからフォーカスが離れた場合のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_DenpyouKind_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.LostFocus

        Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 選択されているIndexが変化した場合、表示する入力フォームを選択されている伝票の物に切り替える
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_DenpyouKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.SelectedIndexChanged
        Try
            ' The handler only forwards to the Sub, which catches its own exceptions.
            Call Cmb_DenpyouKind_SelectedIndexChanged_Sub()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 選択されているIndexが変化した場合、表示する入力フォームを選択されている伝票の物に切り替えるための処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Cmb_DenpyouKind_SelectedIndexChanged_Sub()
        Dim ClsLocal_SelectDenpyou As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim ClsLocal_SelectTextIndex As Integer
        Dim ClsLocal_Common As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo

        Dim BlnLocal_CheckSameObject As Boolean

        Dim ClsLocal_OneDenpyou As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim IntLocal_SetCnt As Integer
        Dim IntLocal_SelectTextIndex As Integer
        Dim ClsLocal_GCommon As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo

        Try

            '現在選択されているIndexの伝票を参照する。
            IntCls_DenpyouKind = CType(Cmb_DenpyouKind.SelectedIndex + 1, CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO)

            ' The kind number is SelectedIndex + 1, so the combo's item order must match the enum
            ' numbering. With nothing selected, SelectedIndex is -1, the kind is 0 and the whole
            ' switch is skipped.
            If IntCls_DenpyouKind > 0 Then

                '表示している伝票のGruopBoxを表示し、それ以外を非表示にする。

                'Enabledを合わせる
                Cls_NowDenpyouKind = Nothing
                With Cmb_DenpyouKind
                    ' Each combo item is itself the control info of one slip kind, so the selected
                    ' item becomes Cls_NowDenpyouKind directly.
                    Cls_NowDenpyouKind _
                                    = CType(.Items.Item(.SelectedIndex), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                    If .Items.Count <> 0 Then
                        '現在表示する伝票
                        Cls_NowDenpyouKind.Cls_GB.Enabled = True
                        Cls_NowDenpyouKind.Cls_GB.Visible = True


                        '################################################################################
                        '表示するグループボックスの初期確認を行う。
                        ClsLocal_SelectDenpyou = Cls_NowDenpyouKind
                        ' In the selected kind, every common text box has its check condition
                        ' cleared and its move-info entry set to True.
                        With ClsLocal_SelectDenpyou
                            '共通項目の設定
                            If .Cls_Common_TextBoxIndexs Is Nothing = False AndAlso _
                               .Cls_Common_TextBoxIndexs.Count > 0 Then
                                For ClsLocal_SelectTextIndex = 0 To .Cls_Common_TextBoxIndexs.Count - 1
                                    ClsLocal_Common = CType(.Cls_Common_TextBoxIndexs(ClsLocal_SelectTextIndex), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo)
                                    '判定条件を初期化(値を残すと、3つの判定を行っているため、エラーが発生する)
                                    ClsLocal_SelectDenpyou.Cls_TextBox(ClsLocal_Common.Int_TextIndex).SetCheckObject = Nothing
                                    '移動情報を設定する
                                    ClsLocal_SelectDenpyou.Cls_CtrlMoveInfo(ClsLocal_Common.Int_MoveInfoIndex) = True
                                Next
                            End If
                        End With
                        '################################################################################

                        'それ以外を非表示にする。
                        If Cls_GB_Denpyou Is Nothing = False Then
                            ' The loop runs over the combo items but indexes Cls_GB_Denpyou. The
                            ' group box array must therefore have at least as many entries as
                            ' there are items, in the same order.
                            For IntLocal_SelectTextIndex = 0 To .Items.Count - 1
                                ' For a GroupBox, Equals compares references, so only the selected
                                ' kind's own box is skipped. Every other box is disabled and
                                ' hidden.
                                BlnLocal_CheckSameObject = Cls_GB_Denpyou(IntLocal_SelectTextIndex).Equals(Cls_NowDenpyouKind.Cls_GB)
                                If BlnLocal_CheckSameObject = False Then
                                    Cls_GB_Denpyou(IntLocal_SelectTextIndex).Enabled = False
                                    Cls_GB_Denpyou(IntLocal_SelectTextIndex).Visible = False

                                    ClsLocal_OneDenpyou = Nothing
                                    ClsLocal_OneDenpyou = CType(.Items.Item(IntLocal_SelectTextIndex), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

                                    '共通項目以外を非表示設定にする。
                                    With ClsLocal_OneDenpyou

                                        If .Cls_Common_TextBoxIndexs Is Nothing = False AndAlso _
                                             .Cls_Common_TextBoxIndexs.Count > 0 Then
                                            For IntLocal_SetCnt = 0 To .Cls_Common_TextBoxIndexs.Count - 1
                                                ClsLocal_GCommon = CType(.Cls_Common_TextBoxIndexs(IntLocal_SetCnt), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo)
                                                ' In the hidden kinds, common text boxes get
                                                ' CstIntCls_ConditionsNotRun as their check object
                                                ' and False in their move-info entry. This is the
                                                ' reverse of what the selected kind received above.
                                                ClsLocal_OneDenpyou.Cls_TextBox(ClsLocal_GCommon.Int_TextIndex) _
                                                .SetCheckObject = CstIntCls_ConditionsNotRun
                                                ClsLocal_OneDenpyou.Cls_CtrlMoveInfo(ClsLocal_GCommon.Int_MoveInfoIndex) = False
                                            Next

                                        End If

                                    End With
                                End If
                            Next
                        End If
                    End If
                End With


                'そのほかの設定
                Cls_InpuCommon.OneDenpyouCtrlInfo = Nothing
                ' From here on, every routine that uses the shared input-common object works on
                ' the newly selected kind.
                Cls_InpuCommon.OneDenpyouCtrlInfo = Cls_NowDenpyouKind

                Try
                    ' The skip flag suppresses the new-slip routine's message during the switch.
                    ' Finally clears the flag even if that routine throws, so later calls to it
                    ' show their message again.
                    BlnCls_NewMessageSkip = True
                    Call Btn_New_Click_Sub(False, True)
                Catch ex As Exception
                Finally
                    BlnCls_NewMessageSkip = False
                End Try

            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region


#End Region

End Class
