''' <summary>
''' Input panel whose fields are addressed through SyneLinIndex, so callers reach a field by
''' its index rather than by control name.
''' </summary>
Public Class NSDG_Sagawa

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
    ''' Members take the implicit values 0 to 12 with no gaps, and GetUsedTextIndex walks them as
    ''' plain integers, so MaxIndex must keep naming the last field to scan.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Waremono
        Index_Seimitu
        Index_Syokuhin
        Index_Sonota
        Index_Cool
        Index_YouryouKbn
        Index_Youryou
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' MaxIndex is an alias of Index_DataInputLastDay (12), not an extra field.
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
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As NSDG_Sagawa.SyneLinIndex

        ' Index_No is returned when no text box is enabled and also when the scan throws, since
        ' the Catch swallows it.
        Dim RtIndex As SyneLinIndex = SyneLinIndex.Index_No

        Try

            '  The method was specified
            Dim IntVal_Start As Integer = 0
            Dim IntVal_End As Integer = SyneLinIndex.MaxIndex
            Dim IntVal_Step As Integer = 1
            ' Any direction other than Last_First keeps the forward range 0 to 12.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '     Settings in the initial value 
                Case CYRIBEXDirectionIndex.Last_First
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    IntVal_Step = -1
            End Select

            ' Last_First visits 12,11,...,0, so the negative Step is what lets the loop run from a
            ' high start to a low end.
            For Inti1 As Integer = IntVal_Start To IntVal_End Step IntVal_Step
                Dim Txt1 As TextBox = Ctrl_Txt(Inti1)

                If Txt1.Enabled Then
                    RtIndex = Inti1
                    ' Exit Try ends both the loop and the Try, so only the first enabled box in
                    ' scan order is reported.
                    Exit Try
                End If

                Txt1 = Nothing
            Next

        Catch ex As Exception

        End Try

        Return RtIndex
    End Function


End Class
