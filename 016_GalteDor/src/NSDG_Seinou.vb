''' <summary>
''' Input panel whose fields are addressed through SyneLinIndex, so callers reach a field by
''' its index rather than by control name.
''' </summary>
Public Class NSDG_Seinou

    Public Enum CYRIBEXDirectionIndex
        First_Last                      '  It is advanced from the lowest number toward the biggest number with "TAB". 
        Last_First                      '  It is advanced to the lowest number from the biggest number with "TAB". 
        ' フォームで使われる項目名
        NSDcHacchuusya = First_Last
        NSDcHinmei = Last_First
    End Enum

    Public Enum CYRIBEXButtonKind
        Button_Unknown
        Button_Help
        Button_Write
    End Enum


    ''' <summary>
    ''' Members take the implicit values 0 to 5 with no gaps, and GetUsedTextIndex walks them as
    ''' plain integers, so a new field needs its own value and MaxIndex must name the last field to
    ''' scan.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' MaxIndex is an alias of Index_DataInputLastDay (5) rather than a further field, so
        ''' First_Last scans 0,1,...,5.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
    End Enum


    '  The array was prepared. 
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Return Nothing
        End Get
        Set(ByVal value As Label)
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Return Nothing
        End Get
        Set(ByVal value As TextBox)
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Return Nothing
        End Get
        Set(ByVal value As ComboBox)
        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Return Nothing
        End Get
        Set(ByVal value As Button)
        End Set
    End Property


    '     Return a member that should be first used in the control. 
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As NSDG_Seinou.SyneLinIndex

        ' Index_No is returned both when no enabled text box is found and when the scan throws,
        ' because the Catch is empty.
        Dim RtIndex As SyneLinIndex = SyneLinIndex.Index_No

        Try

            '  The method was specified
            Dim IntVal_Start As Integer = 0
            Dim IntVal_End As Integer = SyneLinIndex.MaxIndex
            Dim IntVal_Step As Integer = 1
            ' A direction value outside the two members keeps the forward settings.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '     Settings in the initial value 
                Case CYRIBEXDirectionIndex.Last_First
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    ' Step -1 makes the loop count down from 5 to 0; with Step 1 a start above the
                    ' end would run zero times.
                    IntVal_Step = -1
            End Select

            For Inti1 As Integer = IntVal_Start To IntVal_End Step IntVal_Step
                Dim Txt1 As TextBox = Ctrl_Txt(Inti1)

                If Txt1.Enabled Then
                    RtIndex = Inti1
                    ' Exit Try leaves the loop and the Try together, so the first enabled box in
                    ' scan order wins.
                    Exit Try
                End If

                Txt1 = Nothing
            Next

        Catch ex As Exception

        End Try

        Return RtIndex
    End Function


End Class
