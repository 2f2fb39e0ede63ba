' Loads one customer record into this form and moves between records through the display-number
' spinner NUD_DispData. A spinner change passes through a reentrancy-guarded handler into
' NUD_DispData_ValueChanged_Sub, which either clears the form for number 0 or has Disp_SearchData
' resolve a record number. That number comes from ClsPub_DataFile's search-key navigation, or from
' the called-up Cls_SearchKeyList when one is present. DataReadAndDisp then reads the linked
' tables, pushes each buffer into its controls and stores the record IDs, change counts and
' display number in class fields. IsGetCustomer checks whether an ID exists in the customer
' common-info file, which decides whether some code labels show the raw tag value. Each routine
' swallows exceptions in an empty Catch, so failures show only as message boxes or unchanged
' state.
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "クラス変数定義"

#End Region

#Region "変更チェック用の定義"

#End Region

#Region "NUD_DispData_KeyDown(KeyDownイベント)"
    Private Sub NUD_DispData_KeyDown(sender As Object, e As KeyEventArgs) Handles NUD_DispData.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter moves focus to the first text box of table 0; each link in that chain
                    ' is checked first, so an incompletely built control table makes the key do
                    ' nothing instead of throwing.
                    If Cls_MainCtrlInfo Is Nothing = True Then Exit Try
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(0) Is Nothing = True Then Exit Try
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox Is Nothing = True Then Exit Try
                    Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "NUD_DispData_ValueChanged(ValueChangedイベント)"
    Private Sub NUD_DispData_ValueChanged(sender As Object, e As EventArgs) Handles NUD_DispData.ValueChanged
        Try
            ' NUD_DispData_ValueChanged_Sub can set NUD_DispData.Value itself when reverting,
            ' which raises this event again; the flag makes that nested call return at once, so
            ' the revert does not trigger a second load or dialog.
            If BlnCls_NUD_DispData_ValueChanged_Flag = True Then Exit Sub
            BlnCls_NUD_DispData_ValueChanged_Flag = True

            Dim Nud As NumericUpDown = DirectCast(sender, NumericUpDown)
            '共通処理
            NUD_DispData_ValueChanged_Sub(CType(Nud.Value, Integer), CType(Nud.Maximum, Integer))

            Nud = Nothing

            BlnCls_NUD_DispData_ValueChanged_Flag = False
        Catch ex As Exception

        End Try
    End Sub

    '***********************************************************
    '*機能      :共通処理
    '*返り値    :なし
    '*機能説明  :データ表示番号の変更イベント(外部イベント)
    '*備考      :
    '***********************************************************
    Private Sub NUD_DispData_ValueChanged_Sub(IntVal_DataNo As Integer, ByVal IntVal_Max As Integer)
        ' Number 0 always means the empty new state. Without a called-up key list, the number goes
        ' unchanged to Disp_SearchData as a SelectNo position. With a list, the spinner is treated
        ' as 1-based and the list as 0-based, so spinner value 3 loads Cls_SearchKeyList(2).
        Try
            '呼び出し状態でない時
            If Cls_SearchKeyList Is Nothing _
            OrElse Cls_SearchKeyList.Length = 0 Then
                'All＆発生伝票営業所のデータ読み込み中
                If IntVal_DataNo = 0 Then
                    '先頭データの場合は、初期化を行う
                    ClearData(True)
                Else
                    '0以外の場合は、データの読み込みを行う
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo)
                End If
            Else
                ' In called-up mode, clearing drops back to a new record, so the user is asked
                ' first; in normal mode number 0 clears without asking.
                If IntVal_DataNo = 0 Then
                    If NSDMsgBox("呼び出しデータを初期化して、新規状態に戻します。" & vbNewLine & _
                                 "よろしいですか？", _
                                 MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                        '「はい」の場合は初期化を行う
                        ClearData(True)
                    Else
                        '「いいえ」の場合は、元の表示データ番号に戻す
                        If IntCls_DispDataNo <> -1 Then
                            ' IntCls_DispDataNo is set only after a successful DataReadAndDisp.
                            ' When it is -1, nothing is restored, the spinner stays at 0 without
                            ' clearing, and SetLbl_EditKind below still runs.
                            NUD_DispData.Value = IntCls_DispDataNo
                            ' Leaving here skips SetLbl_EditKind; the edit-kind label keeps
                            ' describing the record that is still on screen.
                            Exit Sub
                        End If
                    End If
                Else
                    '0以外の場合は、データの読み込みを行う
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo - 1)
                End If
            End If

            '''編集区分の表示
            SetLbl_EditKind()

        Catch ex As Exception

        Finally

        End Try
    End Sub
#End Region

#Region "Disp_SearchData(参照画面のデータ表示処理)"
    '***********************************************************
    '*機能      :参照画面の初期検索データの表示を行う
    '*返り値    :なし
    '*機能説明  :検索スタイルと、データ番号を元に初期検索データの表示を行う
    '*備考      :なし
    '***********************************************************
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As NSDClass.NSD_PG_SearchDataNoStyle, _
                                ByVal IntVal_DataNo As Integer)
        ' Turns a search style plus a data number into a record number, then loads it. The two
        ' messages tell the cases apart: "no data" means no record number could be resolved, and
        ' "cannot read" means one was found but DataReadAndDisp failed. Without Cls_FileInfo
        ' nothing happens and no message is shown.
        Try

            If Cls_FileInfo Is Nothing = True Then Exit Try

            Dim BlnLc_CallResult As Boolean
            ' The search-info entry chosen by IntCls_SearchInfoNo drives the key navigation here,
            ' and DataReadAndDisp uses the same entry's FieldNames to fill the search text boxes.
            Dim ClsLc_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)
            Dim Int64Lc_Rec As Int64

            '初期不要
            Int64Lc_Rec = 0
            BlnLc_CallResult = False

            '検索キーの有無
            If Cls_SearchKeyList Is Nothing = True _
            OrElse Cls_SearchKeyList.Length = 0 Then
                '通常状態
                Select Case IntVal_SearchStyle
                    Case NSDClass.NSD_PG_SearchDataNoStyle.Data_First
                        ' Cls_SearchKey is cleared before every lookup so that a key left over
                        ' from an earlier record cannot pass the non-Nothing check below as this
                        ' lookup's result.
                        Cls_SearchKey = Nothing
                        BlnLc_CallResult = ClsPub_DataFile.GetFirstSearchKeyData(ClsLc_SearchInfo, _
                                                                                 NSDDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                                                                 IntCls_SearchInfoNo, _
                                                                                 Cls_FileInfo, _
                                                                                 Cls_SearchKey)
                    Case NSDClass.NSD_PG_SearchDataNoStyle.Data_Last
                        Cls_SearchKey = Nothing
                        BlnLc_CallResult = ClsPub_DataFile.GetLastSearchKeyData(ClsLc_SearchInfo, _
                                                                                NSDDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                                                                IntCls_SearchInfoNo, _
                                                                                Cls_FileInfo, _
                                                                                Cls_SearchKey)
                    Case Else
                        Cls_SearchKey = Nothing
                        BlnLc_CallResult = ClsPub_DataFile.GetSelectNoSearchKeyData(ClsLc_SearchInfo, _
                                                                                    NSDDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                                                                    IntCls_SearchInfoNo, _
                                                                                    Cls_FileInfo, _
                                                                                    IntVal_DataNo, _
                                                                                    Cls_SearchKey)
                End Select
                ' A True return is not enough on its own; the call must also have produced a key,
                ' otherwise the case is treated as no data.
                If BlnLc_CallResult = True Then
                    '正常にデータ番号の検索が行えた時
                    If Cls_SearchKey Is Nothing = False Then
                        '有効なキーが取得できた時
                        Int64Lc_Rec = Cls_SearchKey.Int64_RecodeNo
                    Else
                        BlnLc_CallResult = False
                    End If
                End If

            Else
                '呼び出し状態の場合
                If Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then
                    ' Reached only when the index is at most Length-1. For example, with 5
                    ' called-up keys, index 4 reads the last entry, while index 5 falls to the "no
                    ' data" message.
                    Int64Lc_Rec = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                    BlnLc_CallResult = True
                Else
                    BlnLc_CallResult = False
                End If
            End If

            If BlnLc_CallResult = True Then
                ' The flag is reset so that only a True from DataReadAndDisp counts as a
                ' successful load.
                BlnLc_CallResult = False
                '読み込んだレコード番号のデータを読み込み
                If DataReadAndDisp(Int64Lc_Rec) = True Then
                    BlnLc_CallResult = True
                End If

                If BlnLc_CallResult = False Then
                    NSDMsgBox("データが読み込めません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, _
                              MessageBoxDefaultButton.Button1, Me)
                End If
            Else
                NSDMsgBox("データがありません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, _
                          MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "DataReadAndDisp(データをDBから読み込み表示)"
    '-----------------------------------------------------------------------
    '機能：データをDBから読み込み、表示するルーチン
    '
    '引数：Int64Val_RecodeNo   ：指定されたレコードのデータを読み込む
    '
    '戻値：True:成功、False:失敗
    '-----------------------------------------------------------------------
    Private Function DataReadAndDisp(ByVal Int64Val_RecodeNo As Int64) As Boolean

        ' Starts as False and becomes True only at the very end. If an exception is thrown after
        ' some controls were filled, those controls keep their new values and the caller still
        ' sees False.
        DataReadAndDisp = False

        Try
            Dim StrLc_Lst As SFrm_CustomerMain.NSD_PG_DataReadWriteInfo
            StrLc_Lst = New SFrm_CustomerMain.NSD_PG_DataReadWriteInfo
            Init_DataReadWriteInfo(StrLc_Lst, Nothing)

            Dim I As Int32
            Dim Cnt As Int32()
            Dim Dt_ID() As Int64
            Dim ArrayID() As Int64
            Dim IntLc_CtrlNo As Int32
            Dim IntLc_CtrlIndex As Int32
            Dim EnmLc_TableNo As NSDSystemTable.TableNo
            Dim Index As Int32
            Dim Int32Lc_SearchKeyData() As Object
            Dim TextBoxIndex As Int32
            Dim IntLc_OtodokeIndex As Int32
            Dim StrLc_Val As String
            Dim TxtBox As System.Windows.Forms.TextBox

            'レコード番号の指定があった時
            Dt_ID = Nothing
            ArrayID = Nothing
            ' The body below runs only when Read_DataFile returns True; its outputs Cnt and
            ' ArrayID are later copied into class fields.
            Cnt = Nothing

            ''レコードＩＤを指定してテーブルのデータを取得する
            ''(必要に応じて取得回数等を修正する事。)
            If ClsPub_DataFile.Read_DataFile(StrLc_Lst.Obj_ClsData, Cnt, _
                                           StrLc_Lst.Int_TableFileNoList, _
                                           Int64Val_RecodeNo, Dt_ID, ArrayID, _
                                           StrLc_Lst.Int_LinkDataInfo) = True Then

                'テーブルコントロールワークへの割り当て
                For I = 0 To StrLc_Lst.Obj_ClsData.Length - 1
                    '読み込みテーブルID対応番号を取得
                    Index = ClsPub_DataFile.GetReadIDIndex(I, StrLc_Lst.Int_LinkDataInfo)
                    Select Case StrLc_Lst.Int_CtrlTableInfoList(I)

                        Case NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo
                            ' The delivery-list table is always filled starting from row 0.
                            IntLc_OtodokeIndex = 0
                            SetOtodokeListCtrlToDataBuffer(IntLc_OtodokeIndex, _
                            StrLc_Lst.Int_CtrlTableInfoList(I), ArrayID(Index), _
                            StrLc_Lst.Obj_ClsData(I))

                        Case NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo
                            'データバッファを取得
                            SetAnyCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                                                           StrLc_Lst.Int_CtrlTableInfoList(I), _
                                                           ArrayID(Index), _
                                                           StrLc_Lst.Obj_ClsData(I))

                            '担当者コード上のコードを表示
                            TextBoxIndex = 3
                            ' For Kashi text boxes 3 to 6, each Tag holds a record ID string. When
                            ' IsGetCustomer cannot find that ID, the raw Tag is written into the
                            ' matching label: 3 to Lbl_Kashi_1Code, 4 to Lbl_Kashi_3Code, 5 to
                            ' Lbl_Kashi_OtodokeCode, 6 to Lbl_Kashi_ChainCode. An empty Tag leaves
                            ' the label untouched.
                            StrLc_Val = CStr(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox.Tag)
                            If String.IsNullOrEmpty(StrLc_Val) = False Then
                                TxtBox = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox
                                If IsGetCustomer(StrLc_Val) = False Then
                                    Lbl_Kashi_1Code.Text = CStr(TxtBox.Tag)
                                End If
                            End If
                            TextBoxIndex = 4
                            StrLc_Val = CStr(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox.Tag)
                            If String.IsNullOrEmpty(StrLc_Val) = False Then
                                TxtBox = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox
                                If IsGetCustomer(StrLc_Val) = False Then
                                    Lbl_Kashi_3Code.Text = CStr(TxtBox.Tag)
                                End If
                            End If
                            TextBoxIndex = 5
                            StrLc_Val = CStr(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox.Tag)
                            If String.IsNullOrEmpty(StrLc_Val) = False Then
                                TxtBox = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox
                                If IsGetCustomer(StrLc_Val) = False Then
                                    Lbl_Kashi_OtodokeCode.Text = CStr(TxtBox.Tag)
                                End If
                            End If
                            TextBoxIndex = 6
                            StrLc_Val = CStr(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox.Tag)
                            If String.IsNullOrEmpty(StrLc_Val) = False Then
                                TxtBox = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(TextBoxIndex).SetTextBox
                                If IsGetCustomer(StrLc_Val) = False Then
                                    Lbl_Kashi_ChainCode.Text = CStr(TxtBox.Tag)
                                End If
                            End If

                        Case Else
                            'データバッファを取得
                            SetAnyCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                                                           StrLc_Lst.Int_CtrlTableInfoList(I), _
                                                           ArrayID(Index), _
                                                           StrLc_Lst.Obj_ClsData(I))
                    End Select
                Next

                '最新更新日の設定を行う
                EnmLc_TableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                ' Control number 28 of the common-info table is mapped through TableCtrlIndex to a
                ' text-box index in table 0. Setting GotLostTextChange and then calling
                ' TextBox_LostFocus_Sub runs that box's lost-focus handling even though the box
                ' never had focus.
                IntLc_CtrlNo = 28
                IntLc_CtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(EnmLc_TableNo), 0).Items(IntLc_CtrlNo)
                Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(IntLc_CtrlIndex).GotLostTextChange = True
                TextBox_LostFocus_Sub(Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(IntLc_CtrlIndex))

                With StrLc_Lst

                    For A As Int32 = 0 To .Int_CtrlTableInfoList.Length - 1
                        Select Case .Int_CtrlTableInfoList(A)

                            Case NSD_PG_CtrlTableInfo.Table_CustomerKaguInfo
                                ' The Kagu table data object itself is stored in
                                ' Cls_Now_ReadKaguTableInfo, while Cls_Now_ReadKaguTableData
                                ' receives the result of Clone, so the form holds a second object
                                ' taken at load time.
                                Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = DirectCast(StrLc_Lst.Obj_ClsData(A), NSDSystemTable.NSDTbl_CustomerKaguInfo)
                                Cls_Now_ReadKaguTableData = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Clone

                        End Select
                    Next
                End With

                '変更回数のインクリメントを行わないように制御する
                UsedChangeCtrl(True)

                ' The key values are read from slot 0, so slot 0 must be the table that holds the
                ' search fields. Value A goes into Cls_SearchTextBox(A), so there must be at least
                ' as many search boxes as key fields.
                Int32Lc_SearchKeyData = Nothing
                '呼出し文字列に、検索キーのデータを表示
                ClsPub_DataFile.GetSearchKeyDataValue(StrLc_Lst.Obj_ClsData(0), _
                                                      Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, _
                                                      Int32Lc_SearchKeyData)

                For A As Int32 = 0 To Int32Lc_SearchKeyData.Length - 1
                    Cls_SearchTextBox(A).SetTextBox.Text = CStr(Int32Lc_SearchKeyData(A))
                Next

                'レコードIDの設定
                Int64Cls_ReadDataID = CType(ArrayID.Clone, Int64())

                '変更回数の取得
                Int32Cls_ChangeCount = CType(Cnt.Clone, Int32())

                '編集区分の表示
                SetLbl_EditKind()

                '表示データ番号の設定
                IntCls_DispDataNo = CInt(NUD_DispData.Value)

                'Trueを復帰値に設定
                DataReadAndDisp = True
            End If

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "仕入先情報取得"
    ''' <summary>
    ''' 仕入先情報取得
    ''' </summary>
    ''' <param name="StrVal_ID">仕入先マスタのレコードID</param>
    ''' <returns>検索結果</returns>
    ''' <remarks>取得できた場合は対象レコード情報の取得</remarks>
    Public Function IsGetCustomer(ByVal StrVal_ID As String) As Boolean
        ' Returns True only when a record is actually read. An ID of 0, a read that yields no
        ' object, or any exception all give False.
        IsGetCustomer = False

        Try
            Dim IntLc_Work As Integer = 0
            ' CInt on the Int64 throws OverflowException for IDs outside the Int32 range; the
            ' Catch turns that into a False result.
            Dim Int64Lc_ID As Integer = CInt(ConvertInt64(StrVal_ID))

            ''得意先ファイル情報
            Dim ClsLc_FileInfo As NSDDataFile.NSD_DataFileInfo
            ClsLc_FileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo))

            Dim ObjLc_Work As Object = Nothing
            If Int64Lc_ID <> 0 Then
                ' The second output, which DataReadAndDisp uses for change counts, goes into
                ' IntLc_Work and is not used further; only whether an object comes back matters.
                ClsPub_DataFile.Read_DataFile(ObjLc_Work, _
                                              IntLc_Work, _
                                              ClsLc_FileInfo.FileNo, _
                                              Int64Lc_ID, _
                                              Nothing)
            End If

            If ObjLc_Work Is Nothing = False Then
                IsGetCustomer = True
            End If

        Catch ex As Exception

        End Try
    End Function
#End Region

End Class
