''' <summary>
''' Maps the seven address-entry fields (name, reading, postal code, address, phone, fax, e-mail) to
''' positions 0 through 6. Indexed properties take such a position, and for buttons also a button
''' kind, and give a Label, TextBox, ComboBox or Button. GetUsedTextIndex walks the positions in the
''' direction chosen by NSDDirectionIndex and reads each TextBox through Ctrl_Txt, so its answer
''' follows whatever that property returns. SyneLinIndex values double as loop counters, so they
''' must stay contiguous from 0 to MaxIndex.
''' </summary>
Public Class NSDD_Address
    Public Enum SyneLinIndex
        Index_Name = 0                                          '  Index|
        Index_KanaName = 1                                      '  1:氏名ﾌﾘｶﾞﾅ
        Index_ZipCode = 2                                       '  2:郵便番号
        Index_Address = 3                                       '  3:住所
        Index_TelNo1 = 4                                        '  4:電話番号
        Index_FaxNo = 5                                         '  5:FAX番号
        Index_EMail = 6                                         '  6:E-MAIL
        ''' <summary>
        ''' MaxIndex shares the value 6 with Index_EMail, so loops that run to MaxIndex inclusive
        ''' visit all seven fields; a new field goes before it, and MaxIndex must be raised to
        ''' match.
        ''' </summary>
        MaxIndex = 6                                            '  (Max数)
    End Enum
    ''' <summary>
    ''' Button_Write is 2 here but 3 in RalmeLia.NSDButtonKind, so a value must not be cast from
    ''' one enum to the other.
    ''' </summary>
    Public Enum NSDButtonKind
        ''' <summary>
        ''' Button_Unknown is 0, the value an unassigned variable of this enum holds, and
        ''' Ctrl_Button has no branch for it.
        ''' </summary>
        Button_Unknown = 0
        Button_Help = 1
        Button_Write = 2
    End Enum

    Public Enum NSDDirectionIndex
        ''' <summary>
        ''' First_Last is 0, so an unset direction scans forward.
        ''' </summary>
        First_Last = 0
        Last_First = 1
    End Enum


    ''' <summary>
    ''' Default property, so the control can be indexed directly, as
    ''' ctl(SyneLinIndex.Index_ZipCode).
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Dim tmpParamValue As Label = Nothing
            tmpParamValue = Nothing
            Select Case IntVal_Index
                Case Else
            End Select

            Return tmpParamValue
        End Get
        Set(value As Label)
        End Set
    End Property
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim tmpParamValue As TextBox = Nothing
            tmpParamValue = Nothing
            Select Case IntVal_Index
                Case Else
            End Select

            Return tmpParamValue
        End Get
        Set(value As TextBox)
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim tmpParamValue As ComboBox = Nothing
            tmpParamValue = Nothing
            Select Case IntVal_Index
                Case Else
            End Select

            Return tmpParamValue
        End Get
        Set(value As ComboBox)
            Select Case IntVal_Index
                Case Else
            End Select
        End Set
    End Property
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As NSDButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Dim tmpParamValue As Button = Nothing
            tmpParamValue = Nothing
            ' Only Button_Help and Button_Write have branches; Button_Unknown or any other number
            ' passes straight through to the Return.
            Select Case IntVal_ButtonKind
                Case NSDButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case NSDButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case Else
                    End Select
            End Select

            Return tmpParamValue
        End Get
        Set(value As Button)
            Select Case IntVal_ButtonKind
                Case NSDButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case NSDButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case Else
                    End Select
            End Select
        End Set
    End Property

    Public Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex
        ' This default stays as the result when no enabled box is found or the loop throws, so a
        ' return of Index_Name does not by itself show that the name box is enabled.
        GetUsedTextIndex = SyneLinIndex.Index_Name

        Try
            Dim I As Integer
            Dim intStart As Integer = SyneLinIndex.Index_Name
            Dim intEnd As Integer = SyneLinIndex.MaxIndex
            Dim intStep As Integer = 1

            ' A direction outside the two named values keeps the forward settings above.
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last
                    '  正方向（先頭から最後）
                Case NSDDirectionIndex.Last_First
                    '  逆方向（最後から先頭）
                    intStart = SyneLinIndex.MaxIndex
                    intEnd = SyneLinIndex.Index_Name
                    intStep = -1
            End Select

            ' Bounds are inclusive, and the step of -1 is needed in reverse, since start 6, end 0
            ' and step 1 would run zero times. Example: Last_First with boxes 6 and 5 disabled and
            ' 4 enabled checks 6, 5 and 4, then returns Index_TelNo1.
            For I = intStart To intEnd Step intStep
                With Ctrl_Txt(CType(I, SyneLinIndex))
                    If .Enabled = True Then
                        GetUsedTextIndex = CType(I, SyneLinIndex)
                        ' Leaving at the first match makes the result the enabled box nearest the
                        ' starting end.
                        Exit For
                    End If
                End With
            Next
        Catch ex As Exception
        End Try
    End Function
End Class
