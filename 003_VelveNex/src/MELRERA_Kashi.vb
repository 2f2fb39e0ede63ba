''' <summary>
''' Rental input panel. Fields, labels, help labels and buttons all share one SyneLinIndex
''' numbering.
''' </summary>
Public Class NSDC_Kashi

    ' 入力項目番号
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Fields are numbered 0 to 14 in declaration order; GetUsedTextIndex walks only up to
        ''' MaxIndex, so a new field placed after Index_DataInputLastDay stays out of the scan until
        ''' MaxIndex is moved.
        ''' </summary>
        Index_No = 0
        Index_Name
        Index_ECode
        Index_1Code
        Index_3Code
        Index_OtodokeCode
        Index_ChainCode
        Index_TCode
        Index_TName
        Index_MakerCode
        Index_CalcStyle
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        MaxIndex = Index_DataInputLastDay
        ' フォームで使われる項目名
        NsdC_Txt_1 = Index_No
        NsdC_Txt_2 = Index_Name
        NsdC_Txt_3 = Index_ECode
        NsdC_Txt_4 = Index_1Code
        NsdC_Txt_5 = Index_3Code
        NsdC_Txt_6 = Index_OtodokeCode
        NsdC_Txt_7 = Index_ChainCode
        NsdC_Txt_8 = Index_TCode
        NsdC_Txt_9 = Index_TName
        NsdC_Txt_10 = Index_MakerCode
        NsdC_Txt_11 = Index_CalcStyle
        NsdC_Txt_12 = Index_Memo
        NsdC_Txt_13 = Index_UseKind
        NsdC_Txt_14 = Index_LinkDataParentID
        NsdC_Txt_15 = Index_DataInputLastDay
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
    ''' <summary>
    ''' Ctrl_Label_Help is keyed by the same SyneLinIndex as Ctrl_Label and Ctrl_Txt, so one number
    ''' addresses a field's text box, its label and its help label.
    ''' </summary>
    Public Property Ctrl_Label_Help(ByVal IntVal_Index As SyneLinIndex) As Label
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
        End Set
        Get
            Dim a_temCmb As ComboBox = Nothing
            Return (a_temCmb)
        End Get

    End Property
    ' 取得コントロール（ボタン）
    Public Enum CYRIBEXButtonKind
        Button_Unknown = 0
        Button_Help
        Button_Write
    End Enum
    ' CYRIBEXButtonKind の別名 (フォームからの呼び出し用)
    Public Enum NSDButtonKind
        ''' <summary>
        ''' NsdC_But_2 and NsdC_But_3 hold 1 and 2, the values of Button_Help and Button_Write, so
        ''' converting them to CYRIBEXButtonKind picks those kinds for Ctrl_Button.
        ''' </summary>
        NsdC_But_2 = CYRIBEXButtonKind.Button_Help
        NsdC_But_3 = CYRIBEXButtonKind.Button_Write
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
        ''' <summary>
        ''' First_Last is 0, so an NSDDirectionIndex left unset scans forward; First and Last only
        ''' rename the two directions.
        ''' </summary>
        First_Last = 0
        Last_First
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum

    ''' <summary>
    ''' Scans the text boxes by index and returns the first whose Enabled is True: First_Last tries
    ''' 0, 1, 2 … 14, and Last_First tries 14, 13 … 0.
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

                Case NSDDirectionIndex.Last_First
                    a_temIndex_No = SyneLinIndex.MaxIndex
                    a_temIndex_MAX = 0
                    a_temStep = -1
            End Select
            ' Both bounds are inclusive, so with Step -1 the loop still visits index 0, and visits
            ' it last.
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

        ' When no box is enabled, or when the catch swallows an exception raised mid-scan,
        ' a_temIndex keeps its starting value Index_No, which is the same result as box 0 being
        ' enabled.
        Return (a_temIndex)
    End Function

End Class
