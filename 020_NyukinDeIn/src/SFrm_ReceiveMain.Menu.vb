' Partial form class holding the menu, button and dialog handlers of a record-entry screen, plus
' two key-search helpers over the screen's data file. GetSearchOneDataNo builds an exact-match key
' from the values in the controls and a given number. It tries the use kinds in order and leaves
' the first hit in Cls_SearchKey. GetLastNo scans every record of all three use kinds and returns
' the largest number found in the key's last field. The size menus reload the program ini, change
' one display setting, save it, and then either refit the fonts at once or offer a restart. Nearly
' every handler discards exceptions silently; the size menu shows them in a message box and
' GetLastNo rethrows them.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic.ControlChars

Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

#Region "コントロール"

#Region "履歴"
#End Region

#Region "メニューバー"

#Region "表示メニュー"

#End Region
#Region "サイズメニュー"

#End Region
#Region "再集計メニュー"

#End Region
#End Region

#End Region

#Region "共通項目"

  '=========================================================================================
  '   変数
  '=========================================================================================

#Region "変数"

#Region "画面作成・復元情報"

  '【クラス】共通の変数

#End Region

#Region "ファイルアクセス"

  '【クラス】共通の変数

#End Region

  '【クラス】共通の変数

  '[クラス]共通の変数

  '[クラス]共通の変数


#Region "Read情報"
#End Region

#End Region

  '[クラス]共通の変数

#End Region

  '=========================================================================================
  '   テーブル情報の取得
  '=========================================================================================

#Region "検索情報の取得"

  '関数［GetSearchOneDataNo］
  '機能　：検索キー情報から初期表示するデータを取得する
  '戻り値：True-データあり False-データなし
  '値設定：Cls_SearchKeyにデータ情報を返す
  Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean
    ' The result stays False unless a record is found. The empty Catch turns any exception into a
    ' plain "no data" result.
    Dim BlnLocVal_Chk As Boolean                                                                '関数戻り値
    BlnLocVal_Chk = False
    Try
      '変数宣言
      Dim IntLocVal_Count As Integer                                                              'カウント用
      Dim IntLocVal_SearchInfoNo As Integer                                                       '検索情報INDEX
      Dim IntLocVal_UseKindNo As Integer                                                          '使用区分カウント用

      Dim ClsLocVal_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
      Dim ClsLocVal_SearchKey As CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO

      Dim ClsLocVal_SearchStyle() As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
      Dim IntLocVal_StyleCount As Integer, IntLocVal_KeyCount As Integer
      Dim BlnLocVal_SearchData As Boolean                                                         '検索キー取得
      Dim ClsLocVal_ArmInfo As CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
      Dim ClsLocVal_SearchKeyBuff() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo

      Dim IntLocVal_ReadCount As Integer

      Dim UseKind As CYRIBEXDataFile.NSD_DATA_USE_KIND
      Dim StrLocVal_Data As String

      Dim ClsLocVal_DataInfo As Object

      '配列を使用する数に再設定
      IntLocVal_KeyCount = 0
      ' Only search definition 0 is used. Its field count sizes both the style array and each key
      ' built below.
      IntLocVal_SearchInfoNo = 0
      ClsLocVal_SearchInfo = Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo)
      IntLocVal_KeyCount = Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo).FieldNames.Length

      ' Every key field is compared with GET_EQUAL, so the search asks for an exact match on the
      ' whole key.
      ReDim ClsLocVal_SearchStyle(IntLocVal_KeyCount - 1)
      For IntLocVal_StyleCount = 0 To ClsLocVal_SearchStyle.Length - 1
        ClsLocVal_SearchStyle(IntLocVal_StyleCount) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
      Next

      ' The key's last field is the number typed; the fields before it (the customer link) are
      ' the record's as entered, so a number is called up within its customer.
      Dim ClsLocVal_Input As New NSDSystemTable.NSDTbl_OtodokeInfo
      Dim ObjLocVal_Input() As Object = Nothing
      ' The current control values are copied into a fresh table buffer. GetSearchKeyDataValue
      ' then pulls out each search-key field's value, in FieldNames order, so the indexes of
      ' ObjLocVal_Input line up with IntLocVal_Count below.
      SetCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsLocVal_Input)
      ClsPub_DataFile.GetSearchKeyDataValue(ClsLocVal_Input, ClsLocVal_SearchInfo.FieldNames, ObjLocVal_Input)

      ' The use kinds are tried in a fixed order: OK, then stop, then delete. The loop ends at the
      ' first kind that returns a key, so an active record wins over a stopped or deleted one with
      ' the same key.
      For IntLocVal_UseKindNo = 0 To 2
        Select Case IntLocVal_UseKindNo
          Case 0
            UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK
          Case 1
            UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_STOP
          Case 2
            UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_DELETE
        End Select
        ' The kind's numeric value is zero-padded to two digits and put before every key field's
        ' search value. A value of 1 gives "01"; a value of two or more digits is left as it is.
        StrLocVal_Data = Convert.ToString(CInt(UseKind)).PadLeft(2, "0"c)
        ClsLocVal_SearchKey = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
        ReDim ClsLocVal_SearchKey.Item(IntLocVal_KeyCount - 1)
        For IntLocVal_Count = 0 To IntLocVal_KeyCount - 1
          ClsLocVal_SearchKey.Item(IntLocVal_Count) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
          With ClsLocVal_SearchKey.Item(IntLocVal_Count)
            .FieldName = CStr(Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo).FieldNames(IntLocVal_Count).Clone)
            ReDim .SearchData(0)
            ' Every field except the last gets the prefix plus the value from the controls. The
            ' last field gets the prefix plus StrVal_Data. With two fields, prefix "00", control
            ' value "123" and StrVal_Data "5", the values are "00123" and "005".
            .SearchData(0) = StrLocVal_Data & If(IntLocVal_Count < IntLocVal_KeyCount - 1, Convert.ToString(ObjLocVal_Input(IntLocVal_Count)), StrVal_Data)
          End With
        Next

        ' The key fields are turned into a data-class object and wrapped in the argument info.
        ' Only one key is passed; the second key position holds Nothing.
        ClsLocVal_DataInfo = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ClsLocVal_SearchKey)
        ClsLocVal_ArmInfo = New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
        ClsLocVal_ArmInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, _
                                                            IntLocVal_SearchInfoNo, _
                                                            0, _
                                                            ClsLocVal_DataInfo, _
                                                            ClsLocVal_SearchInfo, _
                                                            Nothing, _
                                                            -1)

        ' A read count of 1 asks for at most one matching key.
        IntLocVal_ReadCount = 1
        ClsLocVal_SearchKeyBuff = Nothing
        BlnLocVal_SearchData = ClsPub_DataFile.GetInputSearchKeyData(ClsLocVal_ArmInfo, _
                                                                     ClsLocVal_SearchStyle, _
                                                                     ClsLocVal_SearchInfo, _
                                                                     IntLocVal_SearchInfoNo, _
                                                                     ClsLocVal_SearchKeyBuff, IntLocVal_ReadCount, _
                                                                     CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, _
                                                                     False)
        If BlnLocVal_SearchData = True Then
          ' A True result with a Nothing buffer counts as no hit, and the next use kind is tried.
          If ClsLocVal_SearchKeyBuff IsNot Nothing Then
            Cls_SearchKey = Nothing
            ' The first returned key is stored in the class field Cls_SearchKey, which is how
            ' callers get the record. Exit Try also leaves the For loop, so the remaining kinds
            ' are skipped.
            Cls_SearchKey = ClsLocVal_SearchKeyBuff(0)
            BlnLocVal_Chk = True
            Exit Try
          End If
        End If
      Next

    Catch ex As Exception

    End Try

    ' True is returned only after Cls_SearchKey has been set.
    Return BlnLocVal_Chk
  End Function

#End Region

  '[関数]MaxDataNo取得

  ''' <summary>関数「MaxDataNo取得」</summary>
  Private Function GetLastNo() As Decimal
    ' The result starts at 0, so 0 is returned when no record is found or every read fails.
    ' An exception is passed to the caller.
    Dim SngLocVal_No As Decimal = 0

    '検証条件：削除を除かない。
    Dim UseKind As CYRIBEXDataFile.NSD_DATA_USE_KIND
    '変数宣言
    Dim IntLocVal_Count As Integer, IntLocVal_Loop As Integer                                   'カウント用
    Dim IntLocVal_SearchInfoNo As Integer                                                       '検索情報INDEX
    Dim IntLocVal_UseKindNo As Integer                                                          '使用区分カウント用

    '検索キー情報
    Dim ClsLocVal_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
    Dim ClsLocVal_SearchKey() As CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO

    Dim ClsLocVal_SearchStyle() As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
    Dim IntLocVal_StyleCount As Integer, IntLocVal_KeyCount As Integer
    Dim BlnLocVal_SearchData As Boolean                                                         '検索キー取得
    Dim ClsLocVal_ArmInfo As CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
    Dim ClsLocVal_SearchKeyBuff() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo

    Dim IntLocVal_ReadCount As Integer

    Dim ClsLocVal_DataInfo() As Object

    Dim UseKindArray() As String
    Dim ClsLocVal_Tbl As Object
    Dim StrVal_Buff() As Object
    Dim StrLocVal_Data As String

    Try
      '配列を使用する数に再設定
      IntLocVal_KeyCount = 0
      IntLocVal_SearchInfoNo = 0

      ' This inner Try sits inside the outer one. A failure partway through is passed to the
      ' caller, so no partial maximum is returned.
      Try
        ClsLocVal_SearchInfo = Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo)
        IntLocVal_KeyCount = Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo).FieldNames.Length

        ReDim ClsLocVal_SearchStyle(IntLocVal_KeyCount - 1)
        For IntLocVal_StyleCount = 0 To ClsLocVal_SearchStyle.Length - 1
          ' Every key field is compared with GET_LT, so the search collects keys below a bound
          ' rather than equal to it.
          ClsLocVal_SearchStyle(IntLocVal_StyleCount) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_LT
        Next

        ' The maximum is taken over all three use kinds, so a number held by a stopped or deleted
        ' record still counts.
        For IntLocVal_UseKindNo = 0 To 2
          Select Case IntLocVal_UseKindNo
            Case 0
              UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK
            Case 1
              UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_STOP
            Case 2
              UseKind = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_DELETE
          End Select

          ReDim UseKindArray(1)
          ' For each kind the search uses two prefixes: the next kind's two-digit code and the
          ' kind's own. For a kind with value 0 these are "01" and "00". Together with GET_LT and
          ' no read limit, this asks for every record below the next kind's prefix.
          UseKindArray(0) = Convert.ToString(CInt(UseKind) + 1).PadLeft(2, "0"c)
          UseKindArray(1) = Convert.ToString(CInt(UseKind)).PadLeft(2, "0"c)

          ' Two key sets are built. Set 0 carries UseKindArray(0) and set 1 carries
          ' UseKindArray(1), each as a bare two-character value in every field, with nothing after
          ' it.
          ReDim ClsLocVal_SearchKey(1)
          For IntLocVal_Loop = 0 To ClsLocVal_SearchKey.Length - 1
            ClsLocVal_SearchKey(IntLocVal_Loop) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            ReDim ClsLocVal_SearchKey(IntLocVal_Loop).Item(IntLocVal_KeyCount - 1)
            For IntLocVal_Count = 0 To IntLocVal_KeyCount - 1
              ClsLocVal_SearchKey(IntLocVal_Loop).Item(IntLocVal_Count) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
              With ClsLocVal_SearchKey(IntLocVal_Loop).Item(IntLocVal_Count)
                .FieldName = CStr(Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo).FieldNames(IntLocVal_Count).Clone)
                ReDim .SearchData(0)
                .SearchData(0) = UseKindArray(IntLocVal_Loop)
              End With
            Next
          Next

          ReDim ClsLocVal_DataInfo(1)
          ' Each key set is turned into its own data-class object. Set 0 goes where
          ' GetSearchOneDataNo passes its key, and set 1 goes where it passes Nothing.
          ClsLocVal_DataInfo(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ClsLocVal_SearchKey(0))
          ClsLocVal_DataInfo(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ClsLocVal_SearchKey(1))
          ClsLocVal_ArmInfo = New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
          ClsLocVal_ArmInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, _
                                                              IntLocVal_SearchInfoNo, _
                                                              0, _
                                                              ClsLocVal_DataInfo(0), _
                                                              ClsLocVal_SearchInfo, _
                                                              ClsLocVal_DataInfo(1), _
                                                              -1)

          ' The key runs customer first, so its last record holds only the last customer's
          ' highest number: every record is read (0 = no limit) for the file's highest.
          IntLocVal_ReadCount = 0
          ClsLocVal_SearchKeyBuff = Nothing
          BlnLocVal_SearchData = ClsPub_DataFile.GetInputSearchKeyData(ClsLocVal_ArmInfo, _
                                                                       ClsLocVal_SearchStyle, _
                                                                       ClsLocVal_SearchInfo, _
                                                                       IntLocVal_SearchInfoNo, _
                                                                       ClsLocVal_SearchKeyBuff, IntLocVal_ReadCount, _
                                                                       CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, _
                                                                       False)
          If BlnLocVal_SearchData = True Then
            ' If() swaps a Nothing buffer for an empty array, so the loop runs zero times when
            ' nothing is found.
            For Each ClsLocVal_Key As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo In If(ClsLocVal_SearchKeyBuff, New CYRIBEXDataFile.NSD_DATA_SearchKeyInfo() {})
              ClsLocVal_Tbl = Nothing
              ' Each key's record number is used to read the full record. A failed read skips that
              ' record without error.
              If ClsPub_DataFile.Read_DataFile(ClsLocVal_Tbl, Int32Cls_ChangeCount, Cls_FileInfo.FileNo, ClsLocVal_Key.Int64_RecodeNo, Nothing) = True Then
                StrVal_Buff = Nothing
                ' The number is the key's last field (the first is the customer link).
                ClsPub_DataFile.GetSearchKeyDataValue(ClsLocVal_Tbl, Cls_FileInfo.SearchInfo(IntLocVal_SearchInfoNo).FieldNames, StrVal_Buff)
                StrLocVal_Data = CStr(StrVal_Buff(StrVal_Buff.Length - 1))
                ' When the system settings flag this main table, a decimal point is inserted at
                ' the configured position, and only if the string is longer than that position.
                ' With position 3, "12345" becomes "123.45" and converts to 123.45.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) = True Then
                  If StrLocVal_Data.Length > ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                    StrLocVal_Data = StrLocVal_Data.Insert(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                  End If
                End If
                ' This is a running maximum from 0, so negative numbers never replace it. A string
                ' that is not numeric throws here and reaches the caller.
                If SngLocVal_No < Convert.ToDecimal(StrLocVal_Data) Then
                  SngLocVal_No = Convert.ToDecimal(StrLocVal_Data)
                End If
              End If
            Next
          End If
        Next
      Catch ex As Exception
        ' A bare Throw rethrows the same exception with its original stack trace.
        Throw
      End Try

    Catch ex As Exception
      Throw
    End Try

    ' The result is 0 when no kind returned a readable record.
    Return SngLocVal_No
  End Function

  '=========================================================================================
  '   コントロールイベント
  '=========================================================================================

#Region "ヘルプリストボタン"

  ''' <summary>イベント「ヘルプリストボタン」</summary>
  Private Sub Btn_HelpList_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles Btn_HelpList.Click
    ' Any error from the sub is discarded here too, so nothing is shown to the user.
    Try
      'ヘルプリストボタン処理
      Btn_HelpList_Click_Sub()

    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>処理「ヘルプリストボタン」</summary>
  Private Sub Btn_HelpList_Click_Sub()

    Try
      ' Using disposes the dialog once it closes. The key list is therefore copied, as a shallow
      ' copy of the array, while the dialog is still alive.
      Using NewFrmClass As New SFrm_HelpList
        With NewFrmClass
          ' The dialog lists the same file and search definition as this screen, titled with the
          ' table's list name followed by "一覧".
          .Title = StrCls_MyTableListName & "一覧"
          .FileInfo = Cls_FileInfo
          .SearchInfoNo = IntCls_SearchInfoNo

          .UseKind = True
          .FontSizeRate = SngCls_FontRate

          If .ShowDialog(Me) = DialogResult.OK Then
            '検索キー情報返却
            Cls_SearchKeyList = CType(.SearchKeyList.Clone, CYRIBEXDataFile.NSD_DATA_SearchKeyInfo())
            With NUD_DispData
              SetLbl_MaxDataCount(Cls_SearchKeyList.Length)
              ' Setting a NumericUpDown to the value it already holds raises no ValueChanged
              ' event. So when it is already 1, the first record is shown directly; otherwise the
              ' value is changed to 1.
              If .Value = 1 Then
                Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
              Else
                .Value = 1
              End If
            End With
            ' With exactly one result, focus goes to the first input text box. Each level is
            ' checked for Nothing first.
            If Cls_SearchKeyList.Length = 1 Then
              If Cls_CtrlInfo IsNot Nothing Then
                If Cls_CtrlInfo.Cls_TextBox(0).SetTextBox IsNot Nothing Then
                  Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
                End If
              End If
            End If
          End If
        End With
      End Using

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "呼び出しボタン（呼び出し先の文書がReadしてから開く場合）"

  ''' <summary>イベント「呼び出しボタン（呼び出し先の文書がReadしてから開く場合）」</summary>
  Private Sub FromShow_Button_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)
    ' This handler has no Handles clause, so it runs only for buttons it has been attached to with
    ' AddHandler.
    Try
      '他画面呼出機能
      Dim BtnLocVal_Button As Button = CType(sender, Button)
      ' Tag must hold a CYRIBEX_PG_WriteButtonInfo. Any other type makes the cast throw, and the
      ' exception is swallowed.
      If BtnLocVal_Button.Tag IsNot Nothing Then
        '呼び出し元の文書ID
        Dim IntLocVal_TblNo As CYRIBEXSystemTable.TableNo = _
                      CType(BtnLocVal_Button.Tag, CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Int_TableNo
        ' The server and client admin tables, the staff table and the sales table do nothing. The
        ' customer table opens SFrm_CustomerMain, and only when BlnCls_CallOtherInput is False.
        ' Every other table opens SFrm_WriteMain.
        Select Case IntLocVal_TblNo
          Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri, CYRIBEXSystemTable.TableNo.Tbl_ClientKanri
            'Do Nothing

          Case CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
            If BlnCls_CallOtherInput = False Then
              If Cls_OtherForm(IntLocVal_TblNo) IsNot Nothing Then
                If Cls_OtherForm(IntLocVal_TblNo).Cls_Form IsNot Nothing Then
                  ' Cls_OtherForm is indexed by table number. ShowDialog is modal, so focus
                  ' returns to the text box in the button's tag only after the called form closes.
                  With CType(Cls_OtherForm(IntLocVal_TblNo).Cls_Form, SFrm_CustomerMain)
                    .CallDenpyouIn = True
                    '呼び出し先で開く
                    .ShowDialog(Me)
                    'フォーカス設定
                    CType(CType(sender, Button).Tag, CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                  End With
                End If
              End If
            End If

          Case CYRIBEXSystemTable.TableNo.Tbl_Tantousya, CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            'Do Nothing

          Case Else
            ' The called form is told which table opened it, through StartTableNo taken from the
            ' same Cls_OtherForm entry.
            If Cls_OtherForm(IntLocVal_TblNo) IsNot Nothing Then
              If Cls_OtherForm(IntLocVal_TblNo).Cls_Form IsNot Nothing Then
                With CType(Cls_OtherForm(IntLocVal_TblNo).Cls_Form, SFrm_WriteMain)
                  .CallDenpyouIn = True
                  '呼出元のタイプ
                  .StartTableNo = Cls_OtherForm(IntLocVal_TblNo).Int_Form_TableNo
                  '呼び出し先で開く
                  .ShowDialog(Me)
                  'フォーカス設定'呼び出し元のフォーカスをセットする
                  CType(CType(sender, Button).Tag, CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                End With
              End If
            End If
        End Select
      End If

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "データ処理"

  '-----------------------------------------------------------------------------------------
  '   書込
  '-----------------------------------------------------------------------------------------

#Region "書込ボタン"

  ''' <summary>イベント「書込ボタン」</summary>
  Private Sub TSMI_Write_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles TSMI_Write.Click
    ' Any failure while writing is discarded, and the screen stays as it was.
    Try
      'データを書込
      WriteData()

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "クリアボタン"

  ''' <summary>イベント「クリアボタン」</summary>
  Private Sub TSMI_New_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles TSMI_New.Click
    Try
      ' Clears the screen's entry; errors are discarded.
      ClearData(True)

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "閉じるボタン"

  ''' <summary>イベント「閉じるボタン」</summary>
  Private Sub TSMI_End_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles TSMI_End.Click
    ' Runs the closing process; errors are discarded.
    Try
      '画面遷移の終了処理
      PgEnd()

    Catch ex As Exception

    End Try
  End Sub

#End Region

#End Region
#Region "表示メニュー"

  ''' <summary>イベント「表示メニュー」</summary>
  Private Sub TSMI_Visible_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles TSMI_Visible.Click
    Try
      '表示情報メニュー
      SetChecked_TSMI_Visible_Info()

    Catch ex As Exception

    End Try
  End Sub

  '処理「表示情報メニュー」
  Private Sub SetChecked_TSMI_Visible_Info()
    '変数宣言
    Dim SetTSMI() As Boolean                                                                    'メニュー選択

    Dim SetDispSize As CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE
    Dim SetTextSize As CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE

    Dim IntCount As Integer

    Try
      ' One flag is set per menu position, True where the saved display size equals that
      ' position's enum value. A saved size of 1 gives False, True, False, so only the middle item
      ' is checked.
      SetDispSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
      ReDim SetTSMI(3)
      For IntCount = 0 To SetTSMI.Length - 1
        SetTSMI(IntCount) = CBool(If(SetDispSize = CType(IntCount, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), True, False))
      Next
      TSMI_Size_Normal.Checked = SetTSMI(0)
      TSMI_Size_Middle.Checked = SetTSMI(1)
      TSMI_Size_Large.Checked = SetTSMI(2)

      SetTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
      ' Six flags are compared with the saved input text size 0 to 5, so item 0n is checked when
      ' the size equals n-1.
      ReDim SetTSMI(5)
      For IntCount = 0 To SetTSMI.Length - 1
        SetTSMI(IntCount) = CBool(If(SetTextSize = CType(IntCount, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE), True, False))
      Next
      ' Item 01 is labelled "標準" with no size. Items 02 to 06 show GetTextFontSize for SIZE_01 to
      ' SIZE_05 at the current display size, followed by "Point".
      TSMI_InputTxtSize_01.Text = "標準"
      TSMI_InputTxtSize_02.Text = GetTextFontSize(SetDispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
      TSMI_InputTxtSize_03.Text = GetTextFontSize(SetDispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
      TSMI_InputTxtSize_04.Text = GetTextFontSize(SetDispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
      TSMI_InputTxtSize_05.Text = GetTextFontSize(SetDispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
      TSMI_InputTxtSize_06.Text = GetTextFontSize(SetDispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"
      TSMI_InputTxtSize_01.Checked = SetTSMI(0)
      TSMI_InputTxtSize_02.Checked = SetTSMI(1)
      TSMI_InputTxtSize_03.Checked = SetTSMI(2)
      TSMI_InputTxtSize_04.Checked = SetTSMI(3)
      TSMI_InputTxtSize_05.Checked = SetTSMI(4)
      TSMI_InputTxtSize_06.Checked = SetTSMI(5)

    Catch ex As Exception

    End Try
  End Sub

#Region "入力文字サイズメニュー"

  ''' <summary>イベント「入力文字サイズメニュー」</summary>
  Private Sub TSMI_InputTxtSize_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles TSMI_InputTxtSize_01.Click, _
                                                                           TSMI_InputTxtSize_02.Click, _
                                                                           TSMI_InputTxtSize_03.Click, _
                                                                           TSMI_InputTxtSize_04.Click, _
                                                                           TSMI_InputTxtSize_05.Click, _
                                                                           TSMI_InputTxtSize_06.Click
    Try
      ' The ini is reloaded before the change, so the values written back for every other setting
      ' are the file's current ones.
      ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
      '入力文字サイズ 
      ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = _
      CType(CType(sender, ToolStripMenuItem).Tag, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
      ' The clicked item's Tag supplies the new size. A Tag that can't be converted throws, and
      ' the change is dropped silently.
      WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)


      ' Unlike the display size, the input text size is applied at once, without a restart.
      ChangeDispFontSize()

    Catch ex As Exception

    End Try
  End Sub

  Private Sub ChangeDispFontSize()
    Dim SngLocVal_HomeFontSize As Single
    Dim IntLocVal_Count As Integer
    Try
      ' One font size is computed from arguments cast from -1 and applied to every box below.
      SngLocVal_HomeFontSize = GetTextFontSize(CType(-1, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE),
                                               CType(-1, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE))

      '画面作成
      For IntLocVal_Count = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
        ' Each input box gets a new Font of its current family at the computed size, and its
        ' InputTextSize is set to the saved setting.
        With Cls_CtrlInfo.Cls_TextBox(IntLocVal_Count)
          .SetInputFont = New Font(.SetTextBox.Font.FontFamily, SngLocVal_HomeFontSize)
          .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
        End With
      Next

      ' The search boxes get the same treatment. An exception in either loop stops the remaining
      ' updates silently.
      For IntLocVal_Count = 0 To Cls_SearchTextBox.Length - 1
        With Cls_SearchTextBox(IntLocVal_Count)
          .SetInputFont = New Font(.SetTextBox.Font.FontFamily, SngLocVal_HomeFontSize)
          .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
        End With
      Next

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "表示色"

  ''' <summary>イベント「表示色」</summary>
  Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
    Try
      '画面色情報設定画面を開く
      Using NewFrmClass As New Dialog_Color
        With NewFrmClass
          ' The dialog is shown modally; nothing is read back from it here.
          .ShowDialog(Me) '色情報を設定する

        End With
      End Using

    Catch ex As Exception

    End Try
  End Sub

#End Region

#End Region
#Region "サイズメニュー"

  ''' <summary>イベント「サイズメニュー」</summary>
  Private Sub TSMI_Size_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, _
                                                                   TSMI_Size_Middle.Click, _
                                                                   TSMI_Size_Large.Click
    Try
      ' Answering No at this first prompt leaves the ini unchanged.
      If CYRIBEXMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & _
                   "画面サイズを変更します。よろしいですか？", _
                   MessageBoxButtons.YesNo, Nothing, System.Windows.Forms.MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
        ' The same reload, change and save as the input text size menu, here for the display size
        ' taken from the item's Tag.
        ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
        '表示サイズ
        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = _
        CType(CType(sender, ToolStripMenuItem).Tag, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
        ' The setting is saved even if the restart is declined next, so it takes effect at the
        ' next start.
        WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
        If CYRIBEXMsgBox("プログラムを再起動します。" & vbCrLf & _
                   "よろしいですか？", _
                   MessageBoxButtons.YesNo, Nothing, System.Windows.Forms.MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
          ' The flag is set before Application.Restart, which closes the open forms and starts a
          ' new instance, so it is already True while those forms close.
          BlnCls_Restart = True
          Application.Restart()
        End If
      End If

    Catch ex As Exception
      ' Unlike the other handlers, this one shows the error message to the user.
      CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
    End Try
  End Sub

#End Region
#Region "再集計メニュー"

  Private Sub TSMI_ChangeNo_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles TSMI_ChangeNo.Click
    Try
      Using NewFrmClass As New Dialog_ChangeNo
        With NewFrmClass
          Dim IntLocVal_Count As Integer
          Dim StrLocVal_Text As String
          StrLocVal_Text = TSMI_ChangeNo.Text
          ' The caption is cut at "(&" or else at "(", removing an access-key suffix.
          ' "Renumber(&N)" gives "Renumber". A caption with neither is used whole.
          IntLocVal_Count = StrLocVal_Text.IndexOf("(&")
          If IntLocVal_Count = -1 Then
            IntLocVal_Count = StrLocVal_Text.IndexOf("(")
          End If
          If IntLocVal_Count <> -1 Then StrLocVal_Text = StrLocVal_Text.Substring(0, IntLocVal_Count)
          .TitleName = StrLocVal_Text

          '対象データ番号
          .RecodeNo = IntCls64_ReadDataID
          .TableNo = IntCls_MainTableNo
          .FileInfo = Cls_FileInfo

          If .ShowDialog(Me) = DialogResult.OK Then
            Dim ClsLocVal_Tbl As Object
            ClsLocVal_Tbl = Nothing
            ' After OK, the same record is read again by IntCls64_ReadDataID. If that read fails,
            ' the screen keeps its old values.
            If ClsPub_DataFile.Read_DataFile(ClsLocVal_Tbl, _
                                             Int32Cls_ChangeCount, _
                                             Cls_FileInfo.FileNo, _
                                             IntCls64_ReadDataID, _
                                             Nothing) = True Then
              ' The record read is cast to the CYRIBEXTbl_OtodokeInfo table type, and every
              ' control is refreshed from it.
              SetCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, CType(ClsLocVal_Tbl, CYRIBEXSystemTable.NSDTbl_OtodokeInfo))
              SetLbl_EditKind()
            End If
          End If
        End With
      End Using

    Catch ex As Exception

    End Try
  End Sub

#End Region
#Region "ヘルプメニュー"

#Region "目次メニュー"

  ''' <summary>イベント「目次メニュー」</summary>
  Private Sub TSMI_HELP_Contents_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click
    ' Process.Start opens the help address with the system's default handler. A failure is
    ' discarded.
    Try
      '目次を表示
      System.Diagnostics.Process.Start(StrCls_Help_Url)

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "引越しメニュー"

  ''' <summary>イベント「引越しメニュー」</summary>
  Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
    ' Opens the move-guide address the same way as the contents menu.
    Try
      '引越し手順メニュー
      System.Diagnostics.Process.Start(StrCls_Used_Move_Url)

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "ホームページメニュー"

  ''' <summary>イベント「ホームページメニュー」</summary>
  Private Sub TSMI_HELP_HP_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click
    Try
      ' Opens the web address held in the public field the same way.
      System.Diagnostics.Process.Start(StrPub_CYRIBEX_WebAddress)

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "バージョンメニュー"

  ''' <summary>イベント「バージョンメニュー」</summary>
  Private Sub TSMI_HELP_Version_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click
    Try
      'バージョンメニュー
      Using NewFrmClass As New SFrm_About
        ' The about dialog is shown modally and disposed by Using.
        NewFrmClass.ShowDialog(Me)
      End Using

    Catch ex As Exception

    End Try
  End Sub

#End Region

#End Region
#Region "その他情報"

#Region "メモボタン"
  Private Sub Btn_Memo_Click(sender As Object, e As EventArgs) Handles Btn_Memo.Click
    ' The memo text box's text is edited in the dialog. OK writes it back, and Cancel leaves it
    ' unchanged.
    Try
      Using NewFrmClass As New Dialog_Memo
        With NewFrmClass
          .MemoText = Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_Memo).SetTextBox.Text
          If .ShowDialog(Me) = DialogResult.OK Then
            Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_Memo).SetTextBox.Text = .MemoText
            ' Setting Text from code fires no LostFocus, so the lost-focus processing is called
            ' directly to treat the new memo as if the user had left the box.
            Call TextBox_LostFocus_Sub(Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_Memo))
          End If
        End With
      End Using
    Catch ex As Exception

    End Try
  End Sub
#End Region

#End Region
#Region "共通処理"

  '=========================================================================================
  '   書込不可（TrueFalse）
  '=========================================================================================

#Region "書込設定"

  ''' <summary>処理「書込設定」</summary>
  ''' <param name="BlnVal_Enabled">格納データ</param>
  Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
    ' The write button and the write menu item are kept in the same state.
    Try
      '書込ボタン使用可否
      Btn_Write.Enabled = BlnVal_Enabled
      '書込メニュー使用可否
      TSMI_Write.Enabled = BlnVal_Enabled

      If Cls_KeyInfo IsNot Nothing Then
        ' The write key's entry in Cls_KeyInfo follows the same flag, but only once that array
        ' exists.
        Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = BlnVal_Enabled
      End If

    Catch ex As Exception

    End Try
  End Sub

#End Region

#End Region

End Class
