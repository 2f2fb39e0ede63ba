' Handles focus loss, validation and keyboard movement for the input fields and option groups of
' the billing print form. When a text box loses focus, TextBox_LostFocus_Sub finds its position
' with GetTextIndexNo and then acts by position: it derives the billing date from the closing day,
' copies that date to the print aggregation date, looks up a customer and fills its label, or
' clamps a group number. TextKeyDown and the radio button KeyDown handlers move focus along a
' fixed chain: closing day, billing date, customer 1, customer 2, group, aggregation date, print
' date, print style, print check (only while it is enabled), then the zero balance option. The
' Cls_TextBox array, indexed by NSD_PG_TextBox_Index, is shared by all of these handlers, and
' IntCls_HelpTextBoxIndex must be set before SetCustomerTextBox runs.
Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label text shown beside a customer box when that box is left empty.
    ''' </summary>
    Private Const StrCst_CustomerNothing As String = "取引先指定なし"

    ''' <summary>
    ''' Date helper used for the closing day arithmetic and for formatting dates as yyyy/MM/dd.
    ''' </summary>
    Private Cls_Date As NSDDate
    ''' <summary>
    ''' Customer data file descriptor used for auto numbering, the one-record search and
    ''' GetCustomerData reads.
    ''' </summary>
    Private Cls_CustomerFileInfo As NSDDataFile.NSD_DataFileInfo
    ''' <summary>
    ''' File descriptor whose FileNo GetSaikenData reads from.
    ''' </summary>
    Private Cls_SaikenFileInfo As NSDDataFile.NSD_DataFileInfo
    ''' <summary>
    ''' Indexed by key code, and the focus handlers below set the help list key's entry to False.
    ''' </summary>
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo
    ''' <summary>
    ''' May be Nothing, in which case the group branch of the lost focus handler returns without
    ''' doing anything.
    ''' </summary>
    Private Cls_CustomerGroupList As Dialog_GroupInfo
    ''' <summary>
    ''' Selects which customer box and label SetCustomerTextBox writes to, so it must be assigned
    ''' before that call.
    ''' </summary>
    Private IntCls_HelpTextBoxIndex As NSD_PG_TextBox_Index

    ''' <summary>
    ''' Every exception is swallowed, so a failure partway through leaves whatever fields were
    ''' already written and shows no error.
    ''' </summary>
    Private Sub TextBox_LostFocus_Sub(sender As Object)

        Try

            ' A sender that is not an NSDTextBox throws here, and the outer Catch ends the handler
            ' before any field changes.
            Dim ClsLoc_TextBox As NSDTextBox = CType(sender, NSDTextBox)
            '枠を通常色に戻す
            TextBox_BorderColor(ClsLoc_TextBox, False)
            '初期化
            sender = ClsLoc_TextBox

            ' Gives -1 when the sender is not one of the Cls_TextBox entries, so no Case below
            ' matches.
            Dim IndexVal As NSD_PG_TextBox_Index = GetTextIndexNo(sender)

            Select Case IndexVal

                Case NSD_PG_TextBox_Index.Index_SeikyuSime
                    '【請求締日】

                    Dim IntLoc_Day As Integer = ConvertInt32(Cls_TextBox(IndexVal).SetTextBox.Text)
                    ' Only closing days from 1 to 31 derive a date, and anything else clears the
                    ' box and resets the billing date to today.
                    Select Case IntLoc_Day
                        Case 1 To 31

                            ' When today's day equals the closing day, today itself is used and
                            ' none of the branches below run.
                            Dim DteLoc_Now As DateTime = Now
                            If DteLoc_Now.Day <> IntLoc_Day Then
                                ' A closing day at or beyond the value returned for the current
                                ' month's last day is treated as "month end", and today is kept
                                ' only if IsLastDay says today is already a last day.
                                Dim IntLoc_LastDay As Integer = Cls_Date.GetLastDay(DteLoc_Now, 0)
                                If IntLoc_Day >= IntLoc_LastDay Then
                                    If Cls_Date.IsLastDay(DteLoc_Now) = False Then
                                        DteLoc_Now = Cls_Date.GetLastYMDay(DteLoc_Now, -1)
                                    End If
                                Else
                                    ' For example, a closing day of 20 on the 25th takes this
                                    ' branch, and GetDateTime builds the date from today with day
                                    ' 20.
                                    If DteLoc_Now.Day > IntLoc_Day Then
                                        DteLoc_Now = Cls_Date.GetDateTime(DteLoc_Now, IntLoc_Day)
                                    Else
                                        ' Reached when the closing day is later in the month than
                                        ' today, e.g. a closing day of 28 on the 10th, so the date
                                        ' comes from the previous month via the -1 offset, or from
                                        ' its last day if the closing day reaches it.
                                        IntLoc_LastDay = Cls_Date.GetLastDay(DteLoc_Now, -1)
                                        If IntLoc_Day >= IntLoc_LastDay Then
                                            DteLoc_Now = Cls_Date.GetLastYMDay(DteLoc_Now, -1)
                                        Else
                                            DteLoc_Now = Cls_Date.GetDateTimeAddMonth(DteLoc_Now, -1, IntLoc_Day)
                                        End If
                                    End If
                                End If
                            End If
                            ' Setting Text does not raise LostFocus, so the print aggregation date
                            ' is not refreshed from this new value until the billing date box
                            ' itself loses focus.
                            Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Text = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", DteLoc_Now)

                        Case Else

                            ' Clears the rejected closing day so an invalid value does not remain
                            ' on screen.
                            Cls_TextBox(IndexVal).SetTextBox.Text = Nothing
                            Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Text = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Now)
                    End Select

                ' Copied verbatim without any date check, so whatever text the billing date box
                ' holds becomes the aggregation date.
                Case NSD_PG_TextBox_Index.Index_SeikyuDay
                    '【お支払期日】
                    'お支払期日を印刷集計日へ転記
                    Cls_TextBox(NSD_PG_TextBox_Index.Index_PrintSimeDay).SetTextBox.Text = Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Text

                ' Both customer boxes share one lookup path, and IndexVal decides which box and
                ' label are updated.
                Case NSD_PG_TextBox_Index.Index_Customer1, _
                     NSD_PG_TextBox_Index.Index_Customer2
                    '【取引先１.２】

                    If String.IsNullOrEmpty(Cls_TextBox(IndexVal).SetTextBox.Text) Then

                        Select Case IndexVal

                            Case NSD_PG_TextBox_Index.Index_Customer1
                                ' Returning here skips the search and the help list, so an empty
                                ' box means no customer filter.
                                Lbl_Customer1_Help.Text = StrCst_CustomerNothing
                            Case NSD_PG_TextBox_Index.Index_Customer2
                                Lbl_Customer2_Help.Text = StrCst_CustomerNothing
                        End Select
                        Exit Sub
                    End If

                    ' Called with the text box before its text is read below, so any change it
                    ' makes to that text becomes the search key.
                    Call SetAutoNoCount(Cls_CustomerFileInfo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, 0, Nothing, Cls_TextBox(IndexVal).SetTextBox)

                    ' Single element use kind filter passed to the search, holding only USE_OK.
                    Dim UseKindCanInfo(0) As NSDDataFile.NSD_DATA_USE_KIND
                    UseKindCanInfo(0) = NSDDataFile.NSD_DATA_USE_KIND.USE_OK

                    '取引先データを検索して表示する
                    Dim ItemSearchKeyInfo() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                    Dim StrLoc_CustomerNo As String = Cls_TextBox(IndexVal).SetTextBox.Text
                    '検索キーを指定して検索
                    ClsPub_DataFile.GetSearchOneData(Cls_CustomerFileInfo, 0, StrLoc_CustomerNo, 1, UseKindCanInfo, ItemSearchKeyInfo)

                    ' Stays False when the search finds no records or more than one, or when the
                    ' record cannot be read back, and each of these cases opens the help list.
                    Dim Blnloc_CustomerValid As Boolean = False
                    '要素数をチェック
                    If (Not ItemSearchKeyInfo Is Nothing) AndAlso (ItemSearchKeyInfo.Length = 1) Then

                        'TextBox、Label（フォーカスがある方）に取引先情報を設定してする
                        IntCls_HelpTextBoxIndex = IndexVal
                        ' IntCls_HelpTextBoxIndex is assigned first because SetCustomerTextBox
                        ' takes its target box from that field rather than from a parameter.
                        Blnloc_CustomerValid = SetCustomerTextBox(ItemSearchKeyInfo(0).Int64_RecodeNo)
                    End If
                    '取引先が許可されていない場合（無効な取引先）は一覧画面表示
                    If Blnloc_CustomerValid = False Then
                        '一覧ボタンを実行
                        Btn_HelpList_Click_Sub(IndexVal)
                    End If


                Case NSD_PG_TextBox_Index.Index_CustomerGroup
                    '【取引先グループ】
                    If Cls_CustomerGroupList Is Nothing = True Then Exit Sub

                    ' Non-numeric text leaves 0, while numeric text too large for Integer throws
                    ' in the conversion, and the outer Catch then ends the handler with nothing
                    ' written.
                    Dim IntLoc_GroupNo As Integer = 0
                    If IsNumeric(Cls_TextBox(IndexVal).SetTextBox.Text) = True Then
                        IntLoc_GroupNo = CType(Cls_TextBox(IndexVal).SetTextBox.Text, Integer)
                    End If

                    Select Case IntLoc_GroupNo
                        ' Valid numbers run from 0 to the item count minus 1, so with 5 items an
                        ' entry of 7 or -1 becomes 0.
                        Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                            IntLoc_GroupNo = 0
                        Case Else
                    End Select

                    ' Writes the clamped number back so the box always shows the group that was
                    ' actually applied.
                    Cls_CustomerGroupList.GroupNoCodeTextBox.SetTextBox.Text = IntLoc_GroupNo
                    ' Group 0 means no group is selected, so item 0's name is never displayed.
                    If IntLoc_GroupNo = 0 Then
                        Cls_CustomerGroupList.GroupNameLabel.Text = "グループ指定なし"
                    Else
                        Cls_CustomerGroupList.GroupNameLabel.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntLoc_GroupNo).Str_Name
                    End If

                ' The two print date boxes need no processing when they lose focus.
                Case NSD_PG_TextBox_Index.Index_PrintSimeDay
                    '【印刷集計日】

                Case NSD_PG_TextBox_Index.Index_PrintOutDay

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the customer record by record number, writes its Str_No into the box at
    ''' IntCls_HelpTextBoxIndex and its Str_RName into the matching label, and returns True only
    ''' when a record came back. If the index is neither customer box, only the text box is updated.
    ''' </summary>
    Private Function SetCustomerTextBox(ByVal Int64Val_RecodeNo As Int64) As Boolean

        Dim BlnLoc_GetData As Boolean = False

        Try

            Dim ClsLoc_Customer As NSDSystemTable.NSDTbl_CustomerCommonInfo = GetCustomerData(Int64Val_RecodeNo)
            ' A Nothing result, from a failed or empty read, leaves the box unchanged and returns
            ' False.
            If ClsLoc_Customer Is Nothing = False Then

                Cls_TextBox(IntCls_HelpTextBoxIndex).SetTextBox.Text = ClsLoc_Customer.Str_No
                Select Case IntCls_HelpTextBoxIndex
                    Case NSD_PG_TextBox_Index.Index_Customer1
                        Lbl_Customer1_Help.Text = ClsLoc_Customer.Str_RName
                    Case NSD_PG_TextBox_Index.Index_Customer2
                        Lbl_Customer2_Help.Text = ClsLoc_Customer.Str_RName
                End Select
                '取得成功
                BlnLoc_GetData = True
            End If

        Catch ex As Exception

        End Try

        Return BlnLoc_GetData
    End Function

    ''' <summary>
    ''' Read_DataFile fills ObjLoc_Data by reference from the customer file at the given record
    ''' number. The count returned in IntLoc_Pow is discarded.
    ''' </summary>
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Int64) As NSDSystemTable.NSDTbl_CustomerCommonInfo

        Dim ObjLoc_Data As Object = Nothing
        Try

            Dim IntLoc_Pow As Integer = 0
            ClsPub_DataFile.Read_DataFile(ObjLoc_Data, IntLoc_Pow, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, Nothing)

        Catch ex As Exception

        End Try

        ' The cast sits outside the Try, so an object of another type throws to the caller. A read
        ' that throws before filling the object returns Nothing.
        Return CType(ObjLoc_Data, NSDSystemTable.NSDTbl_CustomerCommonInfo)
    End Function

    ''' <summary>
    ''' Same read pattern as GetCustomerData, but against the file in Cls_SaikenFileInfo, and it
    ''' passes the caller's change count variable through to Read_DataFile so the caller receives
    ''' the count that the read reports.
    ''' </summary>
    Private Function GetSaikenData(ByVal Int64Val_RecodeNo As Int64, ByRef IntRef32_ChangeCount As Integer) As NSDSystemTable.CYRIBEXTbl_Saiken

        Dim ObjLoc_Data As Object = Nothing
        Try

            ClsPub_DataFile.Read_DataFile(ObjLoc_Data, IntRef32_ChangeCount, Cls_SaikenFileInfo.FileNo, Int64Val_RecodeNo, Nothing)

        Catch ex As Exception

        End Try

        Return CType(ObjLoc_Data, NSDSystemTable.CYRIBEXTbl_Saiken)
    End Function

    '画面項目をキー入力移動する
    Private Sub TextKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' Handles arrow and Enter movement between the text boxes and the help list key. Up and
        ' Shift+Enter move back, while Down and plain Enter move forward.
        Try

            Select Case e.KeyCode

                ' The help list key code comes from system settings, so it is compared against the
                ' configured value rather than against a fixed key.
                Case (ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
                    'ヘルプ一覧キー
                    Dim ClsLoc_TextBox As NSDTextBox = CType(sender, NSDTextBox)
                    If ClsLoc_TextBox.SetButton Is Nothing = False Then
                        ' Clicks the box's own help button, which reaches the same path as a mouse
                        ' click on it.
                        ClsLoc_TextBox.SetButton.PerformClick()
                    End If
                    ClsLoc_TextBox = Nothing

                    ' Returning here stops the help key from also being treated as a movement key
                    ' below.
                    Exit Sub
            End Select


            ' 0 means no movement, 1 means up and 2 means down, and any other key leaves 0 so
            ' focus stays where it is.
            Dim IntLoc_NextPosition As Integer = 0
            Select Case e.KeyCode

                Case Keys.Up
                    IntLoc_NextPosition = 1

                Case Keys.Down
                    IntLoc_NextPosition = 2

                Case Keys.Enter
                    If e.Shift = True Then
                        IntLoc_NextPosition = 1
                    Else
                        IntLoc_NextPosition = 2
                    End If

                Case Else
                    'None
            End Select

            Dim NowInputIndexNo As NSD_PG_TextBox_Index = GetTextIndexNo(sender)
            ' -1 means there is no next text box, either because the key was not a movement key or
            ' because focus leaves the text boxes.
            Dim NextInputIndexNo As NSD_PG_TextBox_Index = -1          '-1：次に入力する項目はない

            Select Case IntLoc_NextPosition
                Case 1
                    '１つ上へ移動

                    Select Case NowInputIndexNo

                        ' Up on the first field leaves NextInputIndexNo at -1, so focus does not
                        ' move.
                        Case NSD_PG_TextBox_Index.Index_SeikyuSime
                            '●先頭

                        Case NSD_PG_TextBox_Index.Index_SeikyuDay
                            '"請求締日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_SeikyuSime

                        Case NSD_PG_TextBox_Index.Index_Customer1
                            '"請求日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_SeikyuDay

                        Case NSD_PG_TextBox_Index.Index_Customer2
                            '"取引先１"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_Customer1

                        Case NSD_PG_TextBox_Index.Index_CustomerGroup
                            '"取引先２"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_Customer2

                        Case NSD_PG_TextBox_Index.Index_PrintSimeDay
                            '"取引先グループ"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_CustomerGroup

                        Case NSD_PG_TextBox_Index.Index_PrintOutDay
                            '"印刷集計日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_PrintSimeDay

                    End Select

                Case 2
                    '１つ下へ移動

                    Select Case NowInputIndexNo

                        Case NSD_PG_TextBox_Index.Index_SeikyuSime
                            '●"請求日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_SeikyuDay

                        Case NSD_PG_TextBox_Index.Index_SeikyuDay
                            '"取引先１"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_Customer1

                        Case NSD_PG_TextBox_Index.Index_Customer1
                            '"取引先２"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_Customer2

                        Case NSD_PG_TextBox_Index.Index_Customer2
                            '"取引先グループ"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_CustomerGroup

                        Case NSD_PG_TextBox_Index.Index_CustomerGroup
                            '"印刷集計日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_PrintSimeDay

                        Case NSD_PG_TextBox_Index.Index_PrintSimeDay
                            '"印刷日"へ移動
                            NextInputIndexNo = NSD_PG_TextBox_Index.Index_PrintOutDay

                        ' Leaving the last text box goes to whichever print style option is
                        ' checked, with option 03 used when neither 01 nor 02 is checked.
                        Case NSD_PG_TextBox_Index.Index_PrintOutDay
                            If RB_PrintStyle01.Checked = True Then
                                RB_PrintStyle01.Focus()
                            ElseIf RB_PrintStyle02.Checked = True Then
                                RB_PrintStyle02.Focus()
                            Else
                                RB_PrintStyle03.Focus()
                            End If

                    End Select

                Case Else
                    'None
            End Select

            ' Focus moves only for a real target index, which keeps the -1 sentinel from indexing
            ' Cls_TextBox.
            If NextInputIndexNo <> -1 Then
                Cls_TextBox(NextInputIndexNo).SetTextBox.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Walks the box's LabelCtrlList and recolors only the entries that are group boxes. Gaining
    ''' focus uses the box's own GotFocus_LabelColor, and losing focus returns the border to white.
    ''' </summary>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As NSDTextBox, ByVal BlnVal_GotFocus As Boolean)

        Try

            With ClsRef_TextBox
                If .LabelCtrlList Is Nothing = False Then
                    For index As Integer = 0 To .LabelCtrlList.Count - 1
                        If TypeOf .LabelCtrlList(index) Is SyneLin.NSDGroupBox Then
                            With CType(.LabelCtrlList(index), SyneLin.NSDGroupBox)
                                If BlnVal_GotFocus = True Then
                                    .BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If
                                ' Forces an immediate repaint so the border changes before focus
                                ' handling continues.
                                .Update()
                            End With
                        End If
                    Next
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Maps a sender to its Cls_TextBox position. A text box matches itself, and a Button matches
    ''' the SetButton of an entry, so help buttons resolve to their field. Any other sender, or no
    ''' match at all, gives -1.
    ''' </summary>
    Private Function GetTextIndexNo(ByVal sender As Object) As NSD_PG_TextBox_Index

        Dim Index_No As NSD_PG_TextBox_Index = -1
        Try

            ' The loop variable is typed as the index enum so the result can be returned without a
            ' cast.
            For index As NSD_PG_TextBox_Index = 0 To Cls_TextBox.Length - 1
                If TypeOf sender Is NSDTextBox Then
                    If Object.Equals(sender, Cls_TextBox(index)) = False Then
                        Continue For
                    End If
                    Index_No = index
                    Exit For

                ElseIf TypeOf sender Is Button Then

                    If Object.Equals(sender, Cls_TextBox(index).SetButton) = True Then
                        Index_No = index
                        Exit For
                    End If

                End If
            Next

        Catch ex As Exception

        End Try

        Return Index_No
    End Function

    ''' <summary>
    ''' Option buttons have no help list, so the help list key entry is set to False while focus is
    ''' here.
    ''' </summary>
    Private Sub RB_PrintStyle_GotFocus(sender As Object, e As System.EventArgs) Handles RB_PrintStyle02.GotFocus, RB_PrintStyle01.GotFocus, RB_PrintStyle03.GotFocus
        Try
            '関数キー一覧カラー設定（初期化）
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            '枠をオレンジ色で囲う
            GB_PrintStyle.BorderColor = Cls_GotFocus_LabelColor
            GB_PrintStyle.Update()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets to white, the same default that TextBox_BorderColor uses for text boxes.
    ''' </summary>
    Private Sub RB_PrintStyle_LostFocus(sender As Object, e As System.EventArgs) Handles RB_PrintStyle02.LostFocus, RB_PrintStyle01.LostFocus, RB_PrintStyle03.LostFocus
        Try

            '枠をデフォルトの色に戻す
            GB_PrintStyle.BorderColor = Color.White
            GB_PrintStyle.Update()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks Up and Down as input keys so the KeyDown handlers receive them, instead of the form's
    ''' default arrow handling moving among the radio buttons.
    ''' </summary>
    Private Sub RB_PrintStyle_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles RB_PrintStyle02.PreviewKeyDown, RB_PrintStyle01.PreviewKeyDown, RB_PrintStyle03.PreviewKeyDown, RB_Check1.PreviewKeyDown, RB_Check2.PreviewKeyDown, RB_SeikyuZero01.PreviewKeyDown, RB_SeikyuZero02.PreviewKeyDown
        Try

            Select Case e.KeyCode

                Case Keys.Up, Keys.Down
                    'カーソルキー

                    e.IsInputKey = True

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Up returns to the print date box, and Down goes to the print check group when it is enabled,
    ''' otherwise to the zero balance group, always landing on the checked option.
    ''' </summary>
    Private Sub RB_PrintStyle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles RB_PrintStyle02.KeyDown, RB_PrintStyle01.KeyDown, RB_PrintStyle03.KeyDown
        Try

            Dim IntLoc_Position As Integer = 0
            Select Case e.KeyCode

                Case Keys.Up
                    IntLoc_Position = 1

                Case Keys.Down
                    IntLoc_Position = 2

                Case Keys.Enter
                    If e.Shift = True Then
                        IntLoc_Position = 1
                    Else
                        IntLoc_Position = 2
                    End If

                Case Else
                    'None
            End Select

            Select Case IntLoc_Position

                Case 1
                    '１つ上へ移動
                    '"印刷日"へ移動
                    Txt_PrintOutDay.Focus()

                Case 2
                    '１つ下へ移動
                    '"印刷確認"へ移動
                    If GB_PrintCheck.Enabled = True Then
                        ' Focuses the checked option so that moving focus does not also change the
                        ' selection.
                        If RB_Check1.Checked = True Then
                            RB_Check1.Focus()
                        Else
                            RB_Check2.Focus()
                        End If
                    Else
                        '"請求残ゼロ"へ移動
                        If RB_SeikyuZero01.Checked = True Then
                            RB_SeikyuZero01.Focus()
                        Else
                            RB_SeikyuZero02.Focus()
                        End If
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each of the three buttons raises this event when it becomes checked and again when it
    ''' becomes unchecked, so the shared sub runs after every change.
    ''' </summary>
    Private Sub RB_PrintStyle_CheckedChanged(sender As Object, e As System.EventArgs) Handles RB_PrintStyle02.CheckedChanged, RB_PrintStyle01.CheckedChanged, RB_PrintStyle03.CheckedChanged
        Try

            RB_PrintStyle_CheckedChanged_Sub()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The print check group is enabled only while style 01 is not checked, so choosing 01 disables
    ''' it and the navigation handlers then skip it.
    ''' </summary>
    Private Sub RB_PrintStyle_CheckedChanged_Sub()

        Try

            '印刷形式が「第C」の場合、印刷確認は無効にする
            GB_PrintCheck.Enabled = (RB_PrintStyle01.Checked = False)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same focus treatment as the print style group, applied to the print check group's border.
    ''' </summary>
    Private Sub RB_Check_GotFocus(sender As Object, e As System.EventArgs) Handles RB_Check1.GotFocus, RB_Check2.GotFocus
        Try
            '関数キー一覧カラー設定（初期化）
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            '枠をオレンジ色で囲う
            GB_PrintCheck.BorderColor = Cls_GotFocus_LabelColor
            GB_PrintCheck.Update()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the print check border to white when focus leaves either option.
    ''' </summary>
    Private Sub RB_Check_LostFocus(sender As Object, e As System.EventArgs) Handles RB_Check1.LostFocus, RB_Check2.LostFocus
        Try

            '枠をデフォルトの色に戻す
            GB_PrintCheck.BorderColor = Color.White
            GB_PrintCheck.Update()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Up returns to the checked print style option, with 03 as the fallback, and Down goes to the
    ''' checked zero balance option.
    ''' </summary>
    Private Sub RB_Check_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles RB_Check1.KeyDown, RB_Check2.KeyDown
        Try

            Dim IntLoc_Position As Integer = 0
            Select Case e.KeyCode

                Case Keys.Up
                    IntLoc_Position = 1

                Case Keys.Down
                    IntLoc_Position = 2

                Case Keys.Enter
                    If e.Shift = True Then
                        IntLoc_Position = 1
                    Else
                        IntLoc_Position = 2
                    End If

                Case Else
                    'None
            End Select

            Select Case IntLoc_Position

                Case 1
                    '１つ上へ移動
                    '"印刷形式"へ移動
                    If RB_PrintStyle01.Checked = True Then
                        RB_PrintStyle01.Focus()
                    ElseIf RB_PrintStyle02.Checked = True Then
                        RB_PrintStyle02.Focus()
                    Else
                        RB_PrintStyle03.Focus()
                    End If

                Case 2
                    '１つ下へ移動
                    '"請求残ゼロ"へ移動
                    If RB_SeikyuZero01.Checked = True Then
                        RB_SeikyuZero01.Focus()
                    Else
                        RB_SeikyuZero02.Focus()
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same focus treatment as the other option groups, applied to the zero balance border.
    ''' </summary>
    Private Sub RB_SeikyuZero_GotFocus(sender As Object, e As System.EventArgs) Handles RB_SeikyuZero01.GotFocus, RB_SeikyuZero02.GotFocus
        Try
            '関数キー一覧カラー設定（初期化）
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            '枠をオレンジ色で囲う
            GB_SeikyuZero.BorderColor = Cls_GotFocus_LabelColor
            GB_SeikyuZero.Update()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the zero balance border to white when focus leaves either option.
    ''' </summary>
    Private Sub RB_SeikyuZero_LostFocus(sender As Object, e As System.EventArgs) Handles RB_SeikyuZero01.LostFocus, RB_SeikyuZero02.LostFocus
        Try

            '枠をデフォルトの色に戻す
            GB_SeikyuZero.BorderColor = Color.White
            GB_SeikyuZero.Update()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The zero balance group ends the chain that these handlers cover. Up goes back to print check
    ''' when it is enabled, otherwise to print style.
    ''' </summary>
    Private Sub RB_SeikyuZero_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles RB_SeikyuZero01.KeyDown, RB_SeikyuZero02.KeyDown
        Try

            Dim IntLoc_Position As Integer = 0
            Select Case e.KeyCode

                Case Keys.Up
                    IntLoc_Position = 1

                Case Keys.Down
                    IntLoc_Position = 2

                Case Keys.Enter
                    If e.Shift = True Then
                        IntLoc_Position = 1
                    Else
                        IntLoc_Position = 2
                    End If

                Case Else
                    'None
            End Select

            Select Case IntLoc_Position

                Case 1
                    '１つ上へ移動

                    If GB_PrintCheck.Enabled = True Then
                        If RB_Check1.Checked = True Then
                            RB_Check1.Focus()
                        Else
                            RB_Check2.Focus()
                        End If
                    Else
                        If RB_PrintStyle01.Checked = True Then
                            RB_PrintStyle01.Focus()
                        ElseIf RB_PrintStyle02.Checked = True Then
                            RB_PrintStyle02.Focus()
                        Else
                            RB_PrintStyle03.Focus()
                        End If
                    End If

                ' Down and plain Enter have no target here, so focus stays on the zero balance
                ' option.
                Case 2
                    '１つ下へ移動

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only once it is attached with AddHandler. It clears the
    ''' help list key entry and shows the print message in the status bar.
    ''' </summary>
    Private Sub Btn_Out_GotFocus(sender As Object, e As System.EventArgs)
        Try
            '関数キー一覧カラー設定（初期化）
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            ToolStripStatusLabel1.Text = "データを印刷します。"

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only Up is marked as an input key here, so the KeyDown handler below never receives Down.
    ''' </summary>
    Private Sub Btn_Out_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try

            Select Case e.KeyCode

                Case Keys.Up
                    e.IsInputKey = True

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Up goes to print check when it is enabled, otherwise to print style, and the zero balance
    ''' group is not a target from here.
    ''' </summary>
    Private Sub Btn_Out_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Try

            Select Case e.KeyCode

                Case Keys.Up
                    '１つ上へ移動

                    If GB_PrintCheck.Enabled = True Then
                        If RB_Check1.Checked = True Then
                            RB_Check1.Focus()
                        Else
                            RB_Check2.Focus()
                        End If
                    Else
                        If RB_PrintStyle01.Checked = True Then
                            RB_PrintStyle01.Focus()
                        ElseIf RB_PrintStyle02.Checked = True Then
                            RB_PrintStyle02.Focus()
                        Else
                            RB_PrintStyle03.Focus()
                        End If
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub
End Class
