''' <summary>
''' Furniture input panel. Each field is addressed by its SyneLinIndex number.
''' </summary>
Public Class NSDC_Kagu

    ' 入力項目番号
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Index_No is fixed at 0 and each later member adds one, so the fields run 0 to 12 with
        ''' Index_DataInputLastDay last; GetUsedTextIndex scans exactly that range, so a field added
        ''' after it is never visited unless MaxIndex is moved to it.
        ''' </summary>
        Index_No = 0
        Index_Name
        Index_EigyousyoCode
        Index_EigyousyoName
        Index_TorihikiKbn
        Index_OrderName
        Index_TCode
        Index_TName
        Index_MeisaiBikou
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        MaxIndex = Index_DataInputLastDay
        ' フォームで使われる項目名
        Txt_No = Index_No
        Txt_Name = Index_Name
        Txt_EigyousyoCode = Index_EigyousyoCode
        Txt_EigyousyoName = Index_EigyousyoName
        Txt_TorihikiKbn = Index_TorihikiKbn
        Txt_OrderName = Index_OrderName
        Txt_TCode = Index_TCode
        Txt_TName = Index_TName
        Txt_MeisaiBikou = Index_MeisaiBikou
        Txt_Memo = Index_Memo
        Txt_UseKind = Index_UseKind
        Txt_LinkDataParentID = Index_LinkDataParentID
        Txt_DataInputLastDay = Index_DataInputLastDay
        ''' <summary>
        ''' PB__Size2 shares 2 with Index_EigyousyoCode and Txt_EigyousyoCode, so any of the three
        ''' selects the same slot. Every alias after MaxIndex has an explicit value and reuses an
        ''' existing number; a member added here without "=" would take 3, the previous value plus
        ''' one.
        ''' </summary>
        PB__Size2 = Index_EigyousyoCode
    End Enum
    ' 取得コントロール
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Set(ByVal value As Label)
            Dim a_temLbl As Label = Nothing
        End Set
        Get
            Dim a_temLbl As Label = Nothing
            Return (a_temLbl)
        End Get
    End Property
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Set(ByVal value As TextBox)
            Dim a_temTxt As TextBox = Nothing
        End Set
        Get
            Dim a_temTxt As TextBox = Nothing
            Return (a_temTxt)
        End Get

    End Property
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Set(ByVal value As ComboBox)
            Dim a_temCmb As ComboBox = Nothing
            Select Case IntVal_Index
                Case Else

            End Select
        End Set
        Get
            Dim a_temCmb As ComboBox = Nothing
            Select Case IntVal_Index
                Case Else

            End Select
            Return (a_temCmb)
        End Get

    End Property
    ' 取得コントロール（ボタン）
    Public Enum CYRIBEXButtonKind
        Button_Unknown = 0
        Button_Help
        Button_Write
        ' フォームで使われる項目名
        PB__EIGYOUSYOLIST = Button_Help
    End Enum
    ' CYRIBEXButtonKind の別名 (フォームからの呼び出し用)
    Public Enum NSDButtonKind
        ''' <summary>
        ''' KensakuList holds 1, the value of Button_Help, so once converted to CYRIBEXButtonKind it
        ''' selects the same button as PB__EIGYOUSYOLIST.
        ''' </summary>
        KensakuList = CYRIBEXButtonKind.Button_Help
    End Enum
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            Dim a_temButton As System.Windows.Forms.Button = Nothing
        End Set
        Get
            Dim a_temButton As System.Windows.Forms.Button = Nothing
            Return (a_temButton)
        End Get
    End Property
    ' 方向指定
    Public Enum NSDDirectionIndex
        First_Last = 0
        Last_First
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum

    ''' <summary>
    ''' Returns the index of the first enabled text box met while scanning in the given direction;
    ''' for example, Last_First tries 12, 11, 10 and stops at the first enabled one.
    ''' </summary>
    Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex
        Dim a_temIndex As SyneLinIndex = SyneLinIndex.Index_No
        Try
            Dim a_temFor As Integer
            Dim a_temIndex_No As Integer = 0
            Dim a_temIndex_MAX As Integer = SyneLinIndex.MaxIndex
            Dim a_temStep As Integer = 1
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last

                ' Last_First reverses the bounds and the step, so the same For loop walks MaxIndex
                ' down to 0; First_Last keeps the defaults set above.
                Case NSDDirectionIndex.Last_First
                    a_temIndex_No = SyneLinIndex.MaxIndex
                    a_temIndex_MAX = 0
                    a_temStep = -1
            End Select
            For a_temFor = a_temIndex_No To a_temIndex_MAX Step a_temStep
                Dim a_temTxt As TextBox = Me.Ctrl_Txt(a_temFor)
                If a_temTxt.Enabled = True Then
                    a_temIndex = a_temFor
                    Exit For
                Else
                    a_temTxt = Nothing
                End If
            Next
        Catch ex As Exception
        End Try

        ' Index_No comes back in three cases: box 0 is the first enabled one, no box is enabled,
        ' or a step threw. Reading Enabled on a Nothing box is one such throw, and the catch ends
        ' the scan before a_temIndex is set.
        Return (a_temIndex)
    End Function

End Class
