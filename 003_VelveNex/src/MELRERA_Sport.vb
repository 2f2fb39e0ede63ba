''' <summary>
''' Sports goods input panel. Fields are reached by SyneLinIndex number.
''' </summary>
Public Class NSDC_Sport

    ' 入力項目番号
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Fields are numbered 0 to 12 in declaration order, with MaxIndex equal to 12 as the last
        ''' index GetUsedTextIndex visits.
        ''' </summary>
        Index_No = 0
        Index_Name
        Index_A_Title
        Index_A_Content
        Index_TCode
        Index_TName
        Index_UnsouHouhou
        Index_UntinKbn
        Index_Denpyou_Style
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' MaxIndex only names 12. Cmb_Denpyou_Style after it is set explicitly to 8, the value of
        ''' Index_Denpyou_Style, so it adds no new slot.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
        ' フォームで使われる項目名
        Cmb_Denpyou_Style = Index_Denpyou_Style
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
    ''' <summary>
    ''' Ctrl_Cmb is keyed by SyneLinIndex as well, so the Cmb_Denpyou_Style alias (8) can be passed
    ''' to it directly.
    ''' </summary>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Set(ByVal value As ComboBox)
            Dim a_temCmb As ComboBox = Nothing
        End Set
        Get
            Dim a_temCmb As ComboBox = Nothing
            Return (a_temCmb)
        End Get

    End Property
    ' 取得コントロール（ボタン）
    Public Enum CYRIBEXButtonKind
        ''' <summary>
        ''' Button_Unknown is 0, the value an unset CYRIBEXButtonKind holds.
        ''' </summary>
        Button_Unknown = 0
        Button_Help
        Button_Write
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
    ''' Returns the index of the first enabled text box; for example, First_Last checks 0, 1, 2 … 12
    ''' and stops at the first one whose Enabled is True.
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

                ' Last_First starts at MaxIndex and steps by -1 down to 0, so the same loop runs
                ' backwards through both inclusive bounds.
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

        ' Index_No is also the result when nothing is enabled, or when the catch absorbs an
        ' exception such as reading Enabled on a Nothing box.
        Return (a_temIndex)
    End Function

End Class
