''' <summary>
''' Input panel whose fields are addressed through SyneLinIndex, so callers reach a field by
''' its index rather than by control name.
''' </summary>
Public Class NSDG_Sports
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
    ''' Members take the implicit values 0 to 16 with no gaps, and GetUsedTextIndex walks them as
    ''' plain integers, so inserting a field shifts every later value and MaxIndex must keep naming
    ''' the last field to scan.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Hinban
        Index_Kikaku
        Index_Size1
        Index_Size2
        Index_Size3
        Index_Size4
        Index_Unit
        Index_Kuuran
        Index_MeisaiBikou
        Index_Bikou
        Index_DGetCode
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' MaxIndex is an alias of Index_DataInputLastDay (16), not an extra field.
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
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As NSDG_Sports.SyneLinIndex

        ' Index_No comes back when no text box is enabled, and also when anything in the scan
        ' throws, since the Catch swallows it.
        Dim RtIndex As SyneLinIndex = SyneLinIndex.Index_No

        Try

            '  The method was specified
            Dim IntVal_Start As Integer = 0
            Dim IntVal_End As Integer = SyneLinIndex.MaxIndex
            Dim IntVal_Step As Integer = 1
            ' Any direction other than Last_First keeps the forward range 0 to 16.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.First_Last
                    '     Settings in the initial value 
                Case CYRIBEXDirectionIndex.Last_First
                    IntVal_Start = SyneLinIndex.MaxIndex
                    IntVal_End = 0
                    IntVal_Step = -1
            End Select

            ' Last_First visits 16,15,...,0, so Step must stay negative for a loop whose start is
            ' above its end.
            For Inti1 As Integer = IntVal_Start To IntVal_End Step IntVal_Step
                Dim Txt1 As TextBox = Ctrl_Txt(Inti1)

                If Txt1.Enabled Then
                    RtIndex = Inti1
                    ' Exit Try ends the loop and the Try at once, so only the first enabled box in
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
