''' <summary>
''' Gives each data field of a Windows Forms form a number, offers indexed properties for the label,
''' text box, combo box and button of each field, and finds the first enabled text box from either
''' end. GetUsedTextIndex calls Ctrl_Txt for each number in turn, so the SyneLinIndex order and its
''' MaxIndex bound decide which controls it visits.
''' </summary>
Public Class NSDG_GALDENEX

    ' Enum Define
    Public Enum CYRIBEXDirectionIndex
        First_Last
        Last_First
        ' フォームで使われる項目名
        NSDcHacchuusya = First_Last
        NSDcHinmei = Last_First
    End Enum
    Public Enum CYRIBEXButtonKind
        Button_Unknown
        Button_Help
        Button_Write
    End Enum
    Public Enum SyneLinIndex
        Index_No
        Index_HinName
        Index_Cool
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay

        ''' <summary>
        ''' MaxIndex is the scan's upper bound, 6 here; a field added after Index_DataInputLastDay
        ''' is never scanned unless MaxIndex is moved to it.
        ''' </summary>
        MaxIndex = Index_DataInputLastDay
    End Enum

    ' Public Define
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label
        Get
            Ctrl_Label = Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)

        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox

        Get
            Ctrl_Txt = Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)

        End Set

    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox

        Get
            Ctrl_Cmb = Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)

        End Set

    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button

        Get
            Ctrl_Button = Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)

        End Set

    End Property

    Public Function GetUsedTextIndex(ByVal IntVal_Direction As CYRIBEXDirectionIndex) As SyneLinIndex

        ' Index_No is both the fallback and the first real field, so the result is the same
        ' whether field 0 is enabled or no enabled box is found.
        Dim Val_Result As SyneLinIndex = SyneLinIndex.Index_No

        Try

            Dim Val_Start As Integer = 0
            Dim Val_End As Integer = SyneLinIndex.MaxIndex
            Dim Val_Step As Integer = 1

            ' Only Last_First reverses the range, to 6 down to 0; any other value keeps the
            ' ascending scan from 0 to 6.
            Select Case IntVal_Direction
                Case CYRIBEXDirectionIndex.Last_First
                    Val_Start = SyneLinIndex.MaxIndex
                    Val_End = SyneLinIndex.Index_No
                    Val_Step = -1
            End Select


            Dim Val_Index As Integer
            For Val_Index = Val_Start To Val_End Step Val_Step

                With Ctrl_Txt(Val_Index)
                    If .Enabled = True Then

                        Val_Result = Val_Index

                        Exit For

                    End If
                End With

            Next
        Catch ex As Exception

        End Try

        GetUsedTextIndex = Val_Result
    End Function

End Class
