' Converts values to a field's declared type, records a baseline of the text box contents, writes
' the dialog's Tanka record, and clears the form and its read IDs. WriteData compares each main
' text box against the baseline stored by SetTextBoxChangeBeforeValue. It then copies the controls
' into a new NSDTbl_Tanka, fills its key fields from the source selection or from the stored
' record, and passes it to Write_DataFile along with the shared read-ID and change-count arrays.
' After a successful write it may call ClearReadID and then ClearData, which makes the next write
' an insert. Apart from WriteData, which shows errors in a message box, the methods discard
' exceptions silently.
Option Explicit On

Imports CYRIBEXDataFile

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    '書込みメインテーブル

    '再度クイックボタンを自動実行てきないようにするフラグ

    ''' <summary>
    ''' データ型に応じて変数に値をセットする
    ''' </summary> 
    ''' <param name="Val_Field">セットする変数の情報</param>
    ''' <param name="ObjVal_Data">セットするデータ</param> 
    ''' <param name="BlnVal_DateChangeString">[IN]Dateを文字に変換するかどうか</param> 
    ''' <returns>処理結果</returns>
    Private Function ChangeValueType(ByRef Val_Field As System.Reflection.FieldInfo,
                                     ByVal ObjVal_Data As Object,
                                     Optional ByVal BlnVal_DateChangeString As Boolean = False) As Object
        ' Returns the data converted to the .NET type that CYRIBEXStrcInfo reports for the field.
        ' It returns Nothing when the type has no case or the conversion throws, because the Catch
        ' discards the exception and Rtn_Obj keeps its initial Nothing. For example, an Integer
        ' field given "12" yields 12, given an empty string yields 0, and given "abc" yields
        ' Nothing.
        Dim Rtn_Obj As Object

        Rtn_Obj = Nothing

        Dim Obj As CYRIBEXStrcInfo = Nothing
        Try
            Obj = New CYRIBEXStrcInfo

            Select Case Obj.GetOneFieldType(Val_Field)
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Unknown
                    ' An unknown field type is handled as Byte. An empty string is mapped to zero
                    ' explicitly because Convert.ToByte throws a FormatException on an empty
                    ' string, while a non-string Nothing already converts to 0. All the numeric
                    ' branches below, except Enum, repeat this pattern.
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToByte("0")
                        Else
                            Rtn_Obj = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Enum
                    ' Enum fields become a Byte with no empty-string check. An empty string
                    ' therefore throws and the function returns Nothing, and a value above 255
                    ' overflows the same way.
                    Rtn_Obj = Convert.ToByte(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Byte
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToByte("0")
                        Else
                            Rtn_Obj = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_SByte
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToSByte("0")
                        Else
                            Rtn_Obj = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToSByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UShort
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt16("0")
                        Else
                            Rtn_Obj = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Short
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToInt16("0")
                        Else
                            Rtn_Obj = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInteger
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt32("0")
                        Else
                            Rtn_Obj = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Integer
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToInt32("0")
                        Else
                            Rtn_Obj = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_ULong
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt64("0")
                        Else
                            Rtn_Obj = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Long
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToInt64("0")
                        Else
                            Rtn_Obj = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Single
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToSingle("0")
                        Else
                            Rtn_Obj = Convert.ToSingle(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToSingle(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Double
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToDouble("0")
                        Else
                            Rtn_Obj = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToDouble(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Char
                    ' Convert.ToChar throws for a string whose length is not exactly one, which
                    ' again ends in Nothing.
                    Rtn_Obj = Convert.ToChar(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_String
                    Rtn_Obj = Convert.ToString(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Boolean
                    Rtn_Obj = Mdl_Common.IsBool(ObjVal_Data, False)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Date
                    ' Date values stay DateTime unless the caller asks for a string, in which case
                    ' CYRIBEXDate.DateFormat applies a date-only pattern; Datetime below adds
                    ' hours, minutes and seconds. Convert.ToDateTime throws on an empty string, so
                    ' an empty date yields Nothing.
                    If BlnVal_DateChangeString = True Then
                        Dim ClsDate As New CYRIBEXDate
                        Rtn_Obj = ClsDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        ClsDate = Nothing
                    Else
                        Rtn_Obj = Convert.ToDateTime(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Datetime
                    If BlnVal_DateChangeString = True Then
                        Dim ClsDate As New CYRIBEXDate
                        Rtn_Obj = ClsDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        ClsDate = Nothing
                    Else
                        Rtn_Obj = Convert.ToDateTime(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Decimal
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToDecimal("0")
                        Else
                            Rtn_Obj = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToDecimal(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int16
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = System.Convert.ToInt16("0")
                        Else
                            Rtn_Obj = System.Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = System.Convert.ToInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int32
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToInt32("0")
                        Else
                            Rtn_Obj = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int64
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToInt64("0")
                        Else
                            Rtn_Obj = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt16
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt16("0")
                        Else
                            Rtn_Obj = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt32
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt32("0")
                        Else
                            Rtn_Obj = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt64
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(CStr(ObjVal_Data)) = True Then
                            Rtn_Obj = Convert.ToUInt64("0")
                        Else
                            Rtn_Obj = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        Rtn_Obj = Convert.ToUInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Intptr
                    ' Pointer-sized types are returned as given, without any conversion.
                    Rtn_Obj = ObjVal_Data

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UIntptr
                    Rtn_Obj = ObjVal_Data

                ' Any other field type leaves the result as Nothing.
                Case Else
            End Select

        Catch ex As Exception

        Finally
            Obj = Nothing
        End Try

        Return Rtn_Obj
    End Function
    ''' <summary>
    ''' textboxにセットする入力チェック用変数を生成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxChangeBeforeValue()

        ' Stores each main text box's current text as its baseline in SetInputCheckObject.
        ' WriteData later treats the form as changed only when some text differs from this
        ' baseline, so calling this right after a record is displayed makes that record the
        ' unchanged state. The write button is disabled because nothing differs yet.
        Try
            If Cls_MainTableCtrlInfo Is Nothing = False Then
                If Cls_MainTableCtrlInfo.Cls_TextBox Is Nothing = False Then
                    Dim Int_Cnt As Integer
                    For Int_Cnt = 0 To Cls_MainTableCtrlInfo.Cls_TextBox.Length - 1
                        With Cls_MainTableCtrlInfo.Cls_TextBox(Int_Cnt)
                            .SetInputCheckObject = Nothing
                            .SetInputCheckObject = .SetTextBox.Text.Clone
                        End With
                    Next Int_Cnt
                End If
            End If

            '書込みボタン使用不可
            SetEnabled_WriteButton(False)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' データ書き込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WriteData() As Boolean
        ' Returns True only when Write_DataFile succeeds. Each guard, cancelled prompt, failed
        ' read of the stored record, failed write or exception leaves the result False.
        Dim BlnRtn As Boolean
        BlnRtn = False

        Try
            ' Missing main table information or a disabled OK button ends the method with False
            ' and no message.
            If Cls_MainTableCtrlInfo Is Nothing = True Then
                Exit Try
            End If
            If OK_Button.Enabled = False Then
                Exit Try
            End If

            '変更データが有るかチェックする
            Dim Bln_DataChange As Boolean
            Bln_DataChange = False

            With Cls_MainTableCtrlInfo
                'テキストボックス
                Dim Int_Cnt As Integer
                For Int_Cnt = 0 To .Cls_TextBox.Length - 1
                    With .Cls_TextBox(Int_Cnt)
                        ' A text box without a baseline counts as changed once it holds any text.
                        ' One with a baseline counts as changed when its text differs. The loop
                        ' stops at the first change found.
                        If .SetInputCheckObject Is Nothing Then
                            'NULL(データのセットが行われていない)
                            If Cls_MainTableCtrlInfo.Cls_TextBox(Int_Cnt).SetTextBox.Text Is Nothing = True OrElse _
                               String.IsNullOrEmpty(Cls_MainTableCtrlInfo.Cls_TextBox(Int_Cnt).SetTextBox.Text) = True Then
                                'データのセット無し
                            Else
                                '何かデータをセットしている
                                Bln_DataChange = True
                                Exit For
                            End If
                        Else
                            ' The comparison is done as strings, so text edited and then restored
                            ' to the original value counts as no change.
                            If .SetInputCheckObject.ToString <> Cls_MainTableCtrlInfo.Cls_TextBox(Int_Cnt).SetTextBox.Text Then
                                'データのセットが比較前と異なっている
                                Bln_DataChange = True
                                Exit For
                            End If
                        End If
                    End With
                Next Int_Cnt

                ' With no text change, Chk_GenTanka still counts as a change when its Checked
                ' state differs from the value held in its Tag.
                If Bln_DataChange = False AndAlso _
                   Chk_GenTanka.Tag <> Chk_GenTanka.Checked Then
                    Bln_DataChange = True
                End If
            End With

            ' When nothing changed, the user is told, the write button is disabled and False is
            ' returned.
            If Bln_DataChange = False Then
                CYRIBEXMsgBox("入力データが無いか、データの変更が行われていません。", _
                          MessageBoxButtons.OK, _
                          Nothing, _
                          MessageBoxIcon.Information, _
                          MessageBoxDefaultButton.Button1, _
                          Me)
                '書込みボタン使用不可
                SetEnabled_WriteButton(False)
                Exit Try
            Else
                ' The confirmation prompt appears only when Bln_BeforeWriteMsg is set, and
                ' answering No returns False without writing.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True Then
                    If CYRIBEXMsgBox("登録します。" & vbCrLf & "よろしいですか？", _
                                 MessageBoxButtons.YesNo, _
                                 Nothing, _
                                 MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button1, _
                                 Me) = DialogResult.No Then
                        'キャンセル
                        Exit Try
                    End If
                End If
            End If


            ' Write_DataFile takes parallel arrays of records and table file numbers. Here each
            ' array has exactly one slot, holding the main write table's file number and the
            ' record built below.
            Dim ClsWk_Original_Data_Info As CYRIBEXSystemTable.NSDTbl_Tanka
            ClsWk_Original_Data_Info = Nothing

            Dim IntRef_WriteTableNoList() As CYRIBEX_FILE_NO
            IntRef_WriteTableNoList = Nothing
            ReDim IntRef_WriteTableNoList(0)
            IntRef_WriteTableNoList(0) = ClsPub_Table.IntPub_TableFileNo(IntPrv_MainWriteTableNo)

            Dim ObjRef_WriteDataList() As Object
            ObjRef_WriteDataList = Nothing
            ReDim ObjRef_WriteDataList(0)
            ClsWk_Original_Data_Info = New CYRIBEXSystemTable.NSDTbl_Tanka
            Dim ClsWk_PG_DataReadWriteInfo As New CYRIBEX_PG_DataReadWriteInfo
            With ClsWk_PG_DataReadWriteInfo
                Dim Int_Cnt As Integer = 0
                ' CtrlToBuffer copies the current control values into the new record. The kind,
                ' customer ID and goods ID set in the branches below then overwrite whatever the
                ' copy put in those three fields.
                SetCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, _
                                    Int64Cls_ReadDataID(0), _
                                    ClsWk_Original_Data_Info)
            End With

            ' A stored ID of zero marks a new record. ClearReadID leaves every slot at zero, so
            ' after a clear the next write always inserts. If the array was never allocated, the
            ' exception is reported and the write returns False.
            If Int64Cls_ReadDataID(0) = 0 Then
                '新規データの場合
                With ClsWk_Original_Data_Info
                    Dim IntWk_DataKbn As Integer = 0
                    Dim Int64Wk_CustomerId As Int64 = 0
                    Dim Int64Wk_GoodsID As Int64 = 0

                    ' The key fields come from the source the dialog works on. For example, a
                    ' customer source with IntCls_SourceID 25 and Int64Cls_CustomerGoodsID 7 gives
                    ' kind Style_Customer, customer ID "25" and goods ID "7", while a goods source
                    ' swaps the roles of the two IDs. A source style matching none of the cases
                    ' leaves all three fields as "0".
                    Select Case IntCls_SourceStd
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                            ' A goods record takes its data kind from the selected combo item. If
                            ' nothing is selected, DirectCast yields Nothing and reading Int_Style
                            ' throws, which the outer Catch reports before returning False.
                            Dim SelectName As SFrm_Tanka.NSD_PG_SELECT_STD_INFO
                            SelectName = DirectCast(Me.Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                            IntWk_DataKbn = SelectName.Int_Style
                            '商品ID = データを引き継ぐ商品ID
                            Int64Wk_GoodsID = IntCls_SourceID
                            '得意先ID = データを引き継ぐ得意先ID
                            Int64Wk_CustomerId = Int64Cls_CustomerGoodsID
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                            IntWk_DataKbn = CInt(CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer)
                            '得意先ID = データをひき継ぐ得意先ID
                            Int64Wk_CustomerId = IntCls_SourceID
                            '商品ID = データを引き継ぐ商品ID
                            Int64Wk_GoodsID = Int64Cls_CustomerGoodsID
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            IntWk_DataKbn = CInt(CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup)
                            '得意先ID = データをひき継ぐ得意先グループNo
                            Int64Wk_CustomerId = IntCls_SourceID
                            '商品ID = データを引き継ぐ商品ID
                            Int64Wk_GoodsID = Int64Cls_CustomerGoodsID
                    End Select

                    .Str_DataKbn = CStr(IntWk_DataKbn)
                    .Str_CustomerID = CStr(Int64Wk_CustomerId)
                    .Str_GoodsID = CStr(Int64Wk_GoodsID)

                End With
            Else
                ' For an existing record, the stored copy is read by its ID and its kind, customer
                ' ID and goods ID are kept. This way an update does not move the record to other
                ' keys, whatever the controls hold. Using disposes the search object on every
                ' path, including the Exit Try below.
                Using ClsWk_Search As New CYRIBEX_TableSearch
                    Dim ObjWk_DataList As Object = Nothing
                    If ClsWk_Search.ReadOneData(ObjWk_DataList, IntPrv_MainWriteTableNo, Int64Cls_ReadDataID(0)) = False Then
                        'データ読み込み失敗
                        CYRIBEXMsgBox("変更前のデータ読み込みができません。" & vbCrLf & "登録に失敗しました。", _
                                  MessageBoxButtons.OK, _
                                  Nothing, _
                                  MessageBoxIcon.Error, _
                                  MessageBoxDefaultButton.Button1, _
                                  Me)
                        ' This exit skips the reset that follows the write, so the flag is cleared
                        ' here instead.
                        ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
                        Exit Try
                    Else
                        With ClsWk_Original_Data_Info
                            .Str_DataKbn = CType(ObjWk_DataList, CYRIBEXSystemTable.NSDTbl_Tanka).Str_DataKbn
                            .Str_CustomerID = CType(ObjWk_DataList, CYRIBEXSystemTable.NSDTbl_Tanka).Str_CustomerID
                            .Str_GoodsID = CType(ObjWk_DataList, CYRIBEXSystemTable.NSDTbl_Tanka).Str_GoodsID

                        End With
                    End If
                End Using
            End If

            ' The error number is set to success immediately before the write, so the ErrNo
            ' checked on failure reflects only this call.
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
            ClsPub_DataFile.ErrNo = CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS

            ObjRef_WriteDataList(0) = ClsWk_Original_Data_Info
            '書込み処理実行
            If ClsPub_DataFile.Write_DataFile(ObjRef_WriteDataList, Int32Cls_ChangeCount, IntRef_WriteTableNoList, Int64Cls_ReadDataID, Nothing) = True Then
                CYRIBEXMsgBox("登録しました。", _
                          MessageBoxButtons.OK, _
                          Nothing, _
                          MessageBoxIcon.Information, _
                          MessageBoxDefaultButton.Button1, _
                          Me)
                ' After a successful write, the form is cleared only when Bln_WriteAfterNewData is
                ' set and the search key list is Nothing or has at most one element. Clearing the
                ' read IDs before the data makes the next write an insert.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True Then
                    Dim BlnWk_FirstClear As Boolean
                    BlnWk_FirstClear = False

                    '１度もデータの読込が行われていない場合
                    If Cls_SearchKeyList Is Nothing = True OrElse _
                       Cls_SearchKeyList.Length <= 1 Then
                        BlnWk_FirstClear = True
                    End If

                    If BlnWk_FirstClear = True Then
                        'フォームクリア処理実行
                        ClearReadID()
                        ClearData()
                        ' Focus moves to the first main text box, which requires Cls_TextBox to
                        ' have at least one element.
                        Cls_MainTableCtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
                    End If
                End If

                '書込みボタン使用不可
                SetEnabled_WriteButton(False)
                BlnCls_DataChange = True

                BlnRtn = True
            Else

                ' Only two error numbers get their own message. ERR_CHANGE_DATA means the record
                ' was changed by another client after it was read, and ERR_DUPLICATION_DATA names
                ' the duplicated item from ErrItemInfo. Any other number gets the generic failure
                ' message.
                Select Case ClsPub_DataFile.ErrNo
                    Case CYRIBEX_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                        CYRIBEXMsgBox("既に他のクライアントでデータが変更されています。" & vbCrLf & _
                                  "データの変更を行う前に、再度データを呼び出してください。", _
                                  MessageBoxButtons.OK, _
                                  Nothing, _
                                  MessageBoxIcon.Error, _
                                  MessageBoxDefaultButton.Button1, _
                                  Me)
                    Case CYRIBEX_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                        CYRIBEXMsgBox("同一の" & ClsPub_DataFile.ErrItemInfo & "が存在します。", _
                                  MessageBoxButtons.OK, _
                                  Nothing, _
                                  MessageBoxIcon.Error, _
                                  MessageBoxDefaultButton.Button1, _
                                  Me)

                    Case Else
                        CYRIBEXMsgBox("登録に失敗しました。", _
                                  MessageBoxButtons.OK, _
                                  Nothing, _
                                  MessageBoxIcon.Error, _
                                  MessageBoxDefaultButton.Button1, _
                                  Me)
                End Select
            End If
            '書込みエラー値初期化

            ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
        Catch ex As Exception
            ' Any exception from the steps above, including the control copy or the write itself,
            ' is shown with its message text, and the method returns False.
            CYRIBEXMsgBox("登録に失敗しました。" & vbCrLf & ex.Message, _
                      MessageBoxButtons.OK, _
                      Nothing, _
                      MessageBoxIcon.Error, _
                      MessageBoxDefaultButton.Button1, _
                      Me)
        End Try

        Return BlnRtn
    End Function
    ''' <summary>
    ''' 書き込みテーブル情報を追加する
    ''' </summary> 
    ''' <param name="ClsRef_DataWrite">[IN/OUT]書き込みデータ</param> 
    ''' <param name="IntRef_TableFileNoList">[IN/OUT]書き込み先ファイル</param> 
    ''' <param name="IntVal_TableNo">[IN]追加するテーブル</param> 
    ''' <returns>データの追加を行った位置</returns>
    Private Function SetReadDataInfo(ByRef ClsRef_DataWrite() As Object, _
                                     ByRef IntRef_TableFileNoList() As CYRIBEX_FILE_NO, _
                                     IntVal_TableNo As CYRIBEXSystemTable.TableNo, _
                                     ByRef IntRef_LinkDataInfo() As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID) As Integer
        '返り値
        SetReadDataInfo = -1

        ' Appends one slot to three parallel arrays and returns the new index. It returns -1 when
        ' the main table information is missing or an exception occurs. The index is the length of
        ' the write-data array, and the other two arrays are resized to that same size whatever
        ' their own length. For example, with two records present it returns 2 and each array has
        ' three elements, and with ClsRef_DataWrite Nothing it returns 0.
        Try
            If Cls_MainTableCtrlInfo Is Nothing = True Then
                '書込みメインテーブルがセットされていない場合

                Exit Try
            End If

            Dim Int_GetNextDataCount As Integer
            Int_GetNextDataCount = 0

            If ClsRef_DataWrite Is Nothing = False Then
                '既に書込みデータがセットされている場合
                Int_GetNextDataCount = ClsRef_DataWrite.Length
            End If
            ' ReDim Preserve on an array that is Nothing creates a new one, so the first call
            ' works with empty inputs.
            ReDim Preserve ClsRef_DataWrite(Int_GetNextDataCount)
            ReDim Preserve IntRef_TableFileNoList(Int_GetNextDataCount)
            ReDim Preserve IntRef_LinkDataInfo(Int_GetNextDataCount)

            Dim Enum_Wk_LinkDataID As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID
            Enum_Wk_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN

            Select Case IntVal_TableNo
                ' Customer common-info records get ten link-ID slots (indexes 0 to 9), and goods
                ' common-info records get fourteen (0 to 13). Both cases record the link kind
                ' ID_CustomerCommonInfo. Any other table number leaves the data slot Nothing and
                ' the link kind ID_UNKNOWN.
                Case CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                    ClsRef_DataWrite(Int_GetNextDataCount) = New CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo
                    With CType(ClsRef_DataWrite(Int_GetNextDataCount), CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo)
                        ReDim .Int64_LinkDataID(9)
                    End With
                    Enum_Wk_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerCommonInfo
                Case CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo
                    ClsRef_DataWrite(Int_GetNextDataCount) = New CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo
                    With CType(ClsRef_DataWrite(Int_GetNextDataCount), CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo)
                        ReDim .Int64_LinkDataID(13)
                    End With
                    Enum_Wk_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerCommonInfo
            End Select

            ' The table file number is stored for every table number, including ones with no case
            ' above.
            IntRef_TableFileNoList(Int_GetNextDataCount) = ClsPub_Table.IntPub_TableFileNo(IntVal_TableNo)
            IntRef_LinkDataInfo(Int_GetNextDataCount) = Enum_Wk_LinkDataID

            SetReadDataInfo = Int_GetNextDataCount

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' データクリア処理
    ''' </summary>
    ''' <param name="BlnVal_MoveCtrl">[IN]フォーカスを移動させるフラグ</param>
    ''' <remarks></remarks>
    Private Sub ClearData(Optional ByVal BlnVal_MoveCtrl As Boolean = True)
        ' A nested call made while ClearData is already running returns at once without clearing.
        ' The early Exit Sub leaves the flag alone because the running call owns it, and the inner
        ' Finally resets the flag even when a step throws, so later calls are not blocked.
        Try
            If BlnCls_CheckRun_ClearData = True Then
                Exit Sub
            End If

            Try
                BlnCls_CheckRun_ClearData = True

                ' Search text boxes are cleared one by one, skipping entries that are Nothing or
                ' have no text box.
                If Cls_SearchTextBox Is Nothing = False Then
                    For Int_Cnt As Integer = 0 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(Int_Cnt) Is Nothing = False AndAlso _
                           Cls_SearchTextBox(Int_Cnt).SetTextBox Is Nothing = False Then
                            Cls_SearchTextBox(Int_Cnt).SetTextBox.Text = Nothing
                        End If
                    Next Int_Cnt
                End If

                Dim NewData As CYRIBEXSystemTable.NSDTbl_Tanka
                ' The form is reset by displaying a fresh Tanka record from GetNewTableData rather
                ' than by blanking each control. Defaults therefore come from that record, with
                ' only the tax kind overridden before display.
                NewData = DirectCast(ClsPub_Table.GetNewTableData(CYRIBEXSystemTable.TableNo.Tbl_Tanka, 0), CYRIBEXSystemTable.NSDTbl_Tanka)

                '課税区分はデフォルトで課税にチェックをつける
                NewData.Str_TaxKind = "1"

                SetDispOneData(NewData)

                '検索用キー配列情報クリア処理
                Cls_SearchKeyList = Nothing
                ' With Cls_SearchKeyList set to Nothing just above, the next successful write in
                ' WriteData qualifies for the automatic clear. The group number text, its Tag and
                ' its help label go back to the no-group state.
                Txt_GroupNo.Text = Nothing
                Txt_GroupNo.Tag = Nothing
                Lbl_GroupNo_Help.Text = "グループ指定なし"

                '書込みボタン使用不可
                SetEnabled_WriteButton(False)
                ' The Cmb_SelectStd selection handler is rerun against the cleared form while the
                ' guard flag is still set.
                Cmb_SelectStd_SelectedIndexChanged_Sub()

            Catch ex As Exception

            Finally
                BlnCls_CheckRun_ClearData = False
            End Try


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' データ読込ID保持情報を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearReadID()
        ' Replaces both arrays with new zero-filled arrays of Int32Cls_ReadDataID_MaxCount + 1
        ' elements, because a ReDim upper bound is inclusive; a maximum of 0 gives one slot each.
        ' WriteData reads slot 0 to choose between insert and update and hands both arrays to
        ' Write_DataFile, so this must run before a write that should create a new record.
        Try
            If Int64Cls_ReadDataID Is Nothing = False Then
                Int64Cls_ReadDataID = Nothing
            End If
            If Int32Cls_ChangeCount Is Nothing = False Then
                Int32Cls_ChangeCount = Nothing
            End If
            ReDim Int64Cls_ReadDataID(Int32Cls_ReadDataID_MaxCount)
            ReDim Int32Cls_ChangeCount(Int32Cls_ReadDataID_MaxCount)
        Catch ex As Exception

        End Try
    End Sub
End Class
