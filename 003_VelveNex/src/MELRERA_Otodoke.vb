''' <summary>
''' Stores and hands back the panel's controls by number. Ctrl_Txt, Ctrl_Button and Ctrl_ListView
''' each route a SyneLinIndex, and for buttons a button kind as well, to one backing field. Setter
''' and getter share that routing, so a control stored under a key is returned for the same key,
''' while keys with no matching case are ignored on set and yield Nothing on get. Several form-side
''' aliases all resolve to Index_OtodokeID (1), so the OtodokeID text box, the add and delete
''' buttons and the list view are all reached through that one number. GetUsedTextIndex reads the
''' text boxes through Ctrl_Txt, so it only finds boxes that were stored there first.
''' </summary>
Public Class NSDC_Otodoke

    ' 入力項目番号
    Public Enum SyneLinIndex
        Index_No = 0
        Index_OtodokeID
        Index_Memo
        Index_UseKind
        Index_LinkDataParentID
        Index_DataInputLastDay
        MaxIndex = Index_DataInputLastDay
        ' フォームで使われる項目名
        SAKI1 = Index_OtodokeID
        ListView_OtodokeList = Index_OtodokeID
        LV_OtodokeList = Index_OtodokeID
        ListView_Otodoke = Index_OtodokeID
        P_ListView__Teisi = Index_OtodokeID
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
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Set(ByVal value As TextBox)
            Select Case IntVal_Index
                ' Each of the six indexes has its own case, and MaxIndex falls into the
                ' Index_DataInputLastDay case because both are 5; any other number leaves every
                ' field unchanged.
                Case SyneLinIndex.Index_No
                    Txt_No = value
                Case SyneLinIndex.Index_OtodokeID
                    Txt_OtodokeID = value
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
        Get
            Dim Ctrls As TextBox = Nothing
            ' Uses the same routing as the setter, so Ctrl_Txt(SyneLinIndex.SAKI1) returns the box
            ' stored under Index_OtodokeID, and a number outside 0 to 5 returns Nothing.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Ctrls = Txt_No
                Case SyneLinIndex.Index_OtodokeID
                    Ctrls = Txt_OtodokeID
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

    End Property
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Set(ByVal value As ComboBox)
            Dim a_temCmb As ComboBox = Nothing
            Select Case IntVal_Index
                Case Else

            End Select
        End Set
        Get
            Dim a_temCmb As ComboBox = Nothing
            Select Case IntVal_Index
                Case Else

            End Select
            Return (a_temCmb)
        End Get

    End Property
    ' 取得コントロール（ボタン）
    Public Enum CYRIBEXButtonKind
        ''' <summary>
        ''' Button_Unknown is 0, so an unset CYRIBEXButtonKind variable reads as it.
        ''' </summary>
        Button_Unknown = 0
        Button_Help
        Button_Write
        Button_Add
        Button_Delete
    End Enum
    ' CYRIBEXButtonKind の別名 (フォームからの呼び出し用)
    Public Enum NSDButtonKind
        ''' <summary>
        ''' BTN1_OTODOKE_ADD holds 3, Button_Add; both delete names hold 4, Button_Delete, so either
        ''' one, converted to CYRIBEXButtonKind, reaches Btn_OtodokeDelete.
        ''' </summary>
        BTN1_OTODOKE_ADD = CYRIBEXButtonKind.Button_Add
        BTN1_OTODOKE_DELETE = CYRIBEXButtonKind.Button_Delete
        Button_OtodokeList_Delete = CYRIBEXButtonKind.Button_Delete
    End Enum
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            ' Only two pairs are stored: (Button_Add, Index_OtodokeID) and (Button_Delete,
            ' Index_OtodokeID). Every other kind, including Button_Help and Button_Write, and
            ' every other index is ignored, and the getter below mirrors this.
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Add
                    Select Case IntVal_Index
                        Case SyneLinIndex.Index_OtodokeID : Btn_OtodokeAdd = value
                    End Select
                Case CYRIBEXButtonKind.Button_Delete
                    Select Case IntVal_Index
                        Case SyneLinIndex.Index_OtodokeID : Btn_OtodokeDelete = value
                    End Select
            End Select
        End Set
        Get
            Dim Ctrls As System.Windows.Forms.Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Add
                    Select Case IntVal_Index
                        Case SyneLinIndex.Index_OtodokeID : Ctrls = Btn_OtodokeAdd
                    End Select
                Case CYRIBEXButtonKind.Button_Delete
                    Select Case IntVal_Index
                        Case SyneLinIndex.Index_OtodokeID : Ctrls = Btn_OtodokeDelete
                    End Select
            End Select
            Return Ctrls
        End Get
    End Property
    ''' <summary>
    ''' Only Index_OtodokeID is mapped, and aliases such as LV_OtodokeList carry that same value, so
    ''' they reach the one list view as well.
    ''' </summary>
    Public Property Ctrl_ListView(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ListView
        Set(ByVal value As System.Windows.Forms.ListView)
            Select Case IntVal_Index
                Case SyneLinIndex.Index_OtodokeID
                    Lv_List = value
            End Select
        End Set
        Get
            Dim Ctrls As System.Windows.Forms.ListView = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_OtodokeID
                    Ctrls = Lv_List
            End Select
            Return Ctrls
        End Get
    End Property
    ' 方向指定
    Public Enum NSDDirectionIndex
        First_Last = 0
        Last_First
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum

    ''' <summary>
    ''' Returns the first index whose text box is enabled, scanning 0 to 5 or, for Last_First, 5
    ''' down to 0.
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
            For a_temFor = a_temIndex_No To a_temIndex_MAX Step a_temStep
                Dim a_temTxt As TextBox = Me.Ctrl_Txt(a_temFor)
                ' A slot never filled through Ctrl_Txt reads back as Nothing, so reading Enabled
                ' throws; the catch then ends the scan, and Index_No is returned even when a later
                ' box is enabled.
                If a_temTxt.Enabled = True Then
                    a_temIndex = a_temFor
                    Exit For
                Else
                    a_temTxt = Nothing
                End If
            Next
        Catch ex As Exception
        End Try

        ' Index_No also comes back when no box is enabled, so callers cannot tell that case from
        ' box 0 being the first enabled one.
        Return (a_temIndex)
    End Function

End Class
