''' ----------------------------------------------------------------------------
''' <summary>
'''   帳票種類毎に作成されるコードです. 
''' </summary>
''' <remarks>
''' </remarks>
''' ----------------------------------------------------------------------------
Public Class NSDC_Turnaround 'Do Not Change Class Name
    ''' <summary>
    ''' Positions of the form's input fields, numbered 0 to 24. The Ctrl_ properties use them as
    ''' keys, and GetUsedTextIndex uses them as its scan order. MaxIndex repeats the last value, 24.
    ''' Cmb_Denpyou_Style is an alias of Index_Denpyou_Style (7), so the combo box shares a number
    ''' with its label and text box.
    ''' </summary>
    Public Enum SyneLinIndex
        '一番先に調べる欄は 0 に置く
        Index_No                = 0
        Index_SyaName           = 1
        Index_TenName           = 2
        Index_MiseCode          = 3
        Index_BunruiCode        = 4
        Index_DKbn              = 5
        Index_TCode             = 6
        Index_Denpyou_Style     = 7
        Index_Field_A           = 8
        Index_Field_B           = 9
        Index_Field_C           = 10
        Index_Field_D           = 11
        Index_Field_E           = 12
        Index_Field_F           = 13
        Index_Field_G           = 14
        Index_Field_K           = 15
        Index_Field_H           = 16
        Index_Field_I           = 17
        Index_Field_J           = 18
        Index_Field_L           = 19
        Index_TName             = 20
        Index_Memo              = 21
        Index_UseKind           = 22
        Index_LinkDataParentID  = 23
        Index_DataInputLastDay  = 24
        '最後のコントロールのインデックス
        MaxIndex                = 24
        ' フォームで使われる項目名
        Cmb_Denpyou_Style = Index_Denpyou_Style
    End Enum
    ''' <summary>
    ''' Kinds of button that select a branch in Ctrl_Button. Button_Unknown (0), and any value
    ''' outside 1 and 2, falls to that property's Case Else.
    ''' </summary>
    Public Enum NSDButtonKind
        Button_Unknown          = 0 '意味不明な値
        Button_Help             = 1
        Button_Write            = 2
    End Enum
    ''' <summary>
    ''' Scan direction for GetUsedTextIndex. First_Last (0) walks indexes 0 up to 24, and Last_First
    ''' (1) walks 24 down to 0. First and Last are aliases that carry the same two values.
    ''' </summary>
    Public Enum NSDDirectionIndex
        First_Last              = 0
        Last_First              = 1
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum
    '入力欄
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
           ' Ctrl_Label is the default property, so instance(SyneLinIndex.Index_TenName) returns
           ' Lbl_TenName. Only indexes 1 to 20 have a label. Index 0, indexes 21 to 24 and any
           ' number outside the enum leave this as Nothing, so a caller must check the result
           ' before using it.
           Dim retLabel As Label = Nothing
            Select Case IntVal_Index
                ' A Case with no statements does nothing and does not run on into the next Case,
                ' so this index returns the initial Nothing.
                Case SyneLinIndex.Index_No  '未定
                Case SyneLinIndex.Index_SyaName
                    retLabel = Lbl_SyaName
                Case SyneLinIndex.Index_TenName
                    retLabel = Lbl_TenName
                Case SyneLinIndex.Index_MiseCode
                    retLabel = Lbl_MiseCode
                Case SyneLinIndex.Index_BunruiCode
                    retLabel = Lbl_BunruiCode
                Case SyneLinIndex.Index_DKbn
                    retLabel = Lbl_DKbn
                Case SyneLinIndex.Index_TCode
                    retLabel = Lbl_TCode
                Case SyneLinIndex.Index_Denpyou_Style
                    retLabel = Lbl_Denpyou_Style
                Case SyneLinIndex.Index_Field_A
                    retLabel = Lbl_Field_A
                Case SyneLinIndex.Index_Field_B
                    retLabel = Lbl_Field_B
                Case SyneLinIndex.Index_Field_C
                    retLabel = Lbl_Field_C
                Case SyneLinIndex.Index_Field_D
                    retLabel = Lbl_Field_D
                Case SyneLinIndex.Index_Field_E
                    retLabel = Lbl_Field_E
                Case SyneLinIndex.Index_Field_F
                    retLabel = Lbl_Field_F
                Case SyneLinIndex.Index_Field_G
                    retLabel = Lbl_Field_G
                Case SyneLinIndex.Index_Field_K
                    retLabel = Lbl_Field_K
                Case SyneLinIndex.Index_Field_H
                    retLabel = Lbl_Field_H
                Case SyneLinIndex.Index_Field_I
                    retLabel = Lbl_Field_I
                Case SyneLinIndex.Index_Field_J
                    retLabel = Lbl_Field_J
                Case SyneLinIndex.Index_Field_L
                    retLabel = Lbl_Field_L
                Case SyneLinIndex.Index_TName
                    retLabel = Lbl_TName
                ' Memo, UseKind, LinkDataParentID and DataInputLastDay have text boxes in Ctrl_Txt
                ' but no label here, so the getter returns Nothing for these four.
                Case SyneLinIndex.Index_Memo
                Case SyneLinIndex.Index_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay
                Case Else
            End Select
            Return retLabel
        End Get
        Set(ByVal value As Label)
            ' The setter mirrors the getter. It replaces the label member for indexes 1 to 20 and
            ' discards the value for 0, for 21 to 24 and for unknown numbers. A set followed by a
            ' get on those indexes still yields Nothing.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No  '未定
                Case SyneLinIndex.Index_SyaName
                    Lbl_SyaName = value
                Case SyneLinIndex.Index_TenName
                    Lbl_TenName = value
                Case SyneLinIndex.Index_MiseCode
                    Lbl_MiseCode = value
                Case SyneLinIndex.Index_BunruiCode
                    Lbl_BunruiCode = value
                Case SyneLinIndex.Index_DKbn
                    Lbl_DKbn = value
                Case SyneLinIndex.Index_TCode
                    Lbl_TCode = value
                Case SyneLinIndex.Index_Denpyou_Style
                    Lbl_Denpyou_Style = value
                Case SyneLinIndex.Index_Field_A
                    Lbl_Field_A = value
                Case SyneLinIndex.Index_Field_B
                    Lbl_Field_B = value
                Case SyneLinIndex.Index_Field_C
                    Lbl_Field_C = value
                Case SyneLinIndex.Index_Field_D
                    Lbl_Field_D = value
                Case SyneLinIndex.Index_Field_E
                    Lbl_Field_E = value
                Case SyneLinIndex.Index_Field_F
                    Lbl_Field_F = value
                Case SyneLinIndex.Index_Field_G
                    Lbl_Field_G = value
                Case SyneLinIndex.Index_Field_K
                    Lbl_Field_K = value
                Case SyneLinIndex.Index_Field_H
                    Lbl_Field_H = value
                Case SyneLinIndex.Index_Field_I
                    Lbl_Field_I = value
                Case SyneLinIndex.Index_Field_J
                    Lbl_Field_J = value
                Case SyneLinIndex.Index_Field_L
                    Lbl_Field_L = value
                Case SyneLinIndex.Index_TName
                    Lbl_TName = value
                Case SyneLinIndex.Index_Memo
                Case SyneLinIndex.Index_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay
                Case Else
            End Select
        End Set
    End Property
    '入力欄
    Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            ' Unlike Ctrl_Label, every enum value from 0 to 24 maps to a text box here, and only
            ' numbers outside that range return Nothing. GetUsedTextIndex reads Enabled on each
            ' box it visits. If the box for an index is Nothing at that time, the exception stops
            ' that function's search.
            Dim retTxtBox As TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No  '未定
                    retTxtBox = Txt_No
                Case SyneLinIndex.Index_SyaName
                    retTxtBox = Txt_SyaName
                Case SyneLinIndex.Index_TenName
                    retTxtBox = Txt_TenName
                Case SyneLinIndex.Index_MiseCode
                    retTxtBox = Txt_MiseCode
                Case SyneLinIndex.Index_BunruiCode
                    retTxtBox = Txt_BunruiCode
                Case SyneLinIndex.Index_DKbn
                    retTxtBox = Txt_DKbn
                Case SyneLinIndex.Index_TCode
                    retTxtBox = Txt_TCode
                Case SyneLinIndex.Index_Denpyou_Style
                    retTxtBox = Txt_Denpyou_Style
                Case SyneLinIndex.Index_Field_A
                    retTxtBox = Txt_Field_A
                Case SyneLinIndex.Index_Field_B
                    retTxtBox = Txt_Field_B
                Case SyneLinIndex.Index_Field_C
                    retTxtBox = Txt_Field_C
                Case SyneLinIndex.Index_Field_D
                    retTxtBox = Txt_Field_D
                Case SyneLinIndex.Index_Field_E
                    retTxtBox = Txt_Field_E
                Case SyneLinIndex.Index_Field_F
                    retTxtBox = Txt_Field_F
                Case SyneLinIndex.Index_Field_G
                    retTxtBox = Txt_Field_G
                Case SyneLinIndex.Index_Field_K
                    retTxtBox = Txt_Field_K
                Case SyneLinIndex.Index_Field_H
                    retTxtBox = Txt_Field_H
                Case SyneLinIndex.Index_Field_I
                    retTxtBox = Txt_Field_I
                Case SyneLinIndex.Index_Field_J
                    retTxtBox = Txt_Field_J
                Case SyneLinIndex.Index_Field_L
                    retTxtBox = Txt_Field_L
                Case SyneLinIndex.Index_TName
                    retTxtBox = Txt_TName
                Case SyneLinIndex.Index_Memo
                    retTxtBox = Txt_Memo
                Case SyneLinIndex.Index_UseKind
                    retTxtBox = Txt_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                    retTxtBox = Txt_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay
                    retTxtBox = Txt_DataInputLastDay
                Case Else
            End Select
            Return retTxtBox
        End Get
        Set(ByVal value As TextBox)
            ' Assigning through this setter rebinds the named member, so later gets for the same
            ' index return the new box. Numbers outside 0 to 24 are ignored.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No  '未定
                    Txt_No = value
                Case SyneLinIndex.Index_SyaName
                    Txt_SyaName = value
                Case SyneLinIndex.Index_TenName
                    Txt_TenName = value
                Case SyneLinIndex.Index_MiseCode
                    Txt_MiseCode = value
                Case SyneLinIndex.Index_BunruiCode
                    Txt_BunruiCode = value
                Case SyneLinIndex.Index_DKbn
                    Txt_DKbn = value
                Case SyneLinIndex.Index_TCode
                    Txt_TCode = value
                Case SyneLinIndex.Index_Denpyou_Style   '未定
                    Txt_Denpyou_Style = value
                Case SyneLinIndex.Index_Field_A
                    Txt_Field_A = value
                Case SyneLinIndex.Index_Field_B
                    Txt_Field_B = value
                Case SyneLinIndex.Index_Field_C
                    Txt_Field_C = value
                Case SyneLinIndex.Index_Field_D
                    Txt_Field_D = value
                Case SyneLinIndex.Index_Field_E '未定
                    Txt_Field_E = value
                Case SyneLinIndex.Index_Field_F
                    Txt_Field_F = value
                Case SyneLinIndex.Index_Field_G
                    Txt_Field_G = value
                Case SyneLinIndex.Index_Field_K
                    Txt_Field_K = value
                Case SyneLinIndex.Index_Field_H
                    Txt_Field_H = value
                Case SyneLinIndex.Index_Field_I
                    Txt_Field_I = value
                Case SyneLinIndex.Index_Field_J
                    Txt_Field_J = value
                Case SyneLinIndex.Index_Field_L
                    Txt_Field_L = value
                Case SyneLinIndex.Index_TName
                    Txt_TName = value
                Case SyneLinIndex.Index_Memo
                    Txt_Memo = value
                Case SyneLinIndex.Index_UseKind
                    Txt_UseKind = value
                Case SyneLinIndex.Index_LinkDataParentID
                    Txt_LinkDataParentID = value
                Case SyneLinIndex.Index_DataInputLastDay
                    Txt_DataInputLastDay = value
                Case Else
            End Select
        End Set
    End Property
    Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            ' Only Index_Denpyou_Style (7) has a combo box, so every other index returns Nothing.
            ' Inside this class the bare name Cmb_Denpyou_Style refers to the member, not to the
            ' enum alias of the same name.
            Dim retCmbBox As ComboBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_Denpyou_Style
                    retCmbBox = Cmb_Denpyou_Style
                Case Else
            End Select
            Return retCmbBox
        End Get
        Set(ByVal value As ComboBox)
            ' Setting any index other than 7 has no effect, and the combo box member keeps its
            ' previous value.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_Denpyou_Style
                    Cmb_Denpyou_Style = value
                Case Else
            End Select
        End Set
    End Property
    Property Ctrl_Button( _
        ByVal IntVal_ButtonKind As NSDButtonKind, _
        ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' Every branch leaves retButton as Nothing, so this getter returns Nothing for each
            ' button kind and index. The setter below stores nothing for any pair.
            Dim retButton As Button = Nothing
            Select Case IntVal_ButtonKind
                Case NSDButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case NSDButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case Else
            End Select
            Return retButton
        End Get
        Set(ByVal value As Button)
            Select Case IntVal_ButtonKind
                Case NSDButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case NSDButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case Else
                    End Select
                Case Else
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Returns the index of the first enabled text box in the chosen direction. It reads Ctrl_Txt
    ''' for each index in order and stops at the first box whose Enabled is True. If no box is
    ''' enabled, the result stays Index_No (0). That is the same value returned when box 0 is the
    ''' first enabled one, so the return value cannot tell the two cases apart. Example: with boxes
    ''' 0 to 2 disabled and box 3 enabled, First_Last returns Index_MiseCode (3).
    ''' </summary>
    Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex
        'UsedTextIndex = 空の場合、nothing
        Dim me_UsedTextIndex As SyneLinIndex
        '開始
        me_UsedTextIndex = SyneLinIndex.Index_No
        ' Any exception inside the loop is caught and ignored, for example a Nothing box from
        ' Ctrl_Txt. An index is assigned only just before Exit For, so an exception always leaves
        ' the result at Index_No.
        Try
            Dim intBegin As Integer
            Dim intEnd As Integer
            Dim intStep As Integer
            Dim intIndex As Integer
            
            ' The bounds are named enum members rather than MaxIndex, and both equal 24. Adding a
            ' field after DataInputLastDay means updating these bounds and the Last_First branch
            ' as well as the enum.
            intBegin = SyneLinIndex.Index_No
            intEnd = SyneLinIndex.Index_DataInputLastDay
            intStep = 1
            
            ' First_Last keeps the forward defaults set above. Last_First swaps the bounds and
            ' steps by -1. Example: with box 24 disabled and box 23 enabled, Last_First returns
            ' Index_LinkDataParentID (23). Any other direction value falls to Case Else and also
            ' scans forward.
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last
                Case NSDDirectionIndex.Last_First
                    intBegin = SyneLinIndex.Index_DataInputLastDay
                    intEnd = SyneLinIndex.Index_No
                    intStep = -1
                Case Else
            End Select
            ' The loop counter is an Integer. It is passed to Ctrl_Txt and stored into the enum
            ' result through implicit conversion, so the bounds must stay within the enum's
            ' defined values for each lookup to hit a Case.
            For intIndex = intBegin To intEnd Step intStep
                Dim ctrlTextBox As TextBox = Ctrl_Txt(intIndex)
                ' Only Enabled decides whether a box counts as used. Visible and ReadOnly are not
                ' consulted, so a hidden but enabled box can still be returned.
                If True = ctrlTextBox.Enabled Then
                    me_UsedTextIndex = intIndex
                    Exit For
                End If
                ' Setting the local to Nothing only drops this loop's reference; the control
                ' itself and the class member are left unchanged.
                ctrlTextBox = Nothing
            Next
        Catch Ex As Exception
        Finally
        End Try
        ' The caller receives Index_No both on failure and when nothing is enabled. Code that
        ' needs to tell these apart must check box 0's Enabled itself.
        Return me_UsedTextIndex
    End Function
End Class
