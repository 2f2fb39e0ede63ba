' Reacts to focus loss and key presses in the form's NSDTextBox controls. When a box loses focus,
' TextBox_LostFocus_Sub does several things: it enables the write button if the text changed,
' refreshes linked data, pads and looks up a typed slip number, reloads the last Saiken record for
' the customer header boxes through DispSaikenInfo, fills a derived date box, and applies the
' item's value conditions to other controls. TextBox_PreviewKeyDown either opens another form from
' a configured key or, on the delete key in Txt_NCustomer, confirms and deletes the loaded slip's
' header and detail records. TextBox_KeyDown writes the data when Enter is pressed on the last
' control of the move order. All three handlers share form state such as Cls_NowDenpyouKind,
' IntCls64_ReadDataID, BlnCls_EditLock and BlnCls_Skip_TextBox_PreviewKeyDown.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports SyneLin.NSDPublicSub_Ctrl
Imports NSDDataFile
Imports NSDSystemTable
Imports NSD_DenpyoDataInfo
Imports NSD_PG_CtrlInfo
Imports NSDClass
Imports NSDInputCommon
Imports GalvoDex.Mdl_Nyukin
Imports VelveNex


Partial Public Class SFrm_NyukinMain

    Inherits System.Windows.Forms.Form

    '============================================================================
    '----データチェック時に参照

#Region "TextBox_LostFocus"

    ''' <summary>
    ''' テキストボックスの内容が確定された際の処理
    ''' </summary>
    ''' <param name="sender">呼び出し元Object</param>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)
        ' The outer Try absorbs every failure, including a sender that cannot be cast to
        ' NSDTextBox, so a focus change never raises an error to the user.
        Try
            With CType(sender, SyneLin.NSDTextBox)
                ' Stays False when the guard was already set on entry, so the Finally block of
                ' this call leaves that guard untouched.
                Dim WW_SetCheckOwner As Boolean = False
                Try
                    ' SetCheckObject doubles as a re-entry guard. The body runs only while it is
                    ' Nothing, so a LostFocus raised by the lookups, dialog or focus changes below
                    ' is ignored until the Finally block of the call that set it clears it.
                    If .SetCheckObject Is Nothing Then
                        .SetCheckObject = CstIntCls_ConditionsCheck
                        WW_SetCheckOwner = True

                        ' ObjTextBox is the inner WinForms TextBox whose Text is compared below
                        ' with the value stored in SetInputCheckObject.
                        Dim ObjTextBox As TextBox = CType(sender, SyneLin.NSDTextBox).SetTextBox

                        ' StrCheckTextChange holds the stored value, or Nothing when none is
                        ' stored. VB string comparison treats Nothing like an empty string, so an
                        ' empty box with no stored value does not count as a change.
                        Dim StrCheckTextChange As String = Nothing
                        If CType(sender, SyneLin.NSDTextBox).SetInputCheckObject IsNot Nothing Then
                            StrCheckTextChange = CType(sender, SyneLin.NSDTextBox).SetInputCheckObject.ToString
                        End If
                        If StrCheckTextChange <> ObjTextBox.Text Then
                            '-テキストに変化があれば
                            SetEnabled_WriteButton(True)
                        End If

                        ' Runs for every confirmed box, before any lookup, whether or not the text
                        ' changed.
                        TextBox_BorderColor(sender, False, False)

                        ' StdIndex and MainTableNo are copied to Cls_InpuCommon before
                        ' SearchLinkData runs. When TableInfo is Nothing, the values left by the
                        ' previous call are used.
                        If .GotLostTextChange Then
                            '-明細を含めリンク情報の再設定
                            If .TableInfo IsNot Nothing Then
                                With CType(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                                    Cls_InpuCommon.StdIndex = .StdIndex
                                    Cls_InpuCommon.MainTableNo = .TableNo
                                End With
                            End If
                            Cls_InpuCommon.SearchLinkData(CType(sender, SyneLin.NSDTextBox), -1)
                        End If

                        ' Branches on the box's IndexNo. The slip number box gets padding and a
                        ' lookup, while the header boxes at positions 2 and 3 of
                        ' Int_HeaderTextIndexList reload the Saiken information.
                        Select Case .IndexNo
                            Case IntCls_TextIndex_NoInput
                                '--入力せずにフォーカス移動した場合、パディングを行う
                                Dim StrTargetInput As String = .SetTextBox.Text
                                ' Whitespace-only input trims to empty and skips the whole padding
                                ' and lookup path.
                                If Not String.IsNullOrEmpty(StrTargetInput) Then
                                    StrTargetInput = StrTargetInput.Trim
                                End If
                                If Not String.IsNullOrEmpty(StrTargetInput) Then
                                    '-入力があった場合にのみ
                                    Dim BlnNowChange As Boolean = True
                                    ' The change test uses the untrimmed text. Retyping exactly
                                    ' the value held at entry does nothing, and with no stored
                                    ' value the text is known to be non-empty here, so
                                    ' BlnNowChange stays True.
                                    If .SetInputCheckObject Is Nothing Then
                                        If String.IsNullOrEmpty(.SetTextBox.Text) Then
                                            BlnNowChange = False
                                        End If
                                    Else
                                        If Not String.IsNullOrEmpty(.SetTextBox.Text) AndAlso .SetInputCheckObject.ToString = .SetTextBox.Text Then
                                            BlnNowChange = False
                                        End If
                                    End If
                                    If BlnNowChange Then
                                        '-入力事項に変化があった場合だけ
                                        'ここまで来れば確定データのはず
                                        Dim IntPadLength As Integer = 8
                                        ' Only the low 16 bits of Int_DenpyoNoStyle choose the
                                        ' width. No_2 and No_3 give 9, the other listed styles
                                        ' give 8, and any unlisted style keeps the default 8.
                                        Select Case CType(Cls_DenpyouNoInfo.Int_DenpyoNoStyle And &HFFFF, NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU)
                                            Case NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU.No_Order
                                                IntPadLength = 8
                                            Case NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU.No_1
                                                IntPadLength = 8
                                            Case NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU.No_2
                                                IntPadLength = 9
                                            Case NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU.No_orderno
                                                IntPadLength = 8
                                            Case NSDSystemTable.NSD_DENPYOU_NO_SHIKIBETSU.No_3
                                                IntPadLength = 9
                                        End Select

                                        ' Left-pads with zeros: "123" becomes "00000123" at width
                                        ' 8 or "000000123" at width 9. PadLeft never shortens, so
                                        ' a 10-character entry is left as typed.
                                        StrTargetInput = StrTargetInput.PadLeft(IntPadLength, "0"c)
                                        '-----
                                        'カウントを進めておく
                                        Call SetAutoNoCount(Cls_FileInfo, Me.IntCls_MainTableNo, 0, Cls_DenpyouNoInfo, CType(sender, SyneLin.NSDTextBox).SetTextBox)

                                        ' The lookup uses whatever the box holds after
                                        ' SetAutoNoCount has run, not the padded string built
                                        ' above.
                                        StrTargetInput = CType(sender, SyneLin.NSDTextBox).SetTextBox.Text
                                        '-----
                                        If GetSearchOneDataNo(StrTargetInput) Then
                                            ' A single match is displayed by record number, using
                                            ' the number held in Cls_SearchKey.Int64_RecodeNo.
                                            Call Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, 0, Cls_SearchKey.Int64_RecodeNo)
                                        Else
                                            '-----
                                            Dim BlnDialog_Result As Boolean = False
                                            ' With no single match, the help list is shown. When
                                            ' BlnDialog_Result is False after the call, focus
                                            ' returns to the slip number box so the number can be
                                            ' entered again.
                                            Btn_HelpList_Click_Sub(BlnDialog_Result)
                                            If BlnDialog_Result = False Then
                                                .SetTextBox.Focus()
                                            End If
                                            '-----
                                        End If
                                    End If

                                End If

                            ' Boxes other than the slip number box act only when a slip kind is
                            ' loaded and the box is header entry 2 (customer code text) or 3
                            ' (customer ID in Tag).
                            Case Else

                                If Cls_NowDenpyouKind IsNot Nothing Then
                                    Select Case .IndexNo
                                        Case Cls_NowDenpyouKind.Int_HeaderTextIndexList(2), Cls_NowDenpyouKind.Int_HeaderTextIndexList(3)
                                            '------------------------------------------------------------
                                            '--前回債権情報の取得
                                            Dim IntRtn As Integer = 0
                                            Dim IntCustomerID As Long = 0
                                            Dim StrCustomerJcd As String = Nothing
                                            ' The customer ID comes from the Tag of header box 3
                                            ' and the code from the Text of header box 2. A
                                            ' missing or non-numeric Tag leaves the ID at 0, which
                                            ' selects the new-customer path.
                                            Dim StrCustomerID As String = CType(Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.Int_HeaderTextIndexList(3)).SetTextBox.Tag, String)
                                            If IsNumeric(StrCustomerID) Then
                                                IntCustomerID = CType(StrCustomerID, Long)
                                            End If
                                            StrCustomerJcd = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.Int_HeaderTextIndexList(2)).SetTextBox.Text
                                            Dim AryDenpyouArray As Object() = Nothing
                                            ' A new customer gets EDIT_OK and AryDenpyouArray
                                            ' stays Nothing, so DispSaikenInfo blanks the date
                                            ' label and shows 0.
                                            If IntCustomerID = 0 Then
                                                '-新規
                                                Call SetEditStyle(NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK)
                                            Else
                                                '-既存
                                                Call SetEditStyle(IntCustomerID, StrCustomerJcd)
                                                ' Fetches the latest Saiken records for the customer
                                                ' into AryDenpyouArray. When nothing is returned,
                                                ' SaikenTablData is cleared so a previous customer's
                                                ' record is not shown or reused.
                                                Call Cls_Saiken.GetLastNewData(AryDenpyouArray, IntCustomerID, Nothing)
                                                If AryDenpyouArray Is Nothing Then
                                                    Cls_Saiken.SaikenTablData = Nothing
                                                End If
                                            End If
                                            ' Runs after SetEditStyle, so a lock set when the slip
                                            ' was read wins. When BlnCls_ReadEditLock is False,
                                            ' BlnCls_EditLock keeps whatever value it already
                                            ' holds.
                                            If BlnCls_ReadEditLock Then
                                                'データ読み込み時に編集不可の時には制限を行わない
                                                BlnCls_EditLock = BlnCls_ReadEditLock
                                            End If
                                            ' Runs for both new and existing customers, so the two
                                            ' labels are always refreshed after a header customer
                                            ' box is confirmed.
                                            Call DispSaikenInfo(AryDenpyouArray)
                                    End Select
                                End If

                        End Select

                        '-----
                        If Cls_NowDenpyouKind IsNot Nothing AndAlso Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex IsNot Nothing AndAlso .IndexNo = Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0) Then
                            '-他のコントロールからの計算結果を取得するもの
                            If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(1)).SetTextBox.Text) Then
                                '-なにも入力されていない場合に
                                Dim Cls_NSDDate As NSDDate = Nothing
                                ' IntCls_SetDay2_TextBoxIndex holds the source box index at 0, the
                                ' target box index at 1 and a day offset at 2. This runs when the
                                ' source box loses focus, and only while the target is empty, so a
                                ' date the user typed is never overwritten.
                                Try
                                    Cls_NSDDate = New NSDDate
                                    Dim StrDate As String = Nothing
                                    '元となる日付項目が空の場合には現在日付を使用する
                                    If Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0) <> -1 Then
                                        StrDate = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0)).SetTextBox.Text
                                    End If
                                    If String.IsNullOrEmpty(StrDate) Then
                                        StrDate = Cls_NSDDate.DateFormat(Now, "yyyy/MM/dd")
                                    End If
                                    Dim DtTargetD As Date = Now
                                    ' Text that is not a valid date keeps DtTargetD at Now rather
                                    ' than failing.
                                    If Cls_NSDDate.IsDateData(StrDate) Then
                                        DtTargetD = Cls_NSDDate.GetDateTime(StrDate)
                                    End If
                                    ' An offset of 30 sets the target to 30 days after the source
                                    ' date, and a negative offset moves it earlier. An offset of 0
                                    ' copies the source date unchanged.
                                    If Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(2) <> 0 Then
                                        DtTargetD = DtTargetD.AddDays(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(2))
                                    End If
                                    ' The result is always written as yyyy/MM/dd. Any failure
                                    ' above is swallowed by the empty Catch, which leaves the
                                    ' target box empty.
                                    Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(1)).SetTextBox.Text = Cls_NSDDate.DateFormat(DtTargetD, "yyyy/MM/dd")
                                Catch ex As Exception

                                Finally
                                    Cls_NSDDate = Nothing
                                End Try
                            End If
                        End If
                        '-----

                        '-----
                        If .SetObject IsNot Nothing Then
                            '-条件チェックを行う必要があるオブジェクト
                            Dim ClsTextInfo As NSD_PG_Text_DenpyoInfo = CType(.SetObject, NSD_PG_Text_DenpyoInfo)
                            ' Conditions on the item definition drive changes to other controls,
                            ' based on the text this box now holds.
                            Dim ClsItem As NSD_DDI_DCI_Item = ClsTextInfo.Cls_Item
                            Try
                                Dim i As Integer = 0
                                If ClsItem IsNot Nothing AndAlso ClsItem.Cls_Conditions IsNot Nothing Then
                                    Dim BlnEqual As Boolean = False
                                    ' Each condition is tested separately and every matching one
                                    ' is applied in array order, so a later condition can override
                                    ' what an earlier one changed.
                                    For i = 0 To ClsItem.Cls_Conditions.Length - 1
                                        Dim ClsCondition As NSD_DDI_DCI_Item_Conditions = ClsItem.Cls_Conditions(i)
                                        BlnEqual = False
                                        Dim StrConditionValue As String()
                                        ' An empty Str_Value yields a one-element array holding
                                        ' Nothing. Because Nothing compares equal to an empty
                                        ' string, an equal condition with no value matches an
                                        ' empty box.
                                        If NSDIsNullOrEmpty(ClsCondition.Str_Value) Then
                                            ReDim StrConditionValue(0)
                                        Else
                                            ' Values are split on commas without trimming. "1,2"
                                            ' matches the texts "1" and "2" exactly, while "1, 2"
                                            ' needs " 2" with its leading space.
                                            StrConditionValue = ClsCondition.Str_Value.Split(","c)
                                        End If
                                        Dim j As Integer = 0
                                        ' Formula numbers other than equal and not-equal leave
                                        ' BlnEqual False, so their conditions are never applied.
                                        Select Case ClsCondition.Int_FormulaNo
                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                                '=の場合
                                                For j = 0 To StrConditionValue.Length - 1
                                                    If StrConditionValue(j) = .SetTextBox.Text Then
                                                        BlnEqual = True
                                                        Exit For
                                                    End If
                                                Next j
                                            ' Not-equal holds only when the text matches none of
                                            ' the listed values. With values "1,2", the text "3"
                                            ' applies the change and "2" does not.
                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_NotEqual
                                                '<>の場合
                                                Dim BlnChk As Boolean = False
                                                For j = 0 To StrConditionValue.Length - 1
                                                    If StrConditionValue(j) = .SetTextBox.Text Then
                                                        BlnChk = True
                                                        Exit For
                                                    End If
                                                Next j

                                                If BlnChk = False Then
                                                    BlnEqual = True
                                                End If
                                        End Select
                                        ' The condition's change number and value are passed on to
                                        ' ChangeCtrlConditions, which alters other controls. An
                                        ' exception there ends the loop through the empty Catch,
                                        ' and the remaining conditions are skipped.
                                        If BlnEqual Then
                                            '-------------------
                                            Call ChangeCtrlConditions(ClsTextInfo, ClsCondition.Int_Change_No, ClsCondition.Str_ChangeValue)
                                            '-------------------
                                        End If
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        '-----
                    End If

                Catch ex As Exception
                Finally
                    ' The guard is cleared only by the call that set it and only when it does not hold CstIntCls_ConditionsNotRun,
                    ' so that value keeps this handler suppressed for the control after this call.
                    If WW_SetCheckOwner AndAlso Not .SetCheckObject = CstIntCls_ConditionsNotRun Then
                        .SetCheckObject = Nothing
                    End If
                End Try
            End With


        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 債権情報を表示する
    ''' </summary>
    ''' <param name="ClsVal_Saiken">債権情報</param>
    Private Sub DispSaikenInfo(ByVal ClsVal_Saiken As Object)
        ' Nothing clears the date label and shows 0 as the amount. An array is read at element 0,
        ' which GetLastNewData returns as the latest record, and a single object is used as it is.
        Try
            Dim Cls_NSDDate As New NSDDate
            Dim StrNowZandaka As String = Nothing
            Dim StrSeikyu As Long = 0

            ' The empty branch keeps StrNowZandaka as Nothing and StrSeikyu as 0, which are the
            ' values shown for no record.
            If ClsVal_Saiken Is Nothing Then
            Else
                Dim Cls_Saiken As NSDSystemTable.CYRIBEXTbl_Saiken = Nothing
                If IsArray(ClsVal_Saiken) Then
                    '-複数返却された場合
                    '-最終債権の情報を表示として使用
                    Cls_Saiken = ClsVal_Saiken(0)
                Else
                    Cls_Saiken = ClsVal_Saiken
                End If
                With Cls_Saiken
                    ' The date label gets the record's Date_Seikyu_EndDay in yyyy/MM/dd form, and
                    ' the amount label gets Int_SeikyuMoney.
                    StrNowZandaka = Cls_NSDDate.DateFormat(.Date_Seikyu_EndDay, "yyyy/MM/dd")
                    StrSeikyu = .Int_SeikyuMoney
                End With
            End If

            Lbl_Saiken01_Kin.Text = StrNowZandaka
            ' "#,0" groups thousands with no decimals: 1234567 is shown as "1,234,567". Any
            ' failure before this point leaves both labels as they were.
            Lbl_Saiken02_Kin.Text = StrSeikyu.ToString("#,0")

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "TextBox_PreviewKeyDown"

    ''' <summary>
    ''' Handles keys that the form acts on before normal input. Every error is swallowed so that a
    ''' key press never raises an error to the user.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' The flag is set while the delete confirmation is open, so key presses during that
            ' time are ignored.
            If BlnCls_Skip_TextBox_PreviewKeyDown Then
                '-なしの場合
            Else
                ' KeyData includes the modifier keys, so a configured key matches only with the
                ' same Shift, Ctrl or Alt combination.
                Select Case e.KeyData
                    ' The show-write key opens the linked form by calling the click handler of its
                    ' button, passing Nothing as the event arguments.
                    Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg
                        With CType(sender, SyneLin.NSDTextBox)
                            If .SetOtherFormObject IsNot Nothing Then
                                If CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing Then
                                    Call FromShow_Button_Click(CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)
                                End If
                            End If
                        End With

                    Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                        ' The delete key acts only when it is enabled in Cls_KeyInfo and the focus
                        ' is in Txt_NCustomer.
                        If Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete) Then
                            With CType(sender, SyneLin.NSDTextBox)
                                If .SetTextBox.Equals(Txt_NCustomer) Then
                                    '------------------------------------------------
                                    '-伝票の削除実施部分
                                    If IntCls64_ReadDataID = 0 Then
                                        '-----
                                        '-新規データなので処理対象なし
                                    Else
                                        ' Deletion requires a slip that has been read (a non-zero
                                        ' ID) and that is not locked for editing. A new or locked
                                        ' slip is left alone without any message.
                                        If BlnCls_EditLock Then
                                            '-----
                                            '-編集不可の場合はなし
                                        Else
                                            Dim StrMsg As String
                                            StrMsg = Txt_JisyaDenpyouNo.Text
                                            ' The confirmation text names the company slip number
                                            ' taken from Txt_JisyaDenpyouNo.
                                            Dim StrTxt As String = "伝票を削除します。" & vbNewLine
                                            StrTxt = StrTxt & "削除する自社伝票№：" & Txt_JisyaDenpyouNo.Text & vbNewLine
                                            StrTxt = StrTxt & "よろしいですか？"

                                            ' ClrBackControl saves the group box's two background
                                            ' colors so the Finally block can restore them.
                                            Dim ClrBackControl(1) As Color
                                            Dim ClrControl() As Object = Nothing
                                            Dim i As Integer = 0

                                            ' The flag is set before the red tint and the dialog,
                                            ' and it is cleared only in the Finally block, so it
                                            ' is reset even if the deletion throws.
                                            BlnCls_Skip_TextBox_PreviewKeyDown = True
                                            Try
                                                ' ClrControl has one slot per child control, so
                                                ' index i lines up with Controls(i). Only the Label
                                                ' slots are filled, and only Labels are restored
                                                ' later.
                                                ReDim ClrControl(Me.GB_Customer.Controls.Count - 1)
                                                '配下にラベルコントロールしかないから
                                                For i = 0 To Me.GB_Customer.Controls.Count - 1
                                                    If TypeOf Me.GB_Customer.Controls(i) Is System.Windows.Forms.Label Then
                                                        ClrControl(i) = Me.GB_Customer.Controls(i).BackColor
                                                        Me.GB_Customer.Controls(i).BackColor = Color.Red
                                                    End If
                                                Next i
                                                ClrBackControl(0) = Me.GB_Customer.BackColor
                                                ClrBackControl(1) = Me.GB_Customer.GBBackColor
                                                Me.GB_Customer.BackColor = Color.Red
                                                Me.GB_Customer.GBBackColor = Color.Red


                                                ' Button2 makes No the default, so pressing Enter on
                                                ' the dialog does not delete the slip.
                                                If NSDMsgBox(StrTxt, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = DialogResult.Yes Then
                                                    '-------------------------------------------------------
                                                    Dim BlnRtn As Boolean = False
                                                    ' The failure text is set first and then replaced on
                                                    ' success or on a read failure. A failed delete
                                                    ' keeps this text.
                                                    StrTxt = "伝票の削除に失敗しました。"
                                                    ' Describes one header record, identified by
                                                    ' IntCls64_ReadDataID, together with its detail
                                                    ' records, which are linked through the header ID
                                                    ' stored in the details.
                                                    Dim IntW_DenpyouInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO = New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                                                    With IntW_DenpyouInfo
                                                        '-メインのファイル番号
                                                        ReDim .Int_HeaderFileNo(0)
                                                        ReDim .Int_MeisaiFileNo(0)
                                                        .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinDenpyou)
                                                        .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinMeisai)
                                                        'ヘッダーのレコードNo
                                                        ReDim .Int64_HeaderRecodeNo(0)
                                                        'ヘッダーのID
                                                        .Int64_HeaderRecodeNo(0) = Me.IntCls64_ReadDataID
                                                        '情報スタイル
                                                        .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                                                        'ヘッダーと明細のリンクスタイル
                                                        .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                                                        '明細からのヘッダIDの検索番号
                                                        .Int_MeisaiHeaderID_SearchNo = 0
                                                        '明細からのヘッダIDのフィールド名
                                                        .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID
                                                    End With
                                                    Dim BlnDataRead As Boolean = False
                                                    Dim BlnDataDelete As Boolean = False
                                                    Dim IntRtn As Integer = 0


                                                    ' The header and detail records are read first, and
                                                    ' the delete runs only after the read succeeds.
                                                    BlnDataRead = ClsPub_DataFile.Read_DenpyouFile(IntW_DenpyouInfo, IntRtn, NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI)
                                                    If BlnDataRead = True Then
                                                        BlnDataDelete = ClsPub_DataFile.Delete_Denpyou(IntW_DenpyouInfo, IntRtn)
                                                        If BlnDataDelete = True Then
                                                            StrTxt = "伝票を削除しました。"
                                                            BlnRtn = True
                                                        End If
                                                    Else
                                                        StrTxt = "削除する伝票を読み込めません。"
                                                    End If
                                                    ' The result is reported in every case, and only a
                                                    ' successful delete clears the read ID and resets
                                                    ' the form to a new slip.
                                                    Call NSDMsgBox(StrTxt, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                                    If BlnRtn Then
                                                        Call Clear_ReadIDInfo()
                                                        Call Btn_New_Click_Sub(False, True)
                                                    End If
                                                    '-------------------------------------------------------
                                                End If
                                            Catch ex As Exception

                                            Finally
                                                ' Restores the saved colors even after an exception,
                                                ' since the group box and its labels were tinted red
                                                ' for the confirmation.
                                                For i = 0 To Me.GB_Customer.Controls.Count - 1
                                                    If TypeOf Me.GB_Customer.Controls(i) Is System.Windows.Forms.Label Then
                                                        Me.GB_Customer.Controls(i).BackColor = CType(ClrControl(i), System.Drawing.Color)
                                                    End If
                                                Next i
                                                Me.GB_Customer.BackColor = ClrBackControl(0)
                                                Me.GB_Customer.GBBackColor = ClrBackControl(1)
                                                BlnCls_Skip_TextBox_PreviewKeyDown = False
                                            End Try
                                        End If
                                    End If
                                    '------------------------------------------------
                                End If
                            End With

                        End If

                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter without Shift writes the data, but only when last-field writing is switched
    ''' on, the write key is enabled, and the sender is the last control in the move order.
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If e.Shift = False Then
                        '--------------------------------------
                        '-Shiftは押されていないので・・特定の動作の場合
                        If ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite Then
                            If Cls_KeyInfo.Item(Cls_FKey.Int_Key_Write) Then
                                If Cls_NowDenpyouKind IsNot Nothing Then
                                    If Cls_NowDenpyouKind.Cls_CtrlMoveInfo IsNot Nothing Then
                                        If Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList IsNot Nothing Then
                                            ' IntCnt is the index of the last control in the move
                                            ' list. An empty list gives -1, and the indexing error
                                            ' is absorbed by the Catch, so nothing is written.
                                            Dim IntCnt As Integer = Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList.Count - 1
                                            If Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList(IntCnt).Equals(sender) Then
                                                Call WriteData()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
