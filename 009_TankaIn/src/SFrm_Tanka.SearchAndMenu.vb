' Provides the search helpers and the menu and button handlers of the SFrm_Tanka form. Both
' helpers query the data file through ClsPub_DataFile with the first search definition in
' Cls_FileInfo. GetSearchOneDataNo looks for a value under the use kinds USE_OK, USE_STOP and
' USE_DELETE, in that order, and leaves the matching key in Cls_SearchKey. GetLastNo returns the
' largest number held in the first key field across those three kinds. The handlers open list,
' maintenance, color, about and group dialogs modally, save screen-size and input-size choices to
' the program ini through Mdl_SystemMain, and reapply fonts to the text boxes in Cls_MainCtrlInfo
' and Cls_SearchTextBox; most of them catch and ignore every exception, so a failure ends the
' handler quietly.
Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

#Region "検索情報取得"
    ''' <summary>
    ''' 検索情報の取得関数
    ''' </summary>
    ''' <param name="StrVal_Data"> [IN] 検索情報</param>
    ''' <returns>True:該当データあり False:該当データなし</returns>
    ''' <remarks>使用用途 続く;使用中;完了;削除をして データがあればその検索キーをCls_SearchKeyに設定して返す</remarks>
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean

        ' Searches for StrVal_Data as an exact key under each use kind in turn and stops at the
        ' first kind that returns a record, so a USE_OK match wins over a USE_STOP or USE_DELETE
        ' match with the same value. Only the first search definition of Cls_FileInfo (index 0) is
        ' used, and on success the found key is left in the form field Cls_SearchKey for the
        ' caller to read.
        Dim EnmLoc_UseKind As NSDDataFile.NSD_DATA_USE_KIND
        ' Stays False when nothing matches. An exception from any step is passed to the
        ' caller.
        GetSearchOneDataNo = False

        Dim InfoSearchData As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
        Dim Int_SerarchFieldCount As Integer
        Dim Int_Loop1 As Integer
        Dim EnmLoc_Styles() As NSDDataFile.NSD_SEARCH_GET_STYLE


        Try
            Int_SerarchFieldCount = 0
            Int_Loop1 = 0


            InfoSearchData = Cls_FileInfo.SearchInfo(Int_Loop1)
            Int_SerarchFieldCount = Cls_FileInfo.SearchInfo(Int_Loop1).FieldNames.Length

            ' One style per key field, all GET_EQUAL, so every field must match its search value
            ' exactly.
            ReDim EnmLoc_Styles(Int_SerarchFieldCount - 1)
            For Int_Loop2 As Integer = 0 To EnmLoc_Styles.Length - 1
                EnmLoc_Styles(Int_Loop2) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next

            '使用状況のループ

            For Int_UseL As Integer = 0 To 2
                Select Case Int_UseL
                    Case 0
                        EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                    Case 1
                        EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                    Case 2
                        EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                End Select
                ' The use kind is converted to text and padded with leading zeros to at least two
                ' characters; this prefix goes in front of StrVal_Data in every key field below.
                Dim StrLoc_UseKind As String = Convert.ToString(EnmLoc_UseKind).PadLeft(2, "0"c)

                Dim InfoSearchKey As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                ' ReDim creates Int_SerarchFieldCount items; a definition of three fields gives
                ' indexes 0 to 2, and every field receives the same single search value.
                ReDim InfoSearchKey.Item(Int_SerarchFieldCount - 1)
                For Int_Loop3 As Integer = 0 To Int_SerarchFieldCount - 1

                    InfoSearchKey.Item(Int_Loop3) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                    With InfoSearchKey.Item(Int_Loop3)
                        .FieldName = CStr(Cls_FileInfo.SearchInfo(Int_Loop1).FieldNames(Int_Loop3).Clone)
                        ReDim .SearchData(0)
                        ' For an input of "123" and a prefix of "01", each field searches for
                        ' "01123".
                        .SearchData(0) = StrLoc_UseKind & StrVal_Data
                    End With
                Next
                Dim ObjLoc_SearchKeyData As Object

                ' SetDataClassSearchKeyData converts the field list into the object form that
                ' GetArgumentInfo takes; the second key argument there is Nothing, so this is a
                ' single-key lookup.
                ObjLoc_SearchKeyData = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, InfoSearchKey)

                Dim InfoSearchArgument As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                InfoSearchArgument = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Int_Loop1, 0, ObjLoc_SearchKeyData, InfoSearchData, Nothing, -1)

                ' Asks for at most one record; only InfoLoc_DataKey(0) is read below.
                Dim StrLoc_Reserved_GetCount As Int32 = 1
                Dim InfoLoc_DataKey() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                Dim BlnLoc_Ret As Boolean
                BlnLoc_Ret = ClsPub_DataFile.GetInputSearchKeyData(InfoSearchArgument, EnmLoc_Styles,
                                                                             InfoSearchData, Int_Loop1, InfoLoc_DataKey, StrLoc_Reserved_GetCount,
                                                                            NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)

                If BlnLoc_Ret = True Then
                    ' A non-null but empty array would throw on index 0, and the exception is
                    ' passed to the caller.
                    If InfoLoc_DataKey Is Nothing = False Then
                        Cls_SearchKey = Nothing
                        ' The key is kept in the shared form field, and Exit For skips the
                        ' remaining use kinds.
                        Cls_SearchKey = InfoLoc_DataKey(0)
                        GetSearchOneDataNo = True
                        Exit For
                    End If

                End If


            Next

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 得意先の最終№取得関数
    ''' </summary>
    ''' <returns>最終№</returns>
    ''' <remarks></remarks>
    Private Function GetLastNo() As Decimal
        ' For each use kind, asks for one record with GET_LT styles and a pair of keys built from
        ' that kind's prefix and the next one. It then reads the found record's first key field as
        ' a number and keeps the largest value over all three kinds.
        Dim EnmLoc_UseKind As NSDDataFile.NSD_DATA_USE_KIND

        ' Returns 0 when no record is found. If an exception occurs, it is passed to the
        ' caller.
        GetLastNo = 0D
        Dim Int_SerarchFieldCount As Integer
        Dim Int_Loop1, Int_Loop2 As Integer
        Dim InfoSearchData As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
        Dim EnmLoc_Styles() As NSDDataFile.NSD_SEARCH_GET_STYLE

        Try
            Int_SerarchFieldCount = 0
            Int_Loop1 = 0

            ' This inner catch passes every exception on to the outer catch, which passes it
            ' to the caller.
            Try
                InfoSearchData = Cls_FileInfo.SearchInfo(Int_Loop1)
                Int_SerarchFieldCount = Cls_FileInfo.SearchInfo(Int_Loop1).FieldNames.Length

                ' Every field uses GET_LT here, unlike the GET_EQUAL lookup in GetSearchOneDataNo.
                ReDim EnmLoc_Styles(Int_SerarchFieldCount - 1)
                For Int_Loop2 = 0 To EnmLoc_Styles.Length - 1
                    EnmLoc_Styles(Int_Loop2) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                Next

                '使用状況のループ
                For Int_UseL As Integer = 0 To 2
                    Select Case Int_UseL
                        Case 0
                            EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        Case 1
                            EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                        Case 2
                            EnmLoc_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                    End Select

                    Dim StrLoc_UseKind(1) As String
                    ' Key 0 gets the prefix of the next use kind value and key 1 gets the kind's
                    ' own prefix; if the kind's value is 2, key 0 holds "03" and key 1 holds "02".
                    ' No value follows the prefix, so the search is bounded only by the two use
                    ' kind prefixes.
                    StrLoc_UseKind(0) = Convert.ToString(EnmLoc_UseKind + 1).PadLeft(2, "0"c)
                    StrLoc_UseKind(1) = Convert.ToString(EnmLoc_UseKind).PadLeft(2, "0"c)

                    Dim InfoSearchKey(1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO


                    '検索キーの情報を設定する
                    '少ないほうを検索する
                    For Int_KeyNo As Integer = 0 To InfoSearchKey.Length - 1
                        InfoSearchKey(Int_KeyNo) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                        ReDim InfoSearchKey(Int_KeyNo).Item(Int_SerarchFieldCount - 1)
                        For Int_FieldNo As Integer = 0 To Int_SerarchFieldCount - 1

                            InfoSearchKey(Int_KeyNo).Item(Int_FieldNo) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                            With InfoSearchKey(Int_KeyNo).Item(Int_FieldNo)
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(Int_Loop1).FieldNames(Int_FieldNo).Clone)
                                ReDim .SearchData(0)
                                .SearchData(0) = StrLoc_UseKind(Int_KeyNo)
                            End With
                        Next

                    Next


                    Dim ObjLoc_SearchKeyData(1) As Object

                    'SearchKeyをSetDataClassで(ユーザーの扱いやすい形式に)変換する
                    ObjLoc_SearchKeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, InfoSearchKey(0))
                    ObjLoc_SearchKeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, InfoSearchKey(1))


                    Dim InfoSearchArgument As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                    ' The next kind's prefix goes in as the first key object and the kind's own
                    ' prefix as the second, which is the argument that GetSearchOneDataNo leaves
                    ' as Nothing.
                    InfoSearchArgument = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Int_Loop1, 0, ObjLoc_SearchKeyData(0), InfoSearchData, ObjLoc_SearchKeyData(1), -1)

                    Dim StrLoc_Reserved_GetCount As Int32 = 1
                    Dim InfoLoc_DataKey() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                    Dim BlnLoc_Ret As Boolean
                    BlnLoc_Ret = ClsPub_DataFile.GetInputSearchKeyData(InfoSearchArgument, EnmLoc_Styles,
                                                                                 InfoSearchData, Int_Loop1, InfoLoc_DataKey, StrLoc_Reserved_GetCount,
                                                                                NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)


                    If BlnLoc_Ret = True Then
                        If InfoLoc_DataKey Is Nothing = False Then

                            Dim Obj As Object = Nothing
                            Dim Int64Loc_ChangeCnt() As Int64 = Nothing

                            ' The search yields only a record number, so the record itself is read
                            ' using the first entry of Int32Cls_ChangeCount. A failed read skips
                            ' this use kind and leaves the result unchanged.
                            If ClsPub_DataFile.Read_DataFile(Obj, Int32Cls_ChangeCount(0), Cls_FileInfo.FileNo, InfoLoc_DataKey(0).Int64_RecodeNo, Int64Loc_ChangeCnt) = True Then

                                Dim ObjLoc_Data As Object() = Nothing

                                ' GetSearchKeyDataValue extracts the values of the search
                                ' definition's fields from the record; only the first value is
                                ' used, as text.
                                ClsPub_DataFile.GetSearchKeyDataValue(Obj, Cls_FileInfo.SearchInfo(Int_Loop1).FieldNames, ObjLoc_Data)
                                Dim Int64Loc_Cnt As String = CStr(ObjLoc_Data(0))

                                'マスターテーブルの場合
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) = True Then

                                    If Int64Loc_Cnt.Length > ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                        'マスター数の場所にデータを挿入する
                                        Int64Loc_Cnt = Int64Loc_Cnt.Insert(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                                    End If
                                End If

                                ' A Decimal holds the number exactly, so long numbers compare
                                ' as they are.
                                If GetLastNo < Convert.ToDecimal(Int64Loc_Cnt) Then
                                    GetLastNo = Convert.ToDecimal(Int64Loc_Cnt)
                                End If

                            End If
                        End If

                    End If

                Next

            Catch ex As Exception
                Throw
            End Try

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region
#Region "メニューイベント"
    ''' <summary>
    ''' ヘルプ一覧 マスターを表示するためのコントロール
    ''' </summary>
    Private Sub Btn_HelpList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HelpList.Click

        Try

            ' Any exception from the list dialog is caught and ignored here, so the click never
            ' raises it.
            Btn_HelpList_Click_Sub()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ヘルプ一覧 マスターを表示するためのコントロール
    ''' </summary>
    Private Sub Btn_HelpList_Click_Sub()
        Try



            Using Dialog_HelpList As New SFrm_HelpList

                With Dialog_HelpList
                    ' The list is opened on the same file and search definition as this form, with
                    ' UseKind set to True.
                    .Title = StrCls_MyTableListName & "一覧"
                    .FileInfo = Cls_FileInfo
                    .SearchInfoNo = IntCls_SearchInfoNo
                    .UseKind = True
                    .FontSizeRate = SngCls_FontRate

                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Clone gives the form its own array, separate from the dialog's, which is
                        ' disposed at End Using.
                        Cls_SearchKeyList = CType(.SearchKeyList.Clone, NSDDataFile.NSD_DATA_SearchKeyInfo())
                        With NUD_DispData

                            ' The count label shows how many keys were chosen in the list.
                            SetLbl_MaxDataCount(Cls_SearchKeyList.Length)
                            ' Assigning 1 to a value that is already 1 changes nothing, so in that
                            ' case the first record is displayed by a direct call; from any other
                            ' position the control is moved to 1.
                            If .Value = 1 Then
                                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
                            Else
                                .Value = 1
                            End If
                            ' With exactly one result, focus moves to the first input text box,
                            ' provided the controls exist.
                            If Cls_SearchKeyList.Length = 1 Then
                                If Cls_MainCtrlInfo Is Nothing = False Then
                                    If Cls_MainCtrlInfo.Cls_TextBox(0).SetTextBox Is Nothing = False Then
                                        Cls_MainCtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
                                    End If
                                End If
                            End If
                        End With
                    End If
                End With
            End Using
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ヘルプ一覧 マスターメンテナンスを表示するためのコントロール
    ''' </summary>
    Private Sub Btn_HelpList_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HelpList_Write.Click
        Try
            Btn_HelpList_Write_Click_Sub()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ヘルプ一覧 マスターメンテナンスを表示するためのコントロール
    ''' </summary>
    Private Sub Btn_HelpList_Write_Click_Sub()
        Try

            ' Only the customer and goods styles open a maintenance form; any other style opens
            ' nothing but still refreshes the count below.
            Select Case IntCls_SearchDataStyle

                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                    Using FrmLoc_Write As New SFrm_CustomerMain
                        With FrmLoc_Write
                            ' CallDenpyouIn is set before the form is shown modally; the form is
                            ' disposed at End Using.
                            .CallDenpyouIn = True
                            .ShowDialog(Me)
                        End With
                    End Using
                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                    Using FrmLoc_Write As New SFrm_GoodsMain
                        With FrmLoc_Write
                            .CallDenpyouIn = True
                            .ShowDialog(Me)
                        End With
                    End Using

            End Select

            ' Runs after the maintenance form closes, so the label shows the USE_OK record count
            ' as it stands at that point, not the number of keys chosen in the help list.
            SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_OK))

        Catch ex As Exception

        End Try
    End Sub
    Private Sub FromShow_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' DirectCast throws if sender is not a Button, and the catch below ignores the
            ' exception.
            Dim Btn_Loc As Windows.Forms.Button = DirectCast(sender, Windows.Forms.Button)

            Dim EnmLoc_TableNo As NSDSystemTable.TableNo

            ' A button with no Tag does nothing; otherwise the Tag must hold an
            ' NSD_PG_WriteButtonInfo, whose Int_TableNo selects the action.
            If Btn_Loc.Tag Is Nothing = True Then

                Exit Try

            End If
            EnmLoc_TableNo = CType(Btn_Loc.Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Int_TableNo
            Select Case EnmLoc_TableNo

                ' These table numbers, and any number not listed, lead to no action; only
                ' Tbl_CustomerGroup opens a dialog, shown modally.
                Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri,
                         NSDSystemTable.TableNo.Tbl_OtodokeInfo, NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_KaguEigyousyo

                Case NSDSystemTable.TableNo.Tbl_CustomerGroup
                    Using CustomerGroupList As New Dialog_GroupInfo

                        With CustomerGroupList
                            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                            End If
                        End With
                    End Using


            End Select


        Catch ex As Exception

        End Try

    End Sub

#Region "共通メニュー"
#Region "書込みメニューのクリックイベント"
    ''' <summary>
    ''' 書込み実行メニューのクリックイベント
    ''' </summary>
    Private Sub TSMI_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Write.Click
        Try

            ' WriteData does the saving, and any exception that escapes it is ignored by this
            ' handler.
            WriteData()

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "新規メニューのクリックイベント"
    ''' <summary>
    ''' 新規メニューのクリックイベント
    ''' </summary>
    Private Sub TSMI_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_New.Click
        Try
            ClearData(True)

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "終了メニューのクリックイベント"
    ''' <summary>
    ''' 終了メニューのクリックイベント
    ''' </summary>
    Private Sub TSMI_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_End.Click
        Try

            PgEnd()
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "表示設定メニューのクリックイベント"
#Region "表示設定メニューのチェック状態"
    ''' <summary>
    ''' ポップアップメニューの寸法情報のチェックを設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_Visible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Visible.Click
        Try

            ' The check marks and point-size captions are rebuilt on each click, so they follow
            ' the current settings in ClsPub_PgInfo.
            SetChecked_TSMI_Visible_Info()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            Dim EnmLoc_DispSize As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE
            Dim EnmLoc_InputTxtSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE
            Dim BlnLoc_Checked() As Boolean
            EnmLoc_DispSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize

            ' Four flags are built for screen-size values 0 to 3, but only three items are set;
            ' for example, a size of value 1 checks only TSMI_Size_Middle.
            ReDim BlnLoc_Checked(4 - 1)

            '画面サイズのチェック状態を設定する
            For Int_Loop1 As Integer = 0 To BlnLoc_Checked.Length - 1
                BlnLoc_Checked(Int_Loop1) = (EnmLoc_DispSize = CType(Int_Loop1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE))
            Next

            TSMI_Size_Normal.Checked = BlnLoc_Checked(0)
            TSMI_Size_Middle.Checked = BlnLoc_Checked(1)
            TSMI_Size_Large.Checked = BlnLoc_Checked(2)

            EnmLoc_InputTxtSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

            ' Six flags cover input-size values 0 to 5, one per menu item; value k checks item
            ' k+1, so a value of 2 checks TSMI_InputTxtSize_03.
            ReDim BlnLoc_Checked(6 - 1)

            'Int_InputTextSize 入力文字の大きさ
            '入力文字の大きさのチェック状態を設定する
            For Int_Loop1 As Integer = 0 To BlnLoc_Checked.Length - 1
                BlnLoc_Checked(Int_Loop1) = (EnmLoc_InputTxtSize = CType(Int_Loop1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE))
            Next


            ' The first item keeps a fixed caption. The other five show the point size that
            ' GetTextFontSize returns for the current screen size and SIZE_01 to SIZE_05, so their
            ' captions change when the screen size does.
            TSMI_InputTxtSize_01.Text = "標準"
            TSMI_InputTxtSize_02.Text = GetTextFontSize(EnmLoc_DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(EnmLoc_DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(EnmLoc_DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(EnmLoc_DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(EnmLoc_DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"

            TSMI_InputTxtSize_01.Checked = BlnLoc_Checked(0)
            TSMI_InputTxtSize_02.Checked = BlnLoc_Checked(1)
            TSMI_InputTxtSize_03.Checked = BlnLoc_Checked(2)
            TSMI_InputTxtSize_04.Checked = BlnLoc_Checked(3)
            TSMI_InputTxtSize_05.Checked = BlnLoc_Checked(4)
            TSMI_InputTxtSize_06.Checked = BlnLoc_Checked(5)
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "入力文字の大きさ"
#Region "入力文字の大きさメニュークリックイベント"
    ''' <summary>
    ''' 入力文字の大きさメニュークリックイベント
    ''' </summary>
    Private Sub TSMI_InputTxtSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click

        Try

            ' The ini is read back into ClsPub_PgInfo before the one value is changed and written,
            ' so the write starts from the file's current contents.
            Mdl_SystemMain.ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            ' The chosen size comes from the clicked item's Tag, which must hold an
            ' NSD_TEXT_INPUT_TEXT_SIZE value.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
            Mdl_SystemMain.WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' Unlike a screen-size change, the new input size is applied at once, without a
            ' restart.
            ChangeDispFontSize()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' 入力文字表示フォントサイズ変更の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeDispFontSize()
        Dim SngLoc_FontSize As Single
        Try
            ' Called after the ini write, so the size reflects the choice just stored.
            SngLoc_FontSize = GetTextFontSize()

            If Cls_MainCtrlInfo Is Nothing = False Then
                If Cls_MainCtrlInfo.Cls_TextBox Is Nothing = False Then
                    For Int_Loop2 As Integer = 0 To Cls_MainCtrlInfo.Cls_TextBox.Length - 1
                        With Cls_MainCtrlInfo.Cls_TextBox(Int_Loop2)
                            ' Each box gets a new Font in its existing family at the new size, and
                            ' InputTextSize is set to the stored choice; a text box array that is
                            ' Nothing is skipped.
                            .SetInputFont = New Font(.SetTextBox.Font.FontFamily, SngLoc_FontSize)
                            .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                        End With
                    Next
                End If
            End If
            If Cls_SearchTextBox Is Nothing = False Then
                'データコンボのフォント設定
                For Int_Loop2 As Integer = 0 To Cls_SearchTextBox.Length - 1
                    With Cls_SearchTextBox(Int_Loop2)
                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, SngLoc_FontSize)
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                    End With
                Next

            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region
#End Region
#Region "表示色メニュークリックイベント"
    Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            ' The color dialog is shown modally and then disposed; nothing is read back from it
            ' here.
            Using Dialog_ColorInstance As New Dialog_Color

                With Dialog_ColorInstance

                    .ShowDialog(Me)

                End With
            End Using


        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "画面サイズ"
#Region "画面サイズメニュークリックイベント"
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click
        Try
            '警告メッセージ出す

            If NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbNewLine &
                   "画面サイズを変更します。よろしいですか？", MessageBoxButtons.YesNo, Nothing,
                  MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then

                Mdl_SystemMain.ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                ' The size comes from the clicked item's Tag, read after the ini is reloaded, as
                ' in TSMI_InputTxtSize_Click.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, Windows.Forms.ToolStripMenuItem).Tag, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                Mdl_SystemMain.WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

                If NSDMsgBox("プログラムを再起動します。" & vbNewLine &
               "よろしいですか？",
               MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then

                    ' BlnCls_Restart is set before Application.Restart, which closes the running
                    ' application and starts a new instance.
                    BlnCls_Restart = True
                    System.Windows.Forms.Application.Restart()
                End If

            End If

        Catch ex As Exception
            ' Unlike the other handlers, this one shows the exception message to the user.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try

    End Sub


#End Region
#End Region

#End Region

#End Region
#Region "番号入れ替え"
    ''' <summary>
    ''' 番号入れ替えのメニュークリックイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_ChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_ChangeNo.Click
        Try

        Catch ex As Exception

        End Try

    End Sub
#End Region
#End Region

#Region "ヘルプメニュークリック"
    ''' <summary>
    ''' ヘルプメニュークリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Contents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click

        Try
            ' Process.Start hands the address to the shell's default handler, and a failure is
            ' caught and ignored.
            System.Diagnostics.Process.Start(StrCls_Help_Url)

        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "使用変更のマニュアルメニュークリック"
    ''' <summary>
    '''  使用変更のマニュアルメニュークリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click

        Try

            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)

        Catch ex As Exception

        End Try


    End Sub

#End Region
#Region "ホームページのメニュークリック"
    ''' <summary>
    ''' ホームページのメニュークリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_HP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click

        Try
            System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "バージョン情報"
    ''' <summary>
    ''' バージョン情報メニュークリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click

        Try

            ' The about dialog is shown modally and disposed at End Using.
            Using InfoVer As New SFrm_About

                With InfoVer

                    .ShowDialog(Me)

                End With
            End Using

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "共通メニュー"
#Region "書込みボタンの使用不可"
    ''' <summary>
    ''' 書込みボタンの使用可、不可を設定します
    ''' </summary>
    ''' <param name="BlnVal_Enabled">[IN]True:使用可 False:使用不可</param>
    ''' <remarks></remarks>
    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
        Try

            ' Only the write menu item is switched.
            TSMI_Write.Enabled = BlnVal_Enabled
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "他画面情報の設定"
    ''' <summary>
    ''' 他画面情報の設定
    ''' </summary>
    ''' <param name="BlnVal_Set">[IN]True:設定 False:設定解除</param>
    ''' <remarks></remarks>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)
        Dim EnmLoc_TableNo As NSDSystemTable.TableNo
        Try

            ' With False, each slot's form is disposed and cleared, empty slots are skipped, and
            ' the array itself is set to Nothing.
            If BlnVal_Set = False Then
                If Cls_OtherForm Is Nothing = False Then

                    For Int_Loop1 As Integer = 0 To Cls_OtherForm.Length - 1

                        If Cls_OtherForm(Int_Loop1) Is Nothing = True Then Continue For

                        '画面情報の破棄
                        If Cls_OtherForm(Int_Loop1).Cls_Form Is Nothing = False Then
                            Cls_OtherForm(Int_Loop1).Cls_Form.Dispose()
                            Cls_OtherForm(Int_Loop1).Cls_Form = Nothing
                        End If

                        Cls_OtherForm(Int_Loop1) = Nothing

                    Next
                    Cls_OtherForm = Nothing
                End If
                '得意先グループリスト
                If Cls_CustomerGroupList Is Nothing = False Then
                    ' The handler is removed before Dispose, so the dialog no longer refers back
                    ' to this form's method.
                    RemoveHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                    Cls_CustomerGroupList.Dispose()

                    Cls_CustomerGroupList = Nothing
                End If

            ElseIf BlnVal_Set = True Then

                ' ReDim with MaxIndex as the upper bound creates MaxIndex + 1 slots, all Nothing.
                ReDim Cls_OtherForm(NSDSystemTable.TableNo.MaxIndex)

                ' Walks the table numbers from Tbl_ServerKanri to Tbl_Tanka; no case assigns a
                ' form, so every slot stays Nothing.
                For EnmLoc_TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.Tbl_Tanka
                    Select Case EnmLoc_TableNo

                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri, NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    End Select
                Next

                ' Because of the null check, repeated calls with True keep a single dialog and a
                ' single handler.
                If Cls_CustomerGroupList Is Nothing = True Then
                    Cls_CustomerGroupList = New Dialog_GroupInfo
                    AddHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' 得意先グループリスト画面の結果イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Event_CustomerGroupListResult(ByVal sender As Object, ByVal e As Integer)

        Try

            ' The sender must be the Dialog_GroupInfo that raised the event; otherwise the cast
            ' throws, and the exception is ignored.
            With CType(sender, Dialog_GroupInfo)


                ' The selected number is written to the dialog's own code box. Group 0 shows the
                ' fixed no-group text instead of a name.
                .GroupNoCodeTextBox.SetTextBox.Text = CStr(.SelectGroupNo)

                If .SelectGroupNo = 0 Then
                    .GroupNameLabel.Text = "グループ指定なし"
                Else

                    .GroupNameLabel.Text = .SelectGroupName
                End If

            End With
        Catch ex As Exception

        End Try

    End Sub
#End Region


#End Region


End Class
