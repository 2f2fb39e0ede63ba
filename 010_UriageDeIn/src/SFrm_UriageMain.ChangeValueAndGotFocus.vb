' Holds three pieces of logic for the slip entry form: taking a baseline copy of input text,
' converting values by field type, and reacting when an input box gains focus.
' SetTextBoxChangeBeforeValue stores each text box's current text of the selected slip kind in
' SetInputCheckObject and turns the write button off. ChangeValueType converts a value to the type
' that NSDStrcInfo reports for a reflected field, and returns Nothing on failure. TextBox_GotFocus
' keeps the focused box in Cls_Now_TxtBox, scrolls its detail row into view, switches the delete
' menu, and for D_Kashi detail rows stores the indexes and current texts of eight boxes in that
' row in IntCls_/StrCls_ fields. Every method swallows all exceptions, so a failure ends the
' method silently with the state it had reached.
Option Explicit On
Imports Commons

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' [変更前の値を設定]
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxChangeBeforeValue()
        ' Any exception is swallowed here. If one is thrown partway through the loop, the earlier
        ' boxes keep their new baseline, the later boxes keep whatever they had, and
        ' SetEnabled_WriteButton is not reached.
        Try
            Dim CIndex As Integer
            ' objInfo comes from the selected item of Cmb_DenpyouKind. DirectCast throws if that
            ' item is another type, and the catch then ends the method with nothing changed.
            Dim objInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            'データの設定
            objInfo = DirectCast(Cmb_DenpyouKind.SelectedItem, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

            '2010/05/08
            If objInfo IsNot Nothing AndAlso objInfo.Cls_TextBox IsNot Nothing Then
                ' Walks every slot of Cls_TextBox. Slots that are Nothing are skipped, so sparse
                ' arrays are allowed.
                For CIndex = 0 To (objInfo.Cls_TextBox.Length - 1)
                    If objInfo.Cls_TextBox(CIndex) IsNot Nothing Then
                        With DirectCast(objInfo.Cls_TextBox(CIndex), NSDTextBox)
                            ' Cleared first so that a box without an inner SetTextBox ends up with
                            ' no baseline instead of keeping a stale one from an earlier call.
                            .SetInputCheckObject = Nothing
                            If .SetTextBox IsNot Nothing Then
                                ' String.Clone returns the same string instance. Strings are
                                ' immutable, so later typing in the box does not change this
                                ' stored snapshot.
                                .SetInputCheckObject = .SetTextBox.Text.Clone
                            End If
                        End With
                    End If
                Next CIndex
            End If


            ' Runs only after every baseline has been recorded without an exception.
            SetEnabled_WriteButton(False)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' [指定されたデータ型へ変換して返却]
    ''' </summary>
    ''' <param name="Val_Field"></param>
    ''' <param name="ObjVal_Data"></param>
    ''' <param name="BlnVal_DateChangeString">yyyy/MM/ddで返すフラグ</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' [2010/07/30]
    ''' </remarks>
    Private Function ChangeValueType(ByRef Val_Field As System.Reflection.FieldInfo, ByVal ObjVal_Data As Object, Optional ByVal BlnVal_DateChangeString As Boolean = False) As Object
        ' Stays Nothing when the field type matches no Case or when any conversion throws. Callers
        ' therefore receive Nothing rather than an exception.
        Dim objReturn As Object = Nothing
        Dim objReflect As NSDStrcInfo = Nothing
        Try
            objReflect = New NSDStrcInfo
            ' The branch is chosen by NSDStrcInfo's classification of the field, not by the
            ' runtime type of ObjVal_Data. For example, an Integer field given the string "12"
            ' goes to Type_Integer and returns 12 as Int32.
            Select Case objReflect.GetOneFieldType(Val_Field)
                ' Unknown, Enum and Byte fields are all converted to Byte. A string such as "300"
                ' overflows Byte, the exception is caught, and the function returns Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_Unknown
                    ' A string value that is Nothing or empty is treated as "0", so blank input
                    ' gives 0 instead of a FormatException. A non-string Nothing skips this check,
                    ' but Convert.ToByte(Nothing) also returns 0.
                    If TypeOf ObjVal_Data Is String Then
                        ' ObjVal_Data is declared As Object, so passing it to String.IsNullOrEmpty
                        ' relies on implicit conversion. This is reached only after the TypeOf
                        ' check confirms it is a String.
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToByte(CStr(0))
                        Else
                            objReturn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Enum
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToByte(CStr(0))
                        Else
                            objReturn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Byte
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToByte(CStr(0))
                        Else
                            objReturn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToByte(ObjVal_Data)
                    End If
                ' A signed byte accepts "-5" but not "200". An out-of-range value throws, is
                ' caught, and leaves Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_SByte
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToSByte(CStr(0))
                        Else
                            objReturn = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToSByte(ObjVal_Data)
                    End If
                ' The UShort and UInt16 classifications both go through Convert.ToUInt16, so they
                ' behave the same. A negative string such as "-1" overflows and returns Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_UShort
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt16(CStr(0))
                        Else
                            objReturn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt16(ObjVal_Data)
                    End If
                ' Short and Int16 share the same conversion, as do Integer/Int32, UInteger/UInt32,
                ' Long/Int64 and ULong/UInt64 further down.
                Case NSDStrcInfo.NSD_FieldType.Type_Short
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt16(CStr(0))
                        Else
                            objReturn = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInteger
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt32(CStr(0))
                        Else
                            objReturn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Integer
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt32(CStr(0))
                        Else
                            objReturn = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_ULong
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt64(CStr(0))
                        Else
                            objReturn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Long
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt64(CStr(0))
                        Else
                            objReturn = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Single
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToSingle(CStr(0))
                        Else
                            objReturn = Convert.ToSingle(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToSingle(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Double
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToDouble(CStr(0))
                        Else
                            objReturn = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToDouble(ObjVal_Data)
                    End If
                ' There is no blank-string guard here. Convert.ToChar needs a string of exactly
                ' one character, so "" or "AB" throws and the function returns Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_Char
                    objReturn = Convert.ToChar(ObjVal_Data)
                ' Convert.ToString of Nothing gives an empty string, so this branch never returns
                ' Nothing for null input.
                Case NSDStrcInfo.NSD_FieldType.Type_String
                    objReturn = Convert.ToString(ObjVal_Data)
                ' The result is whatever Mdl_Common.IsBool returns for the value, with False
                ' passed as its second argument.
                Case NSDStrcInfo.NSD_FieldType.Type_Boolean
                    objReturn = Mdl_Common.IsBool(ObjVal_Data, False)
                ' With the flag set, the date is returned as a "yyyy/MM/dd" string with the time
                ' dropped. Without the flag it is returned as a DateTime with the time kept. An
                ' empty string throws inside Convert.ToDateTime and yields Nothing.
                Case NSDStrcInfo.NSD_FieldType.Type_Date
                    If BlnVal_DateChangeString = True Then
                        'yyyy/MM/ddの文字列で返却
                        Dim objDateTime As New NSDDate()
                        objReturn = objDateTime.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        objDateTime = Nothing
                    Else
                        'そのままの時間を返却
                        objReturn = Convert.ToDateTime(ObjVal_Data)
                    End If
                ' This branch works like the date branch, but the string form keeps the time as
                ' "yyyy/MM/dd HH:mm:ss" in 24-hour format.
                Case NSDStrcInfo.NSD_FieldType.Type_Datetime
                    If BlnVal_DateChangeString = True Then
                        'yyyy/MM/dd HH:mm:ssの文字列で返却
                        Dim objDateTime As New NSDDate()
                        objReturn = objDateTime.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        objDateTime = Nothing
                    Else
                        'そのままの時間を返却
                        objReturn = Convert.ToDateTime(ObjVal_Data)
                    End If
                ' A blank string gives 0D. Decimal avoids the rounding that Single and Double
                ' would add to money-like values typed as text.
                Case NSDStrcInfo.NSD_FieldType.Type_Decimal
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToDecimal(CStr(0))
                        Else
                            objReturn = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToDecimal(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt16(CStr(0))
                        Else
                            objReturn = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt32(CStr(0))
                        Else
                            objReturn = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToInt64(CStr(0))
                        Else
                            objReturn = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt16(CStr(0))
                        Else
                            objReturn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt32(CStr(0))
                        Else
                            objReturn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(ObjVal_Data) = True Then
                            objReturn = Convert.ToUInt64(CStr(0))
                        Else
                            objReturn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt64(ObjVal_Data)
                    End If
                ' Pointer-sized fields are passed through unchanged, with no conversion and no
                ' blank-string handling.
                Case NSDStrcInfo.NSD_FieldType.Type_Intptr
                    objReturn = ObjVal_Data
                Case NSDStrcInfo.NSD_FieldType.Type_UIntptr
                    objReturn = ObjVal_Data
            End Select
        Catch ex As Exception
        Finally
            ' Runs whether or not a conversion threw, so the helper reference is released on both
            ' paths.
            objReflect = Nothing
        End Try

        ' Nothing here means that either the conversion failed or the field type was not handled.
        ' The caller cannot tell these two cases apart.
        Return objReturn
    End Function

    ''' <summary>
    ''' Expects sender to be an NSDTextBox. Any other sender makes the first DirectCast throw, and
    ''' the catch then skips all of the focus handling.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'いま入力されているテキストボックスをセット
            Cls_Now_TxtBox = Nothing
            ' Stored before everything else because the tax-type block further down reads
            ' SetObject through Cls_Now_TxtBox rather than through sender.
            Cls_Now_TxtBox = DirectCast(sender, NSDTextBox)

            With Cls_KeyInfo
                ' Key state is refreshed for the focused box on every focus change.
                .SetKeyEnabled(sender, True, True)
            End With

            With Cls_NowDenpyouKind
                ' For the current slip kind, finds the detail row container that is the direct
                ' Parent of the focused inner text box and scrolls that kind's panel to it. Header
                ' boxes, or boxes nested deeper than one level, match no row, so no scroll
                ' happens.
                Select Case .Int_Kind
                    ' Each Case below repeats the same search over its own row array and panel.
                    ' Adding a slip kind needs a matching Case here, or its rows will not
                    ' auto-scroll.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        If Cls_InputMeisai_Hyakaten01 IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Hyakaten01.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Hyakaten01(CIndex)) = True Then
                                    P_Meisai_Hyakaten01.ScrollControlIntoView(Cls_InputMeisai_Hyakaten01(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        If Cls_InputMeisai_Hyakaten02 IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Hyakaten02.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Hyakaten02(CIndex)) = True Then
                                    P_Meisai_Hyakaten02.ScrollControlIntoView(Cls_InputMeisai_Hyakaten02(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        If Cls_InputMeisai_Kagu IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Kagu.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Kagu(CIndex)) = True Then
                                    P_Meisai_Kagu.ScrollControlIntoView(Cls_InputMeisai_Kagu(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        If Cls_InputMeisai_Kashi IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Kashi.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Kashi(CIndex)) = True Then
                                    P_Meisai_Kashi.ScrollControlIntoView(Cls_InputMeisai_Kashi(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        If Cls_InputMeisai_Gyousai IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Gyousai.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Gyousai(CIndex)) = True Then
                                    P_Meisai_Gyousai.ScrollControlIntoView(Cls_InputMeisai_Gyousai(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        If Cls_InputMeisai_TypeC IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_TypeC.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_TypeC(CIndex)) = True Then
                                    P_Meisai_TypeC.ScrollControlIntoView(Cls_InputMeisai_TypeC(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        If Cls_InputMeisai_TypeE IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_TypeE.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_TypeE(CIndex)) = True Then
                                    P_Meisai_TypeE.ScrollControlIntoView(Cls_InputMeisai_TypeE(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        If Cls_InputMeisai_Sports IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Sports.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Sports(CIndex)) = True Then
                                    P_Meisai_Sport.ScrollControlIntoView(Cls_InputMeisai_Sports(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        If Cls_InputMeisai_Turnaround IsNot Nothing Then
                            For CIndex As Integer = 0 To (Cls_InputMeisai_Turnaround.Length - 1)
                                'フォーカスをもった値と一致した場合にそのオブジェクトが存在する場所にスクロールする
                                If DirectCast(sender, NSDTextBox).SetTextBox.Parent.Equals(Cls_InputMeisai_Turnaround(CIndex)) = True Then
                                    P_Meisai_Turnaround.ScrollControlIntoView(Cls_InputMeisai_Turnaround(CIndex))
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            End With

            ' The delete menu is enabled only when Txt_Customer has focus, IntCls64_ReadDataID is
            ' not 0, and BlnCls_EditLock is False. Every other case disables the menu.
            If DirectCast(sender, NSDTextBox).SetTextBox.Equals(Txt_Customer) = True Then
                ' A read data ID of 0 disables both the delete key entry and the delete menu.
                If IntCls64_ReadDataID = 0 Then
                    Cls_KeyInfo(Cls_FKey.Int_Key_Delete) = False
                    TSMI_Delete.Enabled = False
                Else
                    If BlnCls_EditLock = True Then
                        Cls_KeyInfo(Cls_FKey.Int_Key_Delete) = False
                        TSMI_Delete.Enabled = False
                    Else
                        'Txt_CustomerならF10キーに削除を割り当て
                        TSMI_Delete.Enabled = True
                    End If
                End If
            Else
                'F10キーを割り当てを外す
                TSMI_Delete.Enabled = False
            End If

            '枠を太く表示
            TextBox_BorderColor(sender, True)

            '2018/02/03 軽減税率対応
            '表示欄にカーソルが合った時のタイプ判定 ＊＊＊ここから＊＊＊
            Dim NowFocusInfo As NSD_PG_Text_DenpyoInfo
            ' Runs only when the focused box carries a SetObject. The cast expects an
            ' NSD_PG_Text_DenpyoInfo, and any other type throws into the catch after the border
            ' has already been drawn.
            If Cls_Now_TxtBox.SetObject IsNot Nothing Then
                NowFocusInfo = DirectCast(Cls_Now_TxtBox.SetObject, NSD_PG_Text_DenpyoInfo)
                Select Case Cls_NowDenpyouKind.Int_Kind
                ' These slip kinds take no tax-type action when a box gains focus.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01, _
                     NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02, _
                     NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi

                    ' Only detail-style fields fill in the cached row values. Any other style
                    ' resets them in the Else branch.
                    If NowFocusInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                        Dim intMaxIndex As Integer = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' Row numbers are 1-based, so row 3 reads StartTextIndex(2). If that entry
                        ' is 40, the boxes used are 47, 49, 50, 52, 55, 56, 57 and 58 of
                        ' Cls_TextBoxList. These offsets must match the row's column layout and
                        ' must be updated if columns are added or moved.
                        Dim intStratKey As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(NowFocusInfo.Int_GyouNo - 1)

                        '-- ケース数
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_CaseSuu = intStratKey + 7
                        ' Each index is paired with the text its box holds at the moment of focus.
                        ' This records the value before the user edits it.
                        StrCls_CIndex_Kashi_Txt_CaseSuu = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_CaseSuu), NSDTextBox).SetTextBox.Text

                        '-- ボール数
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_BallSuu = intStratKey + 9
                        StrCls_CIndex_Kashi_Txt_BallSuu = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_BallSuu), NSDTextBox).SetTextBox.Text

                        '-- バラ数
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_BaraSuu = intStratKey + 10
                        StrCls_CIndex_Kashi_Txt_BaraSuu = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_BaraSuu), NSDTextBox).SetTextBox.Text

                        '-- コース数-個数2から金額を検索してコード名を表示
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_Contents2 = intStratKey + 12
                        StrCls_CIndex_Kashi_Txt_Contents2 = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_Contents2), NSDTextBox).SetTextBox.Text

                        '-- 単価():税抜
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_NoTaxTanka = intStratKey + 15
                        StrCls_CIndex_Kashi_Txt_NoTaxTanka = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_NoTaxTanka), NSDTextBox).SetTextBox.Text

                        '-- 金額():税抜
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_NoTaxKin = intStratKey + 16
                        StrCls_CIndex_Kashi_Txt_NoTaxKin = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_NoTaxKin), NSDTextBox).SetTextBox.Text

                        '-- 単価():内税
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_BaikaTanka = intStratKey + 17
                        StrCls_CIndex_Kashi_Txt_BaikaTanka = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_BaikaTanka), NSDTextBox).SetTextBox.Text


                        '-- 金額():内税
                        '2019/03/01 軽減税率
                        IntCls_CIndex_Kashi_Txt_BaikaKin = intStratKey + 18
                        StrCls_CIndex_Kashi_Txt_BaikaKin = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(IntCls_CIndex_Kashi_Txt_BaikaKin), NSDTextBox).SetTextBox.Text

                    Else
                        ' Outside a detail row, every index is set to -1 and every text to "".
                        ' This marks that no row values are held, so stale values from an earlier
                        ' row are not reused.
                        IntCls_CIndex_Kashi_Txt_CaseSuu = -1
                        StrCls_CIndex_Kashi_Txt_CaseSuu = ""
                        IntCls_CIndex_Kashi_Txt_BallSuu = -1
                        StrCls_CIndex_Kashi_Txt_BallSuu = ""
                        IntCls_CIndex_Kashi_Txt_BaraSuu = -1
                        StrCls_CIndex_Kashi_Txt_BaraSuu = ""
                        IntCls_CIndex_Kashi_Txt_Contents2 = -1
                        StrCls_CIndex_Kashi_Txt_Contents2 = ""
                        IntCls_CIndex_Kashi_Txt_NoTaxTanka = -1
                        StrCls_CIndex_Kashi_Txt_NoTaxTanka = ""

                        IntCls_CIndex_Kashi_Txt_NoTaxKin = -1
                        StrCls_CIndex_Kashi_Txt_NoTaxKin = ""
                        IntCls_CIndex_Kashi_Txt_BaikaTanka = -1
                        StrCls_CIndex_Kashi_Txt_BaikaTanka = ""

                        IntCls_CIndex_Kashi_Txt_BaikaKin = -1
                        StrCls_CIndex_Kashi_Txt_BaikaKin = ""

                    End If
                ' These slip kinds also take no tax-type action on focus.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai,
                     NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C,
                     NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E,
                     NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports

                ' D_Turnaround has its own Case but likewise does nothing here.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround

                End Select

            End If
            '表示欄にカーソルが合った時のタイプ判定 ＊＊＊ここまで＊＊＊
            '2018/02/03 軽減税率対応 ****************************************************************

        Catch ex As Exception

        End Try

    End Sub

End Class
