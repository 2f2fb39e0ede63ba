' Maps the fifteen field positions of a form section to label, text box, combo box and button
' accessors, and finds the first usable text box position, scanning forward or backward. Each
' indexed property takes a SyneLinIndex so a caller can reach a control by its position. As
' written, every getter returns Nothing and no setter stores anything. GetUsedTextIndex reads
' Ctrl_Txt at each position in the chosen order and stops at the first enabled text box.
Imports System.Data.OleDb
Imports VelveNex.My.Resources

Partial Public Class NSDC_TypeE

    '列挙型
    Public Enum CYRIBEXButtonKind
        Button_Unknown      '不明
        Button_Help         'ヘルプ
        Button_Write        '書き込み
    End Enum

    ''' <summary>
    ''' First and Last share values with First_Last and Last_First, so either name selects the same
    ''' scan order in GetUsedTextIndex.
    ''' </summary>
    Public Enum NSDDirectionIndex
        First_Last          '最初から書き込み
        Last_First          '後ろから書き込み
        ' フォームで使われる項目名
        First = First_Last
        Last = Last_First
    End Enum

    Public Enum SyneLinIndex
        Index_No                    ＝0
        Index_Name                  ＝1
        Index_NouhinArea            ＝2
        Index_TCode                 ＝3
        Index_TName                 ＝4
        Index_Hatyuusya             ＝5
        Index_NouhinKbn             ＝6
        Index_HatyutenCode          ＝7
        Index_HatyutenName          ＝8
        Index_JyuryouCheckCode      ＝9
        Index_JyuryouCheckName      ＝10
        Index_Memo                  ＝11
        Index_UseKind               ＝12
        Index_LinkDataParentID      ＝13
        Index_DataInputLastDay      ＝14
        ''' <summary>
        ''' MaxIndex equals Index_DataInputLastDay, so loops bounded by it include the last field;
        ''' adding a position means raising it as well.
        ''' </summary>
        MaxIndex                    ＝14
    End Enum

    ''' <summary>
    ''' As the Default property, it is what an instance indexed directly, such as
    ''' obj(SyneLinIndex.Index_Name), resolves to.
    ''' </summary>
    Default Public Property [Ctrl_Label](ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Return Nothing
        End Get

        Set(ByVal value As Label)

        End Set
    End Property

    Public Property [Ctrl_Txt](ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Return Nothing
        End Get

        Set(ByVal value As TextBox)

        End Set
    End Property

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
    Public Property [Ctrl_Button](ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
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

        ' This is the fallback result: if no enabled text box is found, Index_No (0) is returned.
        Dim IntRtn As SyneLinIndex = SyneLinIndex.Index_No
        Try

            Dim IntFrom As Integer
            Dim IntTo As Integer
            Dim IntStep As Integer

            IntFrom = 0
            IntTo = SyneLinIndex.MaxIndex

            ' For example, if positions 3 and 12 are enabled, Last_First scans 14, 13 and so on
            ' and returns 12, while First_Last scans from 0 and returns 3.
            Select Case IntVal_Direction
                Case NSDDirectionIndex.First_Last   '最初から順番
                    IntFrom = 0
                    IntTo = SyneLinIndex.MaxIndex
                    IntStep = 1
                Case NSDDirectionIndex.Last_First   '後ろから
                    IntFrom = SyneLinIndex.MaxIndex
                    IntTo = 0
                    IntStep = -1
            End Select

            For IntIndex As Integer = IntFrom To IntTo Step IntStep

                With Ctrl_Txt(IntIndex)
                    If .Enabled Then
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
