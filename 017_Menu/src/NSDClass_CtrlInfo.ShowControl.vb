Option Explicit On

Partial Public Class NSDClass

    Partial Public Class NSD_ControlFKeyInfo

#Region "ファンクションキー項目の表示、非表示を設定する"
        ''' <summary>ファンクションキー項目のボタンの表示、非表示(SetKeyPanel の後で使う)</summary>
        ''' <remarks>登録のないキーは何もしない(読むと False)</remarks>
        Public Property ShowControl(ByVal IntVal_Key As Keys) As Boolean
            Get
                Dim Bln_Result As Boolean = False
                ' GetKeyIndexNo gives the first item with this key, or -1 when the key is
                ' unregistered or no list exists yet.
                Dim IntKeyIndexNo As Integer = GetKeyIndexNo(IntVal_Key)
                If IntKeyIndexNo <> -1 Then
                    Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntKeyIndexNo)
                    ' Cls_AddLabel is set only by SetKeyPanel, so before that runs this reads
                    ' False.
                    If Cls_KeyItem.Cls_AddLabel IsNot Nothing Then
                        Bln_Result = GetKeyShowControl(Cls_KeyItem.Cls_AddLabel).Visible
                    End If
                End If
                Return Bln_Result
            End Get
            Set(ByVal value As Boolean)
                ' An unregistered key, or one without a label yet, ignores the value with no
                ' error.
                Dim IntKeyIndexNo As Integer = GetKeyIndexNo(IntVal_Key)
                If IntKeyIndexNo <> -1 Then
                    Dim Cls_KeyItem As NSD_ControlFKeyInfo_KeyItem = Cls_KeyList.Item(IntKeyIndexNo)
                    If Cls_KeyItem.Cls_AddLabel IsNot Nothing Then
                        ' Writes the same control the getter reads, so a set value reads back
                        ' unchanged.
                        GetKeyShowControl(Cls_KeyItem.Cls_AddLabel).Visible = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>キーのラベルが背景の PictureBox に載っていればその PictureBox、なければラベル</summary>
        Private Function GetKeyShowControl(ByVal ClsVal_Label As Label) As Control
            ' Hiding the background PictureBox takes the label with it; hiding only the label
            ' would leave the background showing.
            If TypeOf ClsVal_Label.Parent Is PictureBox Then
                Return ClsVal_Label.Parent
            End If
            Return ClsVal_Label
        End Function
#End Region

    End Class

End Class
