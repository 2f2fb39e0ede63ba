Imports System.Data.OleDb
Imports VelveNex.My.Resources
Partial Public Class NSDC_TypeC

    '列挙型
    Public Enum CYRIBEXButtonKind
        ''' <summary>
        ''' Button_Unknown takes the value 0 implicitly, so a zero-initialised variable of this type
        ''' reads as unknown; Help is 1 and Write is 2.
        ''' </summary>
        Button_Unknown      '不明
        Button_Help         'ヘルプ
        Button_Write        '書き込み
    End Enum

    ''' <summary>
    ''' First_Last is 0 and Last_First is 1, and GetUsedTextIndex picks its scan order from these
    ''' two values.
    ''' </summary>
    Public Enum NSDDirectionIndex
        First_Last          '最初から書き込み
        Last_First          '後ろから書き込み
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum

    ''' <summary>
    ''' Values must stay contiguous from 0 because GetUsedTextIndex visits every integer up to
    ''' MaxIndex. MaxIndex shares 8 with the last field and must be raised whenever a field is
    ''' added.
    ''' </summary>
    Public Enum SyneLinIndex
        Index_No                    ＝0
        Index_Name                  ＝1
        Index_TName                 ＝2
        Index_BunruiCodeA           ＝3
        Index_BunruiCodeB           ＝4
        Index_Memo                  ＝5
        Index_UseKind               ＝6
        Index_LinkDataParentID      ＝7
        Index_DataInputLastDay      ＝8
        ''' <summary>
        ''' MaxIndex equals Index_DataInputLastDay, so a Select Case on this type treats MaxIndex as
        ''' the last field and runs that field's arm.
        ''' </summary>
        MaxIndex                    ＝8
    End Enum

    ''' <summary>
    ''' Default property, so panel(index) returns the label for that field. Every index currently
    ''' yields Nothing.
    ''' </summary>
    Default Public Property [Ctrl_Label](ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' This starts as Nothing, so any index outside 0 to 8 falls through the Select and
            ' returns Nothing.
            Dim Ctrls As Label = Nothing
            ' Each field maps to its Lbl_ member. For example, MaxIndex has the value 8, so it
            ' lands on the Index_DataInputLastDay arm and returns Lbl_DataInputLastDay.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Ctrls = Lbl_No
                Case SyneLinIndex.Index_Name
                    Ctrls = Lbl_Name
                Case SyneLinIndex.Index_TName
                    Ctrls = Lbl_TName
                Case SyneLinIndex.Index_BunruiCodeA
                    Ctrls = Lbl_BunruiCodeA
                Case SyneLinIndex.Index_BunruiCodeB
                    Ctrls = Lbl_BunruiCodeB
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

        Set(ByVal value As Label)
            ' This replaces the label field that the index matches; an index outside 0 to 8
            ' matches no arm and the value is dropped silently.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Lbl_No = value
                Case SyneLinIndex.Index_Name
                    Lbl_Name = value
                Case SyneLinIndex.Index_TName
                    Lbl_TName = value
                Case SyneLinIndex.Index_BunruiCodeA
                    Lbl_BunruiCodeA = value
                Case SyneLinIndex.Index_BunruiCodeB
                    Lbl_BunruiCodeB = value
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
    ''' This uses the same index-to-member mapping as the label property, but for the Txt_ text
    ''' boxes; GetUsedTextIndex reads it to test each field's Enabled state.
    ''' </summary>
    Public Property [Ctrl_Txt](ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            ' This stays Nothing for indexes outside 0 to 8, and that Nothing is what the caller
            ' receives.
            Dim Ctrls As TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Ctrls = Txt_No
                Case SyneLinIndex.Index_Name
                    Ctrls = Txt_Name
                Case SyneLinIndex.Index_TName
                    Ctrls = Txt_TName
                Case SyneLinIndex.Index_BunruiCodeA
                    Ctrls = Txt_BunruiCodeA
                Case SyneLinIndex.Index_BunruiCodeB
                    Ctrls = Txt_BunruiCodeB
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

        Set(ByVal value As TextBox)
            ' This swaps in the given text box for the matched field; an unmatched index discards
            ' the value.
            Select Case IntVal_Index
                Case SyneLinIndex.Index_No
                    Txt_No = value
                Case SyneLinIndex.Index_Name
                    Txt_Name = value
                Case SyneLinIndex.Index_TName
                    Txt_TName = value
                Case SyneLinIndex.Index_BunruiCodeA
                    Txt_BunruiCodeA = value
                Case SyneLinIndex.Index_BunruiCodeB
                    Txt_BunruiCodeB = value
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

    ''' <summary>
    ''' Neither accessor has any Case arm, so Get returns Nothing for every index and Set discards
    ''' the value it is given.
    ''' </summary>
    Public Property [Ctrl_Cmb](ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim Cmb As ComboBox = Nothing

            Select Case IntVal_Index
                '未移行なので受け皿のみ用意
            End Select

            Return Cmb

        End Get

        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
                '未移行なので受け皿のみ用意
            End Select
        End Set
    End Property
    ''' <summary>
    ''' A button is addressed by both its kind and its field. Every pair currently yields Nothing.
    ''' </summary>
    Public Property [Ctrl_Button](ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            ' The Set accessor is empty, so an assigned button is not stored and the next Get
            ' still returns Nothing.
            Dim RtnButton As Button = Nothing
            Return RtnButton
        End Get
        Set(ByVal value As Button)

        End Set
    End Property

    '------------------------------------------------------------------------------
    '　機能：使用できるテキストボックスのインデックスを返す
    '　引数：Byval IntVal_Direction As NSDDirectionIndex ...書き込み方向
    '　戻値：SyneLinIndex ...インデックス
    '------------------------------------------------------------------------------
    Public Function GetUsedTextIndex(ByVal IntVal_Direction As NSDDirectionIndex) As SyneLinIndex

        ' Index_No is returned both when no enabled box is found and when the scan throws, so
        ' callers cannot tell these apart.
        Dim IntRtn As SyneLinIndex = SyneLinIndex.Index_No
        ' The empty Catch swallows any exception. A failure partway through keeps Index_No,
        ' because IntRtn is only changed just before Exit For.
        Try

            Dim IntFrom As Integer
            Dim IntTo As Integer
            Dim IntStep As Integer

            ' The starting bounds cover the full range from 0 to MaxIndex. First and Last alias
            ' the two members, so they take the same Case arms as First_Last and Last_First.
            IntFrom = 0
            IntTo = SyneLinIndex.MaxIndex

            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last   '最初から順番
                    IntFrom = 0
                    IntTo = SyneLinIndex.MaxIndex
                    ' Step 1 visits 0, 1, … 8. For example, if Txt_No and Txt_Name are disabled
                    ' and Txt_TName is enabled, the scan stops at 2 and returns Index_TName.
                    IntStep = 1
                Case NSDDirectionIndex.Last_First   '後ろから
                    ' Last_First checks 8, 7, … 0 and so returns the last enabled field.
                    IntFrom = SyneLinIndex.MaxIndex
                    IntTo = 0
                    IntStep = -1
            End Select

            ' The bounds are inclusive, so MaxIndex itself is checked and both directions cover
            ' all nine fields.
            For IntIndex As Integer = IntFrom To IntTo Step IntStep

                ' The Integer counter converts implicitly to the enum. A Nothing text box makes
                ' .Enabled throw, which ends the scan.
                With Ctrl_Txt(IntIndex)
                    ' Only Enabled decides the result; visibility and read-only state are not
                    ' checked.
                    If .Enabled Then
                        ' Exit For keeps the first enabled box in scan order, so later enabled
                        ' boxes are never considered.
                        IntRtn = IntIndex
                        Exit For
                    End If
                End With

            Next

        Catch ex As Exception

        End Try

        Return IntRtn

    End Function

End Class
