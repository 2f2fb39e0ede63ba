''' <summary>
''' Maps each record field named by the SyneLinIndex enum to the label and text box that show it on
''' the form, so callers can reach controls by index instead of by field name. Ctrl_Label and
''' Ctrl_Txt turn an index into a control in their getters and rebind the matching field in their
''' setters. Combo boxes and buttons are reached through properties with the same index shape.
''' GetUsedTextIndex uses Ctrl_Txt to walk the indexes forward or backward and returns the first
''' enabled text box it finds.
''' </summary>
Public Class NSDG_Turnaround

    ''' <summary>
    ''' Values run from 0 to 12 in declaration order. GetUsedTextIndex casts loop counters straight
    ''' to this enum, so inserting or reordering members changes which control each number reaches
    ''' and the order of the scan.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Kikaku
        Index_SCode
        Index_Color
        Index_Size
        Index_Unit
        Index_MeisaiBikou
        Index_DGetCode
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        ''' <summary>
        ''' Alias for the last real index (12), used as the loop bound. It has to follow if a member
        ''' is added after Index_DataInputLastDay.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
    End Enum


    Public Enum CYRIBEXButtonKind

        Button_Unknown
        Button_Help
        Button_Write

    End Enum


    ''' <summary>
    ''' Chooses the scan direction for GetUsedTextIndex.
    ''' </summary>
    Public Enum CYRIBEXDirectionIndex
        First_Last
        Last_First
        ' フォームで使われる項目名
        NSDcHacchuusya = First_Last
        ''' <summary>
        ''' These form-facing names share the values 0 and 1, so Select Case treats NSDcHacchuusya
        ''' exactly as First_Last and NSDcHinmei exactly as Last_First.
        ''' </summary>
        NSDcHinmei = Last_First
    End Enum


    ''' <summary>
    ''' As the Default property it lets callers write form(index) to get a label. Only Index_HinName
    ''' through Index_DGetCode have a label here; every other index yields Nothing.
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label


        Get

            ' Index_No and the last four indexes assign nothing in their cases, so they return
            ' this Nothing, and callers must check the result before using the label.
            Ctrl_Label = Nothing

            Select Case IntVal_Index

                '1 データ管理番号
                Case SyneLinIndex.Index_No

                '2 品名
                Case SyneLinIndex.Index_HinName

                    Ctrl_Label = Lbl_HinName
                    '3 規格
                Case SyneLinIndex.Index_Kikaku

                    Ctrl_Label = Lbl_Kikaku

                    '4 商品コード
                Case SyneLinIndex.Index_SCode

                    Ctrl_Label = Lbl_SCode

                Case SyneLinIndex.Index_Color

                    Ctrl_Label = Lbl_Color


                Case SyneLinIndex.Index_Size

                    Ctrl_Label = Lbl_Size

                    '7 単位
                Case SyneLinIndex.Index_Unit

                    Ctrl_Label = Lbl_Unit

                Case SyneLinIndex.Index_MeisaiBikou

                    Ctrl_Label = Lbl_MeisaiBikou

                    '9 データ取込コード
                Case SyneLinIndex.Index_DGetCode

                    Ctrl_Label = Lbl_DGetCode

                Case SyneLinIndex.Index_Memo
                Case SyneLinIndex.Index_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay


            End Select

        End Get

        Set(ByVal value As System.Windows.Forms.Label)

            ' Repoints the form's label field to the given control. Indexes with no label field
            ' drop the value without any error.
            Select Case IntVal_Index

                Case SyneLinIndex.Index_No

                Case SyneLinIndex.Index_HinName

                    Lbl_HinName = value

                Case SyneLinIndex.Index_Kikaku

                    Lbl_Kikaku = value

                Case SyneLinIndex.Index_SCode

                    Lbl_SCode = value

                Case SyneLinIndex.Index_Color

                    Lbl_Color = value

                Case SyneLinIndex.Index_Size

                    Lbl_Size = value

                Case SyneLinIndex.Index_Unit

                    Lbl_Unit = value

                Case SyneLinIndex.Index_MeisaiBikou

                    Lbl_MeisaiBikou = value

                Case SyneLinIndex.Index_DGetCode

                    Lbl_DGetCode = value

                Case SyneLinIndex.Index_Memo
                Case SyneLinIndex.Index_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay

            End Select

        End Set

    End Property


    ''' <summary>
    ''' Unlike Ctrl_Label, every SyneLinIndex member has a text box here, which GetUsedTextIndex
    ''' relies on when it visits each index.
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox


        Get

            ' Only an index outside the enum's range, such as a cast integer 13, leaves this as
            ' Nothing.
            Ctrl_Txt = Nothing

            Select Case IntVal_Index


                Case SyneLinIndex.Index_No
                    Ctrl_Txt = Txt_No

                Case SyneLinIndex.Index_HinName
                    Ctrl_Txt = Txt_HinName

                Case SyneLinIndex.Index_Kikaku
                    Ctrl_Txt = Txt_Kikaku

                Case SyneLinIndex.Index_SCode
                    Ctrl_Txt = Txt_SCode

                Case SyneLinIndex.Index_Color
                    Ctrl_Txt = Txt_Color

                Case SyneLinIndex.Index_Size
                    Ctrl_Txt = Txt_Size

                Case SyneLinIndex.Index_Unit
                    Ctrl_Txt = Txt_Unit

                Case SyneLinIndex.Index_MeisaiBikou
                    Ctrl_Txt = Txt_MeisaiBikou

                Case SyneLinIndex.Index_DGetCode
                    Ctrl_Txt = Txt_DGetCode

                Case SyneLinIndex.Index_Memo
                    Ctrl_Txt = Txt_Memo

                Case SyneLinIndex.Index_UseKind
                    Ctrl_Txt = Txt_UseKind

                Case SyneLinIndex.Index_LinkDataParentID
                    Ctrl_Txt = Txt_LinkDataParentID

                Case SyneLinIndex.Index_DataInputLastDay
                    Ctrl_Txt = Txt_DataInputLastDay


            End Select

        End Get

        Set(ByVal value As System.Windows.Forms.TextBox)

            ' Replaces the field reference itself, so a later Ctrl_Txt read returns the new text
            ' box.
            Select Case IntVal_Index

                Case SyneLinIndex.Index_No
                    Txt_No = value

                Case SyneLinIndex.Index_HinName
                    Txt_HinName = value

                Case SyneLinIndex.Index_Kikaku
                    Txt_Kikaku = value

                Case SyneLinIndex.Index_SCode
                    Txt_SCode = value

                Case SyneLinIndex.Index_Color
                    Txt_Color = value

                Case SyneLinIndex.Index_Size
                    Txt_Size = value

                Case SyneLinIndex.Index_Unit
                    Txt_Unit = value

                Case SyneLinIndex.Index_MeisaiBikou
                    Txt_MeisaiBikou = value

                Case SyneLinIndex.Index_DGetCode
                    Txt_DGetCode = value

                Case SyneLinIndex.Index_Memo
                    Txt_Memo = value

                Case SyneLinIndex.Index_UseKind
                    Txt_UseKind = value

                Case SyneLinIndex.Index_LinkDataParentID
                    Txt_LinkDataParentID = value

                Case SyneLinIndex.Index_DataInputLastDay
                    Txt_DataInputLastDay = value


            End Select

        End Set

    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox

        Get

            Ctrl_Cmb = Nothing

            Select Case IntVal_Index

            End Select

        End Get

        Set(ByVal value As System.Windows.Forms.ComboBox)

            Select Case IntVal_Index

            End Select

        End Set

    End Property


    ''' <summary>
    ''' Dispatches on the button kind first and the field index second. Button_Unknown matches
    ''' neither branch and leaves the Nothing set at the start of the getter.
    ''' </summary>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button

        Get

            Ctrl_Button = Nothing

            Select Case IntVal_ButtonKind

                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index

                    End Select

                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index

                    End Select

            End Select

        End Get

        Set(ByVal value As System.Windows.Forms.Button)

            Select Case IntVal_ButtonKind

                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index

                    End Select

                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index

                    End Select

            End Select

        End Set

    End Property


    ''' <summary>
    ''' Returns the index of the first enabled text box met in the given direction. For example, if
    ''' only Txt_Kikaku and Txt_Memo are enabled, First_Last stops at Index_Kikaku (2) and
    ''' Last_First stops at Index_Memo (9).
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex


        ' Fallback result when no text box is enabled or the scan throws.
        GetUsedTextIndex = SyneLinIndex.Index_No

        Try

            Dim i_StartIndex As Integer = 0
            ' These defaults already describe a forward scan, so a direction value that matches
            ' neither case still scans from 0 to 12.
            Dim i_EndIndex As Integer = SyneLinIndex.MaxIndex
            Dim i_StepValue As Integer = 1

            Select Case IntVal_Direction

                Case CYRIBEXDirectionIndex.First_Last
                    i_StartIndex = 0
                    i_EndIndex = SyneLinIndex.MaxIndex
                    i_StepValue = 1

                Case CYRIBEXDirectionIndex.Last_First
                    ' In the reverse scan, i runs 12, 11, and so on down to 0.
                    i_StartIndex = SyneLinIndex.MaxIndex
                    i_EndIndex = 0
                    i_StepValue = -1

            End Select

            For i As Integer = i_StartIndex To i_EndIndex Step i_StepValue

                ' Enabled is read directly. If a text box field is Nothing, the access throws and
                ' the Catch returns Index_No instead of passing the error on.
                If Me.Ctrl_Txt(CType(i, SyneLinIndex)).Enabled = True Then


                    GetUsedTextIndex = CType(i, SyneLinIndex)

                    ' Leaves with the index just assigned as the result, so the scan ends at the
                    ' first match.
                    Exit Function

                End If

            Next

        Catch ex As Exception

            Exit Function

        End Try

    End Function

End Class
