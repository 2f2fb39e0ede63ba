' Wires this form's text boxes to help-list dialogs and lookup links, and copies record data
' between the on-screen controls and table buffers. The two help-list routines set up entries of
' an NSD_OneTableCtrlInfo. Set_HelpList creates the link-info object that
' Set_HelpList_CustomerHelp later adds a label link to, so it must run first on the same index.
' The buffer routines read form-wide state (Cls_MainCtrlInfo, IntCls_DataStyleNo,
' ClsPub_SystemTableWrite, ClsPub_DataFile), hand the copy to a disposable
' NSD_ControlToBuffer_Info, and then keep the per-table record numbers and the change baseline in
' step. ChangeValueType converts a raw stored value to the type of a reflected field. Every
' routine ends in an empty Catch, so a failure part-way leaves earlier assignments in place and
' reports nothing.
Imports NSD_DenpyoDataInfo
Imports NSDSystemTable
Imports NSD_PG_CtrlInfo
Imports NSDClass
Imports VelveNex

Partial Public Class SFrm_CustomerMain
    Inherits Form

    '***************************************************************************************
    '　機能：テキストボックスクラスのヘルプリスト指定
    '　引数：ClsRef_CtrlInfo           I  コントロール一覧
    '　　　：IntVal_SetIndex           I  設定するコントロールインデックス
    '　　　：IntVal_TableNo            I  ヘルプボタン押下時の参照テーブル
    '　　　：ClsVal_ListButton         I  ヘルプボタンの指定
    '　　　：ClsVal_WritePgButton      I  登録画面戻り時のWindows.Form指定
    '　　　：BlnVal_LostFocusDataChange I  ロストフォーカスタイミング変更
    '　　　：BlnVal_AutoSearch         I  自動検索
    '　　　：IntVal_LinkSourceTableNo  I  返値先テーブルNo                   　 規定値=Tbl_Unknown
    '　備考：
    '***************************************************************************************
    Private Sub Set_HelpList(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo, _
                             ByVal IntVal_SetIndex As Integer, _
                             ByVal IntVal_TableNo As TableNo, _
                             ByVal ClsVal_ListButton As Button, _
                             ByVal ClsVal_WritePgButton As Button, _
                             ByVal BlnVal_LostFocusDataChange As Boolean, _
                             ByVal BlnVal_AutoSearch As Boolean, _
                             Optional ByVal IntVal_LinkSourceTableNo As TableNo = TableNo.Tbl_Unknown)
        ' Any exception, such as an out-of-range IntVal_SetIndex, is discarded, and settings
        ' already applied by then stay in place.
        Try
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                '***更新
                .LostFocusDataChange = BlnVal_LostFocusDataChange
                ' Cls_HelpList is indexed by the TableNo value itself. When a table number has no
                ' entry (for example a length of 10 and table 12), the dialog form is left
                ' unchanged but the rest of the setup still runs.
                If Cls_HelpList.Length > IntVal_TableNo Then
                    .SetDialogForm = Cls_HelpList(IntVal_TableNo)
                    '返却用テーブルNo
                    If IntVal_LinkSourceTableNo <> TableNo.Tbl_Unknown Then
                        ' Set only when a non-default table number is passed. The cast requires
                        ' the dialog to be an SFrm_HelpList; otherwise the exception skips the
                        ' button, link-info and other-form setup below.
                        CType(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = IntVal_LinkSourceTableNo
                    End If
                End If
                .SetButton = ClsVal_ListButton 'ListButtonのみ指定
                '***
                Dim IntWk As Integer = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)
                ' A default image is given only when a button exists, has no image yet, and the
                ' shared image list holds at least one image. The first image (index 0) is used,
                ' and an existing image is never overwritten.
                If ClsVal_WritePgButton IsNot Nothing Then
                    If ClsVal_WritePgButton.Image Is Nothing Then
                        If ClsPub_PgImage IsNot Nothing Then
                            If ClsPub_PgImage.IMGList IsNot Nothing Then
                                If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                    ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                                    ClsVal_WritePgButton.ImageIndex = 0
                                End If
                            End If
                        End If
                    End If
                End If
                ' A fresh link-info object replaces any earlier one, so calling this after
                ' Set_HelpList_CustomerHelp discards the label link that routine registered.
                .SetLinkInfoObject = New NSD_PG_Text_LinkInfo(IntVal_TableNo, IntWk)
                ' DirectCast cannot fail here because the object was just created as
                ' NSD_PG_Text_LinkInfo.
                DirectCast(.SetLinkInfoObject, NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                ' 他のフォームへ遷移処理定義
                .SetOtherFormObject = New NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)
            End With
        Catch ex As Exception
        End Try
    End Sub
    '***************************************************************************************
    '　機能：テキストボックスクラスのヘルプリスト指定
    '　引数：ClsRef_CtrlInfo           I  コントロール一覧
    '　　　：IntVal_SetIndex           I  設定するコントロールインデックス
    '　　　：ClsRef_HelpLabel          I  参照ラベル
    '　　　：IntVal_CtrlIndex          I  参照コントロールインデックス
    '　備考：
    '***************************************************************************************
    Private Sub Set_HelpList_CustomerHelp(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo, _
                                          ByVal IntVal_SetIndex As Integer, _
                                          ByRef ClsRef_HelpLabel As Label, _
                                          ByVal IntVal_CtrlIndex As Integer)
        '***ヘルプ用　連動
        Dim ClsList As NSD_PG_LINK_LABEL_INFO
        ' Filled by the ByRef argument of GetTableFieldName below.
        Dim ClsCustomerBukkenInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
        ' Requires Set_HelpList to have run on the same index first. Otherwise SetLinkInfoObject
        ' is not an NSD_PG_Text_LinkInfo, the access below throws, and the exception is swallowed,
        ' leaving no label link.
        Try
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                '***
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                ' The help button and lost-focus change are switched on unconditionally, whatever
                ' Set_HelpList set earlier.
                .RunButtonHelpOnOff = True
                .LostFocusDataChange = True
                '***
                ClsRef_HelpLabel = NsdC_Kashi1.Ctrl_Label_Help(IntVal_CtrlIndex)
                ClsList = New NSD_PG_LINK_LABEL_INFO
                With ClsList
                    ' The same label instance is stored in the link entry, so the caller's
                    ' variable and the link share one control.
                    .Label = NsdC_Kashi1.Ctrl_Label_Help(IntVal_CtrlIndex)
                    .LinkTableNo = TableNo.Tbl_CustomerCommonInfo
                    ' Cleared before the ByRef call. If it is still Nothing afterwards, reading
                    ' Str_InsideName throws and no link entry is registered.
                    ClsCustomerBukkenInfo = Nothing

                    ' Field number 1 of the customer common info table is looked up, and its
                    ' inside name becomes LinkFieldName.
                    ClsPub_SystemTableWrite.GetTableFieldName(.LinkTableNo, 1, ClsCustomerBukkenInfo)
                    .LinkFieldName = ClsCustomerBukkenInfo.Str_InsideName
                End With
                With CType(.SetLinkInfoObject, NSD_PG_Text_LinkInfo)
                    ' A new ArrayList replaces any previous list, so after this call the text box
                    ' has exactly one linked label.
                    .Cls_LinkLabelList = New ArrayList
                    .Cls_LinkLabelList.Add(ClsList)
                End With
            End With
        Catch ex As Exception
        End Try
    End Sub

    '***************************************************************************************
    '　機能：コントロールの値をコントロール情報へコピー・またはコントロール情報をコントロールにコピー
    '　引数：IntVal_Style              I  動作区分
    '　　　：IntVal_TableInfo          I  取得するテーブル情報
    '　　　：Int64Val_DataRecodeNo     I  レコードNo
    '　　　：ClsRef_TableInfo          IO テーブル情報（参照渡し）
    '　備考：
    '***************************************************************************************
    Private Sub SetAnyCtrlToDataBuffer(ByVal IntVal_Style As NSD_PG_SetCtrlBuffStyle, ByVal IntVal_TableInfo As NSD_PG_CtrlTableInfo, ByVal Int64Val_DataRecodeNo As Long, ByRef ClsRef_TableInfo As Object)
        Dim IntCnt As Integer
        Try
            ' Nothing is copied and no record number changes when the control information has not
            ' been built.
            If Cls_MainCtrlInfo Is Nothing Then Exit Sub
            ' Using disposes the copy helper once the transfer ends, including when an exception
            ' is thrown inside.
            Using ClsControlToBuffer As New NSD_ControlToBuffer_Info
                With ClsControlToBuffer
                    ' IntVal_TableInfo is a position shared by the parallel arrays Int_TableNo,
                    ' Cls_OneTableInfo and Int64_DataRecodeNo.
                    .SetTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_TableInfo)
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_TableInfo)
                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    ' All three branches make the same SetCtrlToDataBuffer call. They differ only
                    ' in what they update afterwards.
                    If IntVal_Style = NSD_PG_SetCtrlBuffStyle.BufferToCtrl Then
                        '------------------------------------------------------------
                        '　色々処理が必要な場合があるので準備
                        '------------------------------------------------------------
                        .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                        ' The baseline must be taken after the controls are filled so that it
                        ' holds the loaded record's text. The same call also disables the write
                        ' button.
                        SetTextBoxChangeBeforeValue()
                        '------------------------------------------------------------
                        Cls_MainCtrlInfo.Int64_DataRecodeNo(IntVal_TableInfo) = Int64Val_DataRecodeNo
                    ElseIf IntVal_Style = NSD_PG_SetCtrlBuffStyle.CtrlToBuffer Then
                        ' Control-to-buffer only fills ClsRef_TableInfo. Stored record numbers are
                        ' left as they are.
                        .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                    Else
                        ' Any other style runs the copy and then zeroes the record numbers of
                        ' every table, not only IntVal_TableInfo.
                        .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                        '
                        With Cls_MainCtrlInfo
                            For IntCnt = 0 To .Int64_DataRecodeNo.Length - 1
                                .Int64_DataRecodeNo(IntCnt) = 0
                            Next IntCnt
                        End With
                    End If
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub

    '***************************************************************************************
    '　機能：テーブルに格納されているデータ型から必要なデータ型に変換
    '　引数：Val_Field                I
    '　　　：ObjVal_Data              I   テーブルに格納されているデータ型
    '　　　：BlnVal_DateChangeString  I   デフォルトフォーマットで日付を変換する。（外部出力等で使用）
    '　戻値：変換されたデータ
    '　備考：
    '***************************************************************************************
    Private Function ChangeValueType(ByRef Val_Field As Reflection.FieldInfo, ByVal ObjVal_Data As Object, Optional ByVal BlnVal_DateChangeString As Boolean = False) As Object
        ' Only created for date fields when a formatted string is requested.
        Dim ClsDate As NSDDate
        Dim ReturnValue As Object = Nothing
        Dim Cls_FieldInfo As NSDStrcInfo = Nothing
        Try
            Cls_FieldInfo = New NSDStrcInfo()
            ' The field is classified from its reflected type. A classification with no matching
            ' Case leaves the result Nothing.
            Select Case Cls_FieldInfo.GetOneFieldType(Val_Field)
                ' An unknown type is treated as Byte.
                Case NSDStrcInfo.NSD_FieldType.Type_Unknown
                    ' An empty string is mapped to "0" because Convert.ToByte("") throws. For
                    ' example, "" gives 0 and "12" gives 12. Nothing is not a String, so it
                    ' reaches Convert.ToByte(Nothing), which also gives 0.
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToByte("0")
                        Else
                            ReturnValue = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToByte(ObjVal_Data)
                    End If
                ' Unlike the numeric cases, there is no empty-string guard. An empty string or a
                ' value above 255 throws, and the function returns Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_Enum
                    ReturnValue = Convert.ToByte(ObjVal_Data)
                Case NSDStrcInfo.NSD_FieldType.Type_Byte
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToByte("0")
                        Else
                            ReturnValue = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_SByte
                    ' Same pattern as Byte, but signed. The range is -128 to 127, so "200"
                    ' overflows and yields Nothing.
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToSByte("0")
                        Else
                            ReturnValue = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToSByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UShort
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt16("0")
                        Else
                            ReturnValue = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Short
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt16("0")
                        Else
                            ReturnValue = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInteger
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt32("0")
                        Else
                            ReturnValue = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt32(ObjVal_Data)
                    End If
                ' A string must hold an integer, so "1.5" throws and gives Nothing. A Double is
                ' rounded half to even instead, so 2.5 gives 2 and 3.5 gives 4.
                Case NSDStrcInfo.NSD_FieldType.Type_Integer
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt32("0")
                        Else
                            ReturnValue = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_ULong
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt64("0")
                        Else
                            ReturnValue = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Long
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt64("0")
                        Else
                            ReturnValue = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt64(ObjVal_Data)
                    End If
                ' String parsing of floating-point values follows the current culture's number
                ' format.
                Case NSDStrcInfo.NSD_FieldType.Type_Single
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToSingle("0")
                        Else
                            ReturnValue = Convert.ToSingle(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToSingle(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Double
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToDouble("0")
                        Else
                            ReturnValue = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToDouble(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Char
                    ' A string converts only when it has exactly one character. "AB" throws, so
                    ' the result is Nothing.
                    ReturnValue = Convert.ToChar(ObjVal_Data)
                Case NSDStrcInfo.NSD_FieldType.Type_String
                    ' Nothing becomes an empty string, and other values use their ToString form.
                    ReturnValue = Convert.ToString(ObjVal_Data)
                Case NSDStrcInfo.NSD_FieldType.Type_Boolean
                    ReturnValue = IsBool(ObjVal_Data, False)
                Case NSDStrcInfo.NSD_FieldType.Type_Date
                    ' With the flag set, the result is a date-only string in yyyy/MM/dd form
                    ' instead of a DateTime. An empty string cannot be parsed, so it yields
                    ' Nothing, while Nothing itself becomes DateTime.MinValue.
                    If BlnVal_DateChangeString Then
                        ClsDate = New NSDDate
                        ReturnValue = ClsDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        ClsDate = Nothing
                    Else
                        ReturnValue = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Datetime
                    If BlnVal_DateChangeString Then
                        ClsDate = New NSDDate
                        ' The time part uses 24-hour HH, so 3 PM is written as 15.
                        ReturnValue = ClsDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        ClsDate = Nothing
                    Else
                        ReturnValue = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Decimal
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ' Same empty-string rule as the integer cases, keeping a Decimal
                            ' result of 0 for blank input.
                            ReturnValue = Convert.ToDecimal("0")
                        Else
                            ReturnValue = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToDecimal(ObjVal_Data)
                    End If
                ' Follows the same path as the Short case, producing an Int16.
                Case NSDStrcInfo.NSD_FieldType.Type_Int16
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt16("0")
                        Else
                            ReturnValue = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int32
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt32("0")
                        Else
                            ReturnValue = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int64
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToInt64("0")
                        Else
                            ReturnValue = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt16
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt16("0")
                        Else
                            ReturnValue = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt32
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt32("0")
                        Else
                            ReturnValue = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt64
                    If TypeOf (ObjVal_Data) Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) Then
                            ReturnValue = Convert.ToUInt64("0")
                        Else
                            ReturnValue = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        ReturnValue = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Intptr
                    ' Pointer-sized values are returned unconverted, whatever their runtime type.
                    ReturnValue = ObjVal_Data
                Case NSDStrcInfo.NSD_FieldType.Type_UIntptr
                    ReturnValue = ObjVal_Data
            End Select
        Catch ex As Exception
        Finally
            Cls_FieldInfo = Nothing
        End Try
        Return ReturnValue
    End Function


    '***************************************************************************************
    '　機能：レコードから読み込んだ状態で、ChangeBefore喪失する為
    'あらかじめテキストボックスをInputCheck付きのテキストボックスの中身をコピーしておく
    '　　SetInputCheckObjectに今のSetTextBox.Textの値を設定する
    '　備考：
    '***************************************************************************************
    Private Sub SetTextBoxChangeBeforeValue()
        Dim IntCntRec As Integer
        Dim IntCntBox As Integer
        Try
            ' When the control information is missing, no baseline is taken, but the write button
            ' is still disabled below.
            If Not Cls_MainCtrlInfo Is Nothing Then
                For IntCntRec = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(IntCntRec) IsNot Nothing Then
                        If Cls_MainCtrlInfo.Cls_OneTableInfo(IntCntRec).Cls_TextBox IsNot Nothing Then
                            ' Tables or text-box arrays that are Nothing are skipped, so partly
                            ' built control information is tolerated.
                            For IntCntBox = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(IntCntRec).Cls_TextBox.Length - 1
                                With Cls_MainCtrlInfo.Cls_OneTableInfo(IntCntRec).Cls_TextBox(IntCntBox)
                                    .SetInputCheckObject = Nothing
                                    ' The current text becomes the comparison baseline for later
                                    ' change checks. String.Clone returns the same immutable
                                    ' instance, so no copy is made.
                                    .SetInputCheckObject = .SetTextBox.Text.Clone
                                End With
                            Next IntCntBox
                        End If
                    End If
                Next
            End If
            ' After every baseline refresh the write button starts disabled.
            SetEnabled_WriteButton(False)
        Catch ex As Exception
        End Try
    End Sub

    '***************************************************************************************
    '　機能：初期値をコントロールへコピー
    '　引数：IntVal_TableNo            I  取得するテーブル情報
    '　　　：ClsRef_TableInfo          IO テーブル情報（参照渡し）
    '　備考：
    '***************************************************************************************
    Private Sub SetAnyCtrlToInitDataBuffer(ByVal IntVal_TableNo As TableNo, ByRef ClsRef_TableInfo As Object)
        Dim IntCnt As Integer
        Dim TableInfo As NSD_PG_CtrlTableInfo
        Try
            If Not Cls_MainCtrlInfo Is Nothing Then
                ' Table_Unknown serves as the not-found marker for the search below.
                TableInfo = NSD_PG_CtrlTableInfo.Table_Unknown
                ' Linear search for the slot holding the requested table number. With duplicates,
                ' the first match wins.
                For IntCnt = 0 To Cls_MainCtrlInfo.Int_TableNo.Length - 1
                    If Cls_MainCtrlInfo.Int_TableNo(IntCnt) = IntVal_TableNo Then
                        ' The loop position is cast directly to the enum, so enum values are
                        ' expected to match array positions.
                        TableInfo = CType(IntCnt, NSD_PG_CtrlTableInfo)
                        Exit For
                    End If
                Next
            Else
                Exit Sub
            End If
            ' A table not present on this form is ignored without any copy.
            If TableInfo = NSD_PG_CtrlTableInfo.Table_Unknown Then Exit Sub

            ' Unlike SetAnyCtrlToDataBuffer, this path neither stores a record number nor
            ' refreshes the change baseline.
            Using ClsControlToBuffer As New NSD_ControlToBuffer_Info
                With ClsControlToBuffer
                    .SetTableNo = Cls_MainCtrlInfo.Int_TableNo(TableInfo)
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(TableInfo)
                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    '***レコードNoに関しては擬似表示としレコードNo:0として表示
                    .SetCtrlToDataBuffer(NSD_PG_SetCtrlBuffStyle.BufferToCtrl, ClsRef_TableInfo, 0)
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub

    '***************************************************************************************
    '　機能：お客様管理　送り先専用　コントロール間のデータのコピー処理
    '　引数：IntVal_Style              I  コピー方向
    '　　　：IntVal_TableInfo          I  テーブル情報
    '　　　：Int64Val_DataRecodeNo     I  テーブルレコードNo
    '　　　：ObjRef_OtodokeList        IO 送り先一覧
    '　備考：
    '***************************************************************************************
    Private Sub SetOtodokeListCtrlToDataBuffer(ByVal IntVal_Style As NSD_PG_SetCtrlBuffStyle, ByVal IntVal_TableInfo As NSD_PG_CtrlTableInfo, ByVal Int64Val_DataRecodeNo As Long, ByRef ObjRef_OtodokeList As NSDSystemTable.NSDTbl_CustomerOtodokeListInfo)
        Dim NSD_FileInfo As NSDDataFile.NSD_DataFileInfo
        Dim IntFileNo As TableNo
        Dim PosNo As Integer
        Dim WkId As Long
        Dim Cnt As Integer
        Dim ExData As Object
        Dim LvWk As ListViewItem
        Dim ClsWk As NSDTbl_CustomerCommonInfo
        Dim ListCnt As Integer

        Try
            ' The style chooses between filling the list view from the ID array, writing the list
            ' back to the array, or just clearing the list.
            Select Case IntVal_Style    '　上と下
                Case NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                    With NsdC_Otodoke1.Ctrl_ListView(NSDC_Otodoke.SyneLinIndex.LV_OtodokeList)
                        ' The list is rebuilt from scratch, so entries from a previously shown
                        ' record do not remain.
                        .Tag = Nothing
                        .Items.Clear()
                        ' A Nothing ID array leaves the list empty, but the record number is still
                        ' stored below.
                        If Not ObjRef_OtodokeList.Str_OtodokeID Is Nothing Then
                            IntFileNo = IntCls_MainTableNo
                            ' Every ID is read from the file behind the form's main table.
                            NSD_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(IntFileNo).Name)
                            For Cnt = 0 To ObjRef_OtodokeList.Str_OtodokeID.Length - 1
                                WkId = 0
                                ' Non-numeric IDs stay 0 and are skipped. CInt rounds, so "12.6"
                                ' gives 13, and a value beyond the Integer range throws. That
                                ' stops the loop with a partial list and skips the record-number
                                ' update.
                                If IsNumeric(ObjRef_OtodokeList.Str_OtodokeID(Cnt)) = True Then
                                    WkId = CInt(ObjRef_OtodokeList.Str_OtodokeID(Cnt))
                                End If
                                If WkId <> 0 Then
                                    PosNo = 0
                                    ExData = Nothing
                                    ' PosNo and ExData are reset for each read. A failed read
                                    ' leaves that ID out of the list without any message.
                                    If ClsPub_DataFile.Read_DataFile(ExData, PosNo, NSD_FileInfo.FileNo, WkId, Nothing) = True Then
                                        ClsWk = CType(ExData, NSDTbl_CustomerCommonInfo)
                                        ' The number goes in the first column and the name in a
                                        ' subitem. The Tag keeps the record ID that the
                                        ' CtrlToBuffer branch writes back.
                                        LvWk = .Items.Add(ClsWk.Str_No)
                                        LvWk.SubItems.Add(ClsWk.Str_RName)
                                        LvWk.Tag = WkId
                                    End If
                                End If
                            Next Cnt
                        End If
                    End With
                    ' The record number is stored only after the list has been rebuilt without an
                    ' exception.
                    Cls_MainCtrlInfo.Int64_DataRecodeNo(IntVal_TableInfo) = Int64Val_DataRecodeNo
                Case NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                    ' Cleared first, so an empty list yields Nothing rather than a zero-length
                    ' array.
                    ObjRef_OtodokeList.Str_OtodokeID = Nothing
                    With NsdC_Otodoke1.Ctrl_ListView(NSDC_Otodoke.SyneLinIndex.LV_OtodokeList)
                        .Tag = Nothing
                        If .Items.Count > 0 Then
                            ReDim ObjRef_OtodokeList.Str_OtodokeID(.Items.Count - 1)
                            For ListCnt = 0 To .Items.Count - 1
                                ' Tags are written back as strings, so a Tag of 42 becomes "42",
                                ' and an item whose Tag is Nothing gives an empty string.
                                ObjRef_OtodokeList.Str_OtodokeID(ListCnt) = CStr(.Items(ListCnt).Tag)
                            Next ListCnt
                        End If
                    End With
                ' Any other style only clears the list. It leaves ObjRef_OtodokeList and the
                ' stored record numbers untouched.
                Case Else
                    With NsdC_Otodoke1.Ctrl_ListView(NSDC_Otodoke.SyneLinIndex.LV_OtodokeList)
                        .Tag = Nothing
                        .Items.Clear()
                    End With
            End Select
        Catch ex As Exception

        End Try
    End Sub


End Class
