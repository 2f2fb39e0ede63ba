''' <summary>
''' Groups ten label and text box pairs of a form under one index so callers can reach any pair by
''' number. SyneLinIndex numbers the pairs 0 to 9. Ctrl_Label, the default property, and Ctrl_Txt
''' map each number to its Lbl_ or Txt_ field, for both reading and replacing the field.
''' GetUsedTextIndex walks the text boxes through Ctrl_Txt, forward or backward as
''' CYRIBEXDirectionIndex says, and returns the number of the first enabled one. The Select Case
''' mappings must list every enum member, because the scan reaches the text boxes only through them.
''' </summary>
Public Class NSDG_TypeC

    ' Enum Define
    Public Enum CYRIBEXDirectionIndex
        ''' <summary>
        ''' Only Last_First reverses the scan. First_Last, or any other value, scans upward from
        ''' Index_No.
        ''' </summary>
        First_Last
        Last_First
        ' フォームで使われる項目名
        NSDcHacchuusya = First_Last
        NSDcHinmei = Last_First
    End Enum
    Public Enum CYRIBEXButtonKind
        ''' <summary>
        ''' Button_Unknown is 0, the value an unassigned variable of this type holds.
        ''' </summary>
        Button_Unknown
        Button_Help
        Button_Write
    End Enum
    ''' <summary>
    ''' The order of these members is the order in which GetUsedTextIndex checks the fields, so
    ''' reordering them changes which field a scan finds first.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Reference
        Index_MeisaiBikou
        Index_Bikou
        Index_DGetCode
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay

        ''' <summary>
        ''' MaxIndex is the scan's upper bound, here 9 (members 0 to 9). A field added after
        ''' Index_DataInputLastDay needs MaxIndex moved onto it.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
    End Enum

    ' Public Define
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Default makes panel(index) shorthand for Ctrl_Label(index).
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As NSDG_TypeC.SyneLinIndex) As System.Windows.Forms.Label
        Get
            ' Starting at Nothing means an index that matches no case below returns Nothing rather
            ' than throwing here. A caller that then reads a member of the result fails instead.
            Dim Ctrls As System.Windows.Forms.Label = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Ctrls = Lbl_No
                Case SyneLinIndex.Index_HinName
                    Ctrls = Lbl_HinName
                Case SyneLinIndex.Index_Reference
                    Ctrls = Lbl_Reference
                Case SyneLinIndex.Index_MeisaiBikou
                    Ctrls = Lbl_MeisaiBikou
                Case SyneLinIndex.Index_Bikou
                    Ctrls = Lbl_Bikou
                Case SyneLinIndex.Index_DGetCode
                    Ctrls = Lbl_DGetCode
                Case SyneLinIndex.Index_Memo
                    Ctrls = Lbl_Memo
                Case SyneLinIndex.Index_UseKind
                    Ctrls = Lbl_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                    Ctrls = Lbl_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay
                    Ctrls = Lbl_DataInputLastDay
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            ' An index that matches no case falls through every branch, so that assignment is
            ' silently dropped.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Lbl_No = value
                Case SyneLinIndex.Index_HinName
                    Lbl_HinName = value
                Case SyneLinIndex.Index_Reference
                    Lbl_Reference = value
                Case SyneLinIndex.Index_MeisaiBikou
                    Lbl_MeisaiBikou = value
                Case SyneLinIndex.Index_Bikou
                    Lbl_Bikou = value
                Case SyneLinIndex.Index_DGetCode
                    Lbl_DGetCode = value
                Case SyneLinIndex.Index_Memo
                    Lbl_Memo = value
                Case SyneLinIndex.Index_UseKind
                    Lbl_UseKind = value
                Case SyneLinIndex.Index_LinkDataParentID
                    Lbl_LinkDataParentID = value
                Case SyneLinIndex.Index_DataInputLastDay
                    Lbl_DataInputLastDay = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This has the same index-to-field mapping as Ctrl_Label, but for the text boxes. It is not
    ''' the default property, so callers must name it, as GetUsedTextIndex does.
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As NSDG_TypeC.SyneLinIndex) As System.Windows.Forms.TextBox

        Get
            ' As in Ctrl_Label, an unmatched index yields Nothing.
            Dim Ctrls As System.Windows.Forms.TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Ctrls = Txt_No
                Case SyneLinIndex.Index_HinName
                    Ctrls = Txt_HinName
                Case SyneLinIndex.Index_Reference
                    Ctrls = Txt_Reference
                Case SyneLinIndex.Index_MeisaiBikou
                    Ctrls = Txt_MeisaiBikou
                Case SyneLinIndex.Index_Bikou
                    Ctrls = Txt_Bikou
                Case SyneLinIndex.Index_DGetCode
                    Ctrls = Txt_DGetCode
                Case SyneLinIndex.Index_Memo
                    Ctrls = Txt_Memo
                Case SyneLinIndex.Index_UseKind
                    Ctrls = Txt_UseKind
                Case SyneLinIndex.Index_LinkDataParentID
                    Ctrls = Txt_LinkDataParentID
                Case SyneLinIndex.Index_DataInputLastDay
                    Ctrls = Txt_DataInputLastDay
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Txt_No = value
                Case SyneLinIndex.Index_HinName
                    Txt_HinName = value
                Case SyneLinIndex.Index_Reference
                    Txt_Reference = value
                Case SyneLinIndex.Index_MeisaiBikou
                    Txt_MeisaiBikou = value
                Case SyneLinIndex.Index_Bikou
                    Txt_Bikou = value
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

    Public Property Ctrl_Cmb(ByVal IntVal_Index As NSDG_TypeC.SyneLinIndex) As System.Windows.Forms.ComboBox

        Get
            Ctrl_Cmb = Nothing
            IntVal_Index = IntVal_Index
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)
            IntVal_Index = IntVal_Index
        End Set

    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As NSDG_TypeC.CYRIBEXButtonKind, ByVal IntVal_Index As NSDG_TypeC.SyneLinIndex) As System.Windows.Forms.Button

        Get
            Ctrl_Button = Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)

        End Set

    End Property

    ''' <summary>
    ''' Returns the first enabled text field in the chosen direction. Index_No is the result both
    ''' when no field is enabled and when the scan throws, because the exception is discarded.
    ''' </summary>
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As NSDG_TypeC.CYRIBEXDirectionIndex) As NSDG_TypeC.SyneLinIndex

        ' Index_No is only overwritten inside the loop, directly before Exit For. If the scan ends
        ' early through an exception, the result is therefore still Index_No.
        Dim Val_Result As NSDG_TypeC.SyneLinIndex = NSDG_TypeC.SyneLinIndex.Index_No

        Try

            Dim Val_Start As Integer = 0
            ' The forward defaults run from 0 up to MaxIndex (9) by +1. Only the Last_First case
            ' below replaces them.
            Dim Val_End As Integer = SyneLinIndex.MaxIndex
            Dim Val_Step As Integer = 1

            Select Case IntVal_Direction
                Case NSDG_TypeC.CYRIBEXDirectionIndex.Last_First
                    ' Last_First walks 9 down to 0, so it yields the highest-numbered enabled
                    ' field.
                    Val_Start = SyneLinIndex.MaxIndex
                    ' The backward scan stops at Index_No, which is 0.
                    Val_End = NSDG_TypeC.SyneLinIndex.Index_No
                    Val_Step = -1
            End Select


            Dim Val_Index As Integer
            ' With Step -1, the For loop runs while Val_Index is at least Val_End, so both
            ' directions visit all ten indexes once. For example, First_Last with only fields 2
            ' and 5 enabled stops at 2 (Index_Reference). Last_First with the same fields stops at
            ' 5 (Index_DGetCode).
            For Val_Index = Val_Start To Val_End Step Val_Step

                ' If a Txt_ field holds Nothing, reading .Enabled throws. The empty Catch then
                ' ends the scan with Val_Result unchanged, even if a later field is enabled.
                With Ctrl_Txt(Val_Index)
                    If .Enabled = True Then

                        Val_Result = Val_Index

                        ' Leaving at the first match is what makes the direction matter. Without
                        ' it, the last enabled field in the walk would win instead.
                        Exit For

                    End If
                End With

            Next
        Catch ex As Exception

        End Try

        ' The function returns through its name here, after the Try block, so this line is reached
        ' whether or not the scan threw.
        GetUsedTextIndex = Val_Result
    End Function

End Class
