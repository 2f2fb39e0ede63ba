' Navigation code for the goods form. When the data-number control changes, it picks a record
' number in one of two ways: it asks the data file for the first, last or selected search key, or
' it indexes the cached Cls_SearchKeyList. It then reads that record, changes any included-tax
' kind to its matching code, copies the fields into the controls and refills the search text
' boxes. Calls run ValueChanged_Sub, then Disp_SearchData, then DataReadAndDisp, then
' SetLbl_EditKind. Form-level state shared along this path includes Cls_SearchKey,
' IntCls_DispDataNo, Int64Cls_ReadDataID and Int32Cls_ChangeCount.
Option Explicit On

Imports SyneLin.CYRIBEXTextBox
Imports CYRIBEXDefine.CYRIBEXSystemTable
Imports GalteDor.GalteDor_Defines
Imports GalteDor.GalteDor_Main

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "検索・編集データ移動ｺﾝﾄﾛｰﾙの動作・表示"

#Region "検索・編集データ　データ移動ｺﾝﾄﾛｰﾙ値更新　呼び出し処理"

    ''' <summary>
    ''' 検索・編集データ　データ移動ｺﾝﾄﾛｰﾙ値更新　呼び出し処理
    ''' </summary>
    ''' <param name="IntVal_DataNo">コントロール値</param>
    ''' <param name="IntVal_Max">コントロール最大値</param>
    Private Sub NUD_DispData_ValueChanged_Sub _
            (ByVal IntVal_DataNo As Integer, _
             ByVal IntVal_Max As Integer)

        ' Any exception raised below is caught and discarded, so the edit-kind label is not
        ' refreshed when a call throws.
        Try

            '検索キーがない場合
            If (Cls_SearchKeyList Is Nothing) OrElse (Cls_SearchKeyList.Length = 0) = True Then
                'データが0の場合は、新規に設定
                If IntVal_DataNo = 0 Then
                    'データの初期化
                    Call ClearData(True)
                Else
                    ' With no cached key list, the control value is passed on unchanged and later
                    ' reaches GetSelectNoSearchKeyData as the selection number.
                    Call Disp_SearchData _
                         (CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, _
                          IntVal_DataNo)
                End If
            Else
                ' With a cached key list, control value 0 means a new record, and values from 1
                ' upward map to list indexes from 0 upward. For example, value 3 reads
                ' Cls_SearchKeyList(2).
                If IntVal_DataNo = 0 Then
                    'データの初期化の確認
                    If Mdl_Msg.CYRIBEXMsgBox("呼び出しデータを初期化して、新規状態に戻します。" & vbCrLf & _
                                         "よろしいですか？", _
                                          MessageBoxButtons.YesNo, , _
                                          MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button1, _
                                          Me) = System.Windows.Forms.DialogResult.Yes Then
                        'データの初期化
                        Call ClearData(True)
                    Else
                        'データの初期化をキャンセルした場合
                        If (IntCls_DispDataNo <> -1) = True Then
                            ' Declining the reset puts the control back to the last number shown.
                            ' Exit Sub skips SetLbl_EditKind because nothing changed. When
                            ' IntCls_DispDataNo is -1, the control stays at 0 and the label is
                            ' still refreshed.
                            NUD_DispData.Value = IntCls_DispDataNo
                            Exit Sub
                        End If
                    End If
                Else
                    'ｺﾝﾄﾛｰﾙ、配列の添え字を考慮
                    Call Disp_SearchData _
                         (CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, _
                          IntVal_DataNo - 1)
                End If
            End If

            ' Reached after a reset or a display attempt, whether or not the read succeeded.
            Call SetLbl_EditKind()

        Catch ex As Exception

        Finally

        End Try

    End Sub

#End Region

#Region "検索データの表示　データの読み込みと表示"

    ''' <summary>
    ''' 検索データの表示　データの読み込みと表示
    ''' </summary>
    ''' <param name="IntVal_SearchStyle">データ検索スタイル</param>
    ''' <param name="IntVal_DataNo">呼び出しデータ番号</param>
    Private Sub Disp_SearchData _
            (ByVal IntVal_SearchStyle As CYRIBEXClass.NSD_PG_SearchDataNoStyle, _
             ByVal IntVal_DataNo As Integer)

        ' First turns the search style and number into a record number, then reads it, and shows
        ' one error message when either step fails.
        Try

            Dim ClsInfo_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
            Dim Int64Val_RecodeNo As Long
            Dim BlnVal_ReadResult As Boolean
            Dim BlnVal_UpdateOK As Boolean

            'インスタンスが不正な場合
            If (Cls_FileInfo Is Nothing) = True Then
                ' Leaves silently without file information, because the search info and data
                ' access below depend on it.
                Exit Sub
            End If

            With Cls_FileInfo

                'データ検索情報インスタンスを取得
                ClsInfo_SearchInfo = .SearchInfo(IntCls_SearchInfoNo)

                'ポインタ、結果用変数を初期化
                Int64Val_RecodeNo = 0
                ' Stays False until a record number has been found on one of the paths below.
                BlnVal_UpdateOK = False

                '検索キーデータリストがない場合
                If (Cls_SearchKeyList Is Nothing) OrElse (Cls_SearchKeyList.Length = 0) = True Then
                    '検索した先頭、最終、前、次、選択位置のデータのレコードNO
                    Select Case IntVal_SearchStyle
                        ' Cls_SearchKey is cleared before each lookup so that the Nothing check
                        ' after the Select cannot accept a key left over from an earlier read.
                        Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First
                            'データパックの検索キー情報を初期化
                            Cls_SearchKey = Nothing

                            BlnVal_UpdateOK = _
                                ClsPub_DataFile.GetFirstSearchKeyData _
                                (ClsInfo_SearchInfo, _
                                 CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                 IntCls_SearchInfoNo, _
                                 Cls_FileInfo, _
                                 Cls_SearchKey)
                        Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last
                            'データパックの検索キー情報を初期化
                            Cls_SearchKey = Nothing

                            BlnVal_UpdateOK = _
                                ClsPub_DataFile.GetLastSearchKeyData _
                                (ClsInfo_SearchInfo, _
                                 CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                 IntCls_SearchInfoNo, _
                                 Cls_FileInfo, _
                                 Cls_SearchKey)

                        ' Every style other than First and Last, including Data_SelectNo from the
                        ' control handler, looks up the record by IntVal_DataNo.
                        Case Else
                            'データパックの検索キー情報を初期化
                            Cls_SearchKey = Nothing

                            BlnVal_UpdateOK = _
                                ClsPub_DataFile.GetSelectNoSearchKeyData _
                                (ClsInfo_SearchInfo, _
                                 CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                 IntCls_SearchInfoNo, _
                                 Cls_FileInfo, _
                                 IntVal_DataNo, _
                                 Cls_SearchKey)
                    End Select

                    ' A lookup counts only if the call returns True and also produces a key. A
                    ' True result with a Nothing key is turned into a failure.
                    If (BlnVal_UpdateOK = True) Then
                        If (Cls_SearchKey Is Nothing) = False Then
                            Int64Val_RecodeNo = Cls_SearchKey.Int64_RecodeNo
                        Else
                            BlnVal_UpdateOK = False
                        End If
                    End If
                Else
                    '検索キーデータリストの範囲内の場合
                    If (Cls_SearchKeyList.Length - 1) >= IntVal_DataNo Then
                        ' The index must not exceed Length - 1. For example, a list of 3 keys
                        ' accepts indexes 0 to 2, and index 3 produces the no-data message.
                        Int64Val_RecodeNo = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                        BlnVal_UpdateOK = True
                    Else
                        BlnVal_UpdateOK = False
                    End If
                End If

                If (BlnVal_UpdateOK = True) Then

                    BlnVal_ReadResult = False

                    ' DataReadAndDisp does the read and fills the controls. Its False result
                    ' covers both a failed file read and any exception inside it.
                    If DataReadAndDisp _
                       (Int64Val_RecodeNo) = True Then
                        BlnVal_ReadResult = True
                    End If

                    If (BlnVal_ReadResult = False) Then
                        Call Mdl_Msg.CYRIBEXMsgBox("データが読み込めません。", _
                                                MessageBoxButtons.OK, , _
                                                MessageBoxIcon.Error, _
                                                MessageBoxDefaultButton.Button1, _
                                                Me)
                        ' Both message branches jump to FuncEnd at the end of the Try block, so
                        ' nothing else runs after an error is shown.
                        GoTo FuncEnd
                    End If
                Else
                    'データが存在しない場合
                    Call Mdl_Msg.CYRIBEXMsgBox("データがありません。", _
                                            MessageBoxButtons.OK, , _
                                            MessageBoxIcon.Error, _
                                            MessageBoxDefaultButton.Button1, _
                                            Me)
                    GoTo FuncEnd
                End If

            End With

FuncEnd:

        Catch ex As Exception
            ' An exception anywhere in the lookup shows the same read-error message as a failed
            ' read.
            Call Mdl_Msg.CYRIBEXMsgBox("データが読み込めません。", _
                                    MessageBoxButtons.OK, , _
                                    MessageBoxIcon.Error, _
                                    MessageBoxDefaultButton.Button1, _
                                    Me)
        End Try

    End Sub

#End Region

#Region "データの読み込みと表示処理"

    ''' <summary>
    ''' データの読み込みと表示処理
    ''' </summary>
    ''' <param name="Int64Val_RecodeNo">読み込むレコード番号</param>
    Private Function DataReadAndDisp _
                    (ByVal Int64Val_RecodeNo As Long) As Boolean

        ' The result stays False unless every step below completes, and an exception also leaves
        ' it False.
        DataReadAndDisp = False

        Try

            ' The access object is filled by Init_DataReadWriteInfo before Read_DataFile uses its
            ' data, table and link lists.
            Dim Cls_DRWInfo As CYRIBEX_PG_DataReadWriteInfo
            Dim IntVal_ReadIndex As Integer
            Dim Int64Val_ReadID() As Long
            Dim Int64Val_UseRecodeNo() As Long
            Dim Int32Val_ChangeCount() As Integer
            Dim StrVal_AddMsg As String
            Dim IntVal_i As Integer
            Dim IntVal_k As Integer

            'データアクセスクラスを生成
            Cls_DRWInfo = New CYRIBEX_PG_DataReadWriteInfo

            'データアクセス管理クラスの初期化
            Call Init_DataReadWriteInfo(Cls_DRWInfo, Nothing)

            'データ格納配列＆付加情報の初期化
            Int64Val_ReadID = Nothing
            Int64Val_UseRecodeNo = Nothing
            Int32Val_ChangeCount = Nothing

            ' Read_DataFile fills the data objects, change counts, read IDs and used record
            ' numbers by reference. On False the controls and form fields are left untouched.
            If (ClsPub_DataFile.Read_DataFile _
                (Cls_DRWInfo.Obj_ClsData, _
                 Int32Val_ChangeCount, _
                 Cls_DRWInfo.Int_TableFileNoList, _
                 Int64Val_RecodeNo, _
                 Int64Val_ReadID, _
                 Int64Val_UseRecodeNo, _
                 Cls_DRWInfo.Int_LinkDataInfo) = True) Then

                StrVal_AddMsg = ""
                'データ読み込み後チェック　税区分
                Select Case Mdl_LowLevelFunction.ConvertInt32(Cls_DRWInfo.Obj_ClsData(0).Str_TaxKind)

                    ' Only the first data element's tax kind is checked. An included-tax value is
                    ' rewritten to the string 11, 12 or 13, which the comments label as the
                    ' matching excluded-tax kinds, and a notice is queued.
                    Case CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Included_1

                        '外税①
                        Cls_DRWInfo.Obj_ClsData(0).Str_TaxKind = (11).ToString

                        StrVal_AddMsg = "この商品の税率は内税①が指定されています。" & vbCrLf & _
                                            "税率を外税①に変更します。"

                    Case CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Included_2

                        '外税②
                        Cls_DRWInfo.Obj_ClsData(0).Str_TaxKind = (12).ToString

                        StrVal_AddMsg = "この商品の税率は内税②が指定されています。" & vbCrLf & _
                                            "税率を外税②に変更します。"

                    Case CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo.CYRIBEX_GoodsTaxKbn.Tax_Included_3

                        '外税③
                        Cls_DRWInfo.Obj_ClsData(0).Str_TaxKind = (13).ToString

                        StrVal_AddMsg = "この商品の税率は内税③が指定されています。" & vbCrLf & _
                                            "税率を外税③に変更します。"

                End Select

                ' One informational message is shown only when a tax kind was changed. Each data
                ' element is then mapped through GetReadIDIndex to its read ID and copied into the
                ' controls in BufferToCtrl direction, and UsedChangeCtrl(True) runs after that.
                If (StrVal_AddMsg <> "") = True Then
                    'メッセージ出力
                    Call Mdl_Msg.CYRIBEXMsgBox _
                        (StrVal_AddMsg, _
                         MessageBoxButtons.OK, , MessageBoxIcon.None, _
                         MessageBoxDefaultButton.Button1, Me)
                End If

                'データ読み込み後のコントロールの初期化と値のセット
                For IntVal_i = 0 To Cls_DRWInfo.Obj_ClsData.Length - 1

                    'インデックス取得
                    IntVal_ReadIndex = _
                        ClsPub_DataFile.GetReadIDIndex _
                        (IntVal_i, _
                         Cls_DRWInfo.Int_LinkDataInfo)

                    'コントロールのデータをセット
                    Call SetAnyCtrlToDataBuffer _
                         (CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                          Cls_DRWInfo.Int_CtrlTableInfoList(IntVal_i), _
                          Int64Val_ReadID(IntVal_ReadIndex), _
                          Cls_DRWInfo.Obj_ClsData(IntVal_i))
                Next

                '読み込み後の初期化
                Call UsedChangeCtrl(True)

                '検索キーデータ値を取得
                Dim Object_KeyData() As Object = Nothing

                ' Key values come from the first data element, using the field names of the
                ' current search info. The loop below fills one search text box per value, so
                ' Cls_SearchTextBox must have at least that many entries.
                Call ClsPub_DataFile.GetSearchKeyDataValue _
                     (Cls_DRWInfo.Obj_ClsData(0), _
                      Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, _
                      Object_KeyData)

                For IntVal_k = 0 To Object_KeyData.Length - 1
                    Cls_SearchTextBox(IntVal_k).SetTextBox.Text = CStr(Object_KeyData(IntVal_k))
                Next

                ' Keeps copies of this read's IDs and change counts in form-level fields once the
                ' local arrays are finished with.
                Int64Cls_ReadDataID = DirectCast(Int64Val_ReadID.Clone, Int64())
                Int32Cls_ChangeCount = DirectCast(Int32Val_ChangeCount.Clone, Int32())

                Call SetLbl_EditKind()

                ' Remembers the displayed number, so that a declined reset in the value-changed
                ' handler can restore it.
                IntCls_DispDataNo = CInt(NUD_DispData.Value)

                DataReadAndDisp = True

            End If

        Catch ex As Exception

        End Try

    End Function

#End Region

#End Region

End Class
