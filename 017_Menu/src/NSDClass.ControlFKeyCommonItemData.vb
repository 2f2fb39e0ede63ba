' Lays out, names and fires function-key buttons, and pairs display names with data for combo
' boxes. ReSetKeyPanel positions a panel's labels and picture boxes according to the current
' IntCls_ButtonState value. GetKeyInfoName turns a Keys value into a readable name such as "<Ctrl>
' + <F3>", while GetKeyString turns it into SendKeys syntax such as "^{F3}". Label_Click uses
' GetKeyString to decide whether a click is sent: either as key-down and key-up messages to
' IntPtr_hWnd, or through SendKeys when no handle is set. SetKeyEnabled walks a text box's
' enabled-key lists and stores a flag per key through Item, while NSD_CommonItemDataInfo items
' give a ComboBox a shown Name and a Data value that NSD_CommonItemData reads back or searches
' for. The panel, key and combo-box methods catch their own exceptions, so callers see a failure
' only as a False or Nothing return or as work left part-done.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports System.Runtime.InteropServices

Partial Public Class NSDClass

#Region "NSD_ControlFKeyInfo"
    Partial Public Class NSD_ControlFKeyInfo : Implements System.IDisposable
        ''' <summary>
        ''' Window that Label_Click sends WM_KEYDOWN and WM_KEYUP to; while it is IntPtr.Zero, the
        ''' click goes through SendKeys.Send instead, which reaches whichever window has the focus.
        ''' </summary>
        Private IntPtr_hWnd As IntPtr

        ''' <summary>
        ''' Per-key holder with public fields and empty defaults: the key starts as Keys.None, the
        ''' text and both labels as Nothing, and the click flag as False.
        ''' </summary>
        Public Class NSD_ControlFKeyInfo_KeyItem
            Public Int_Key As System.Windows.Forms.Keys = Windows.Forms.Keys.None
            Public Str_Text As String = Nothing
            Public Cls_Label As NSDLabel = Nothing
            Public Cls_AddLabel As Label = Nothing
            Public Bln_SetEvent_Label_Click As Boolean = False
        End Class
        ''' <summary>
        ''' Two lists of Keys values that SetKeyEnabled reads from a text box's FKeyInfo; the True
        ''' list is used when the caller asks for it, otherwise the False list, and each element
        ''' must be castable to Keys.
        ''' </summary>
        Public Class NSD_ControlFKeyInfo_EnabledInfo
            Public Cls_Enabled_True_List As ArrayList = Nothing
            Public Cls_Enabled_False_List As ArrayList = Nothing
        End Class

        ''' <summary>
        ''' Chooses the layout ReSetKeyPanel applies: packed left with 4-pixel gaps, picture boxes
        ''' spread evenly across the panel width, or packed left with the last control pinned to the
        ''' right edge.
        ''' </summary>
        Public Enum NSD_Control_Button_State As Integer
            ' 通常
            State_Normal = 0
            ' 均等配置 
            State_EqualSpacing = 1
            ' 両端配置
            State_LeftAndReightLastItem = 2
        End Enum


        ''' <summary>
        ''' パネルの再設定
        ''' </summary>
        ''' <param name="ClsRef_Panel">再設定するパネル</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ReSetKeyPanel(ByRef ClsRef_Panel As Panel) As Boolean
            ' Repositions the panel's Label and PictureBox children in Controls order according to
            ' IntCls_ButtonState, leaving controls of other types where they are. Returns True
            ' when the layout pass finishes, including for a state value no case handles, and
            ' False if any step throws, in which case controls already moved keep their new
            ' positions.
            Dim BlnRtn As Boolean = False

            Try
                Dim IntRoop As Integer
                ' Running x position for the next control; every layout starts it at the panel's
                ' left edge, 0.
                Dim IntWork_Left As Integer = 0
                Select Case IntCls_ButtonState
                    Case NSD_Control_Button_State.State_Normal
                        ' Controls are visited in collection order, which becomes their
                        ' left-to-right order on the panel.
                        For IntRoop = 0 To ClsRef_Panel.Controls.Count - 1
                            If TypeOf ClsRef_Panel.Controls(IntRoop) Is Label Then
                                ' Setting the text to Nothing and back forces the label to
                                ' refresh, and to re-measure itself when AutoSize is on, before
                                ' its Width is read below; every layout repeats this step for
                                ' labels.
                                Dim strText As String = CType(ClsRef_Panel.Controls(IntRoop), Label).Text
                                CType(ClsRef_Panel.Controls(IntRoop), Label).Text = Nothing

                                ' 再描画
                                CType(ClsRef_Panel.Controls(IntRoop), Label).Text = strText
                                ' Example: a 60-px label followed by a 40-px picture box land at 0
                                ' and 64, leaving IntWork_Left at 108.
                                With ClsRef_Panel.Controls(IntRoop)
                                    .Left = IntWork_Left
                                    IntWork_Left = .Left + .Width + 4
                                End With
                            ElseIf TypeOf ClsRef_Panel.Controls(IntRoop) Is PictureBox Then
                                ' Picture boxes are placed the same way, without the text refresh.
                                With ClsRef_Panel.Controls(IntRoop)
                                    .Left = IntWork_Left
                                    IntWork_Left = .Left + .Width + 4
                                End With
                            End If
                        Next
                    ' Spreads the controls so the first starts at 0 and the gaps share what is
                    ' left of the panel width minus 2 pixels.
                    Case NSD_Control_Button_State.State_EqualSpacing
                        Dim IntWork_AllWidth As Integer = 0
                        Dim IntWork_LeftMax As Integer = 0
                        Dim IntWork_Cnt As Integer = 0
                        ' First pass measures only PictureBox children; labels take no part in the
                        ' width total or the count, though they are still placed in the second
                        ' pass.
                        For IntRoop = 0 To ClsRef_Panel.Controls.Count - 1
                            If TypeOf ClsRef_Panel.Controls(IntRoop) Is PictureBox Then
                                If IntWork_LeftMax < ClsRef_Panel.Controls(IntRoop).Width Then
                                    IntWork_LeftMax = ClsRef_Panel.Controls(IntRoop).Width
                                End If
                                IntWork_AllWidth = IntWork_AllWidth + ClsRef_Panel.Controls(IntRoop).Width

                                ' Number of picture boxes; the leftover width is divided by one
                                ' less than this.
                                IntWork_Cnt = IntWork_Cnt + 1
                            End If
                        Next
                        ' 間隔を取得
                        Dim IntWork_Space As Integer = (ClsRef_Panel.Width - 2 - IntWork_AllWidth)
                        ' When the pictures are wider than the panel, the gap is 0 and items run
                        ' past the right edge. With fewer than two pictures the gap is also 0.
                        If IntWork_Space >= 0 AndAlso IntWork_Cnt > 1 Then
                            ' With Option Strict Off, "/" yields a Double that is rounded back to
                            ' Integer. Example: panel 502, three pictures of 100 gives
                            ' (502-2-300)/2 = 100 px per gap.
                            IntWork_Space = IntWork_Space / (IntWork_Cnt - 1)
                        Else
                            ' A zero gap makes the second pass pack the controls edge to edge with
                            ' no spacing at all.
                            IntWork_Space = 0
                        End If

                        ' Second pass places Labels and PictureBoxes from 0, each followed by the
                        ' same gap; in the 502-px example the three picture boxes land at 0, 200
                        ' and 400, the last ending at 500.
                        For IntRoop = 0 To ClsRef_Panel.Controls.Count - 1
                            If TypeOf ClsRef_Panel.Controls(IntRoop) Is Label Then
                                Dim strText As String = CType(ClsRef_Panel.Controls(IntRoop), Label).Text
                                CType(ClsRef_Panel.Controls(IntRoop), Label).Text = Nothing

                                ' 再描画
                                CType(ClsRef_Panel.Controls(IntRoop), Label).Text = strText
                                With ClsRef_Panel.Controls(IntRoop)
                                    .Left = IntWork_Left
                                    IntWork_Left = .Left + .Width + IntWork_Space
                                End With
                            ElseIf TypeOf ClsRef_Panel.Controls(IntRoop) Is PictureBox Then
                                With ClsRef_Panel.Controls(IntRoop)
                                    .Left = IntWork_Left
                                    IntWork_Left = .Left + .Width + IntWork_Space
                                End With
                            End If
                        Next
                    ' Packs every control but the last from the left with 4-pixel gaps and pins
                    ' the last control in Controls order to the right edge.
                    Case NSD_Control_Button_State.State_LeftAndReightLastItem
                        For IntRoop = 0 To ClsRef_Panel.Controls.Count - 1

                            ' Only the final index matches the first case; with a single child,
                            ' that child is the last one and goes to the right edge.
                            Select Case IntRoop
                                '################################
                                ' 終わり
                                '################################
                                Case ClsRef_Panel.Controls.Count - 1

                                    If TypeOf ClsRef_Panel.Controls(IntRoop) Is Label Then
                                        Dim strText As String = CType(ClsRef_Panel.Controls(IntRoop), Label).Text
                                        CType(ClsRef_Panel.Controls(IntRoop), Label).Text = Nothing

                                        ' 再描画
                                        CType(ClsRef_Panel.Controls(IntRoop), Label).Text = strText
                                        With ClsRef_Panel.Controls(IntRoop)
                                            ' Leaves a 1-pixel margin on the right: in a 500-px
                                            ' panel an 80-px control gets Left 419. The running
                                            ' position is not advanced, since nothing follows.
                                            .Left = ClsRef_Panel.Width - 1 - .Width
                                        End With
                                    ElseIf TypeOf ClsRef_Panel.Controls(IntRoop) Is PictureBox Then
                                        With ClsRef_Panel.Controls(IntRoop)
                                            .Left = ClsRef_Panel.Width - 1 - .Width
                                        End With
                                    End If
                                '################################
                                ' 通常
                                '################################
                                Case Else
                                    If TypeOf ClsRef_Panel.Controls(IntRoop) Is Label Then
                                        Dim strText As String = CType(ClsRef_Panel.Controls(IntRoop), Label).Text
                                        CType(ClsRef_Panel.Controls(IntRoop), Label).Text = Nothing

                                        ' 再描画
                                        CType(ClsRef_Panel.Controls(IntRoop), Label).Text = strText
                                        With ClsRef_Panel.Controls(IntRoop)
                                            .Left = IntWork_Left
                                            IntWork_Left = .Left + .Width + 4
                                        End With
                                    ElseIf TypeOf ClsRef_Panel.Controls(IntRoop) Is PictureBox Then
                                        With ClsRef_Panel.Controls(IntRoop)
                                            .Left = IntWork_Left
                                            IntWork_Left = .Left + .Width + 4
                                        End With
                                    End If
                            End Select

                        Next
                End Select

                ' Reached only when no exception occurred; an unrecognised state moves nothing and
                ' still returns True.
                BlnRtn = True
            Catch ex As Exception

            End Try

            Return BlnRtn
        End Function

        '-----------------------------------------
        'MyClassBase GetKeyInfoName 
        '-----------------------------------------
        Public Function GetKeyInfoName(ByVal IntVal_Keys As System.Windows.Forms.Keys) As String
            ' Builds a readable key name: the held modifiers in the fixed order Shift, Ctrl, Alt,
            ' then the main key if it is F1–F24 or Escape, each in angle brackets and joined by "
            ' + ". Example: Keys.F3 Or Keys.Control Or Keys.Shift gives "<Shift> + <Ctrl> + <F3>".
            ' A main key outside that set, such as Keys.A, adds nothing, so the result may be only
            ' modifier names, or Nothing when no modifier is held either.
            Dim StrRtn_Name As String = Nothing

            Try
                Dim IntWork_Keys As System.Windows.Forms.Keys
                Dim IntWork_ChkKeys As System.Windows.Forms.Keys

                '    ShiftのチェックでShift+Fキー判定をする
                For IntWork_I As Integer = 0 To 2
                    Dim StrWork_KeyName As String = Nothing

                    ' The order of these cases fixes the order of the modifier names in the
                    ' result.
                    Select Case IntWork_I
                        Case 0
                            IntWork_ChkKeys = Windows.Forms.Keys.Shift
                            StrWork_KeyName = "Shift"
                        Case 1
                            IntWork_ChkKeys = Windows.Forms.Keys.Control
                            StrWork_KeyName = "Ctrl"
                        Case 2
                            IntWork_ChkKeys = Windows.Forms.Keys.Alt
                            StrWork_KeyName = "Alt"
                    End Select

                    ' The modifier bit is tested in the full value; "&" treats the Nothing start
                    ' as empty, so the first name needs no separator.
                    If (IntVal_Keys And IntWork_ChkKeys) <> 0 Then
                        If Not String.IsNullOrEmpty(StrRtn_Name) Then
                            StrRtn_Name = StrRtn_Name & " + "
                        End If
                        StrRtn_Name = StrRtn_Name & "<" & StrWork_KeyName & ">"
                    End If
                Next

                ' FKeyだけをチェックの対象とする
                IntWork_Keys = IntVal_Keys
                ' ControlKey,ShiftKey,AltKeyの排除
                IntWork_Keys = IntWork_Keys And (Not (Windows.Forms.Keys.Control Or Windows.Forms.Keys.Shift Or Windows.Forms.Keys.Alt))

                ' Modifier bits were masked off above, so the remaining value must equal one
                ' listed key exactly; any other key code matches nothing.
                Dim IntChk_Key2 As System.Windows.Forms.Keys
                For IntWork_I As Integer = 0 To 24
                    Dim StrWork_KeyName As String = Nothing
                    Select Case IntWork_I
                        Case 0
                            IntChk_Key2 = Windows.Forms.Keys.F1
                            StrWork_KeyName = "F1"
                        Case 1
                            IntChk_Key2 = Windows.Forms.Keys.F2
                            StrWork_KeyName = "F2"
                        Case 2
                            IntChk_Key2 = Windows.Forms.Keys.F3
                            StrWork_KeyName = "F3"
                        Case 3
                            IntChk_Key2 = Windows.Forms.Keys.F4
                            StrWork_KeyName = "F4"
                        Case 4
                            IntChk_Key2 = Windows.Forms.Keys.F5
                            StrWork_KeyName = "F5"
                        Case 5
                            IntChk_Key2 = Windows.Forms.Keys.F6
                            StrWork_KeyName = "F6"
                        Case 6
                            IntChk_Key2 = Windows.Forms.Keys.F7
                            StrWork_KeyName = "F7"
                        Case 7
                            IntChk_Key2 = Windows.Forms.Keys.F8
                            StrWork_KeyName = "F8"
                        Case 8
                            IntChk_Key2 = Windows.Forms.Keys.F9
                            StrWork_KeyName = "F9"
                        Case 9
                            IntChk_Key2 = Windows.Forms.Keys.F10
                            StrWork_KeyName = "F10"
                        Case 10
                            IntChk_Key2 = Windows.Forms.Keys.F11
                            StrWork_KeyName = "F11"
                        Case 11
                            IntChk_Key2 = Windows.Forms.Keys.F12
                            StrWork_KeyName = "F12"
                        Case 12
                            IntChk_Key2 = Windows.Forms.Keys.F13
                            StrWork_KeyName = "F13"
                        Case 13
                            IntChk_Key2 = Windows.Forms.Keys.F14
                            StrWork_KeyName = "F14"
                        Case 14
                            IntChk_Key2 = Windows.Forms.Keys.F15
                            StrWork_KeyName = "F15"
                        Case 15
                            IntChk_Key2 = Windows.Forms.Keys.F16
                            StrWork_KeyName = "F16"
                        Case 16
                            IntChk_Key2 = Windows.Forms.Keys.F17
                            StrWork_KeyName = "F17"
                        Case 17
                            IntChk_Key2 = Windows.Forms.Keys.F18
                            StrWork_KeyName = "F18"
                        Case 18
                            IntChk_Key2 = Windows.Forms.Keys.F19
                            StrWork_KeyName = "F19"
                        Case 19
                            IntChk_Key2 = Windows.Forms.Keys.F20
                            StrWork_KeyName = "F20"
                        Case 20
                            IntChk_Key2 = Windows.Forms.Keys.F21
                            StrWork_KeyName = "F21"
                        Case 21
                            IntChk_Key2 = Windows.Forms.Keys.F22
                            StrWork_KeyName = "F22"
                        Case 22
                            IntChk_Key2 = Windows.Forms.Keys.F23
                            StrWork_KeyName = "F23"
                        Case 23
                            IntChk_Key2 = Windows.Forms.Keys.F24
                            StrWork_KeyName = "F24"
                        Case 24
                            ' Escape is the only non-function key named here, checked after F24.
                            IntChk_Key2 = Windows.Forms.Keys.Escape
                            StrWork_KeyName = "ESC"
                    End Select

                    ' Exit For stops at the first match, so at most one main-key name is added.
                    If IntWork_Keys = IntChk_Key2 Then
                        If Not String.IsNullOrEmpty(StrRtn_Name) Then
                            StrRtn_Name = StrRtn_Name & " + "
                        End If
                        StrRtn_Name = StrRtn_Name & "<" & StrWork_KeyName & ">"
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Nothing when no modifier was set and no listed key matched, or when an exception was
            ' caught.
            Return StrRtn_Name
        End Function

        '-----------------------------------------
        'MyClassBase GetKeyString 
        '-----------------------------------------
        Public Function GetKeyString(ByVal IntVal_Keys As System.Windows.Forms.Keys) As String
            ' Turns a Keys value into SendKeys.Send syntax: the main key's name from the list
            ' below inside braces, prefixed by "+" for Shift, "^" for Ctrl and "%" for Alt. Keys
            ' outside the list, such as letters, digits and F17–F24, give Nothing, and so does a
            ' value holding only modifiers, because modifiers are added only after a main key
            ' matched.
            Dim StrRtn_Name As String = Nothing

            Try
                Dim IntWork_Keys As System.Windows.Forms.Keys

                ' FKeyだけをチェックの対象とする
                IntWork_Keys = IntVal_Keys

                ' 次のキークリックイベント発生のために
                ' KeyString取得(SendKey.Sendメソッド)
                ' ControlKey,ShiftKey,AltKeyの排除
                Select Case (IntWork_Keys And (Not (Windows.Forms.Keys.Control Or Windows.Forms.Keys.Shift Or Windows.Forms.Keys.Alt)))
                    ' The case is chosen from the value with the modifier bits cleared, so Ctrl+F5
                    ' and plain F5 both select the F5 case.
                    Case Keys.Back ' 0x0008 BACKSPACE キー
                        StrRtn_Name = "BACKSPACE"
                    Case Keys.CapsLock ' 0x0014 CAPS LOCK キー 
                        StrRtn_Name = "CAPSLOCK"
                    Case Keys.Delete ' 0x002E DELETE キー
                        StrRtn_Name = "DELETE"
                    Case Keys.Down ' 0x0028 DOWN ARROW キー
                        StrRtn_Name = "DOWN"
                    Case Keys.End ' 0x0023 END キー
                        StrRtn_Name = "END"
                    Case Keys.Enter ' 0x000D ENTER キー
                        StrRtn_Name = "ENTER"
                    Case Keys.Escape ' 0x001B ESC キー
                        StrRtn_Name = "ESC"
                    Case Keys.Help ' 0x002F HELP キー "~" はマクロでは扱えない
                        StrRtn_Name = "HELP"
                    Case Keys.Home ' 0x0024 HOME キー
                        StrRtn_Name = "HOME"
                    Case Keys.Insert ' 0x002D INSERT または INS キー
                        StrRtn_Name = "INSERT"
                    Case Keys.Left ' 0x0025 LEFT ARROW キー
                        StrRtn_Name = "LEFT"
                    Case Keys.NumLock ' 0x0090 NUM LOCK キー
                        StrRtn_Name = "NUMLOCK"
                    Case Keys.PageDown ' 0x0022 PAGE DOWN キー
                        StrRtn_Name = "PGDN"
                    Case Keys.PageUp ' 0x0021 PAGE UP キー
                        StrRtn_Name = "PGUP"
                    Case Keys.PrintScreen ' 0x002C PRINT SCREEN キー
                        StrRtn_Name = "PRTSC"
                    Case Keys.Right ' 0x0027 RIGHT ARROW キー
                        StrRtn_Name = "RIGHT"
                    Case Keys.Scroll ' 0x0091 SCROLL LOCK キー 
                        StrRtn_Name = "SCROLLLOCK"
                    Case Keys.Tab ' 0x0009 TAB キー
                        StrRtn_Name = "TAB"
                    Case Keys.Up '0x0026 UP ARROW キー
                        StrRtn_Name = "UP"
                    Case Keys.F1 ' 0x0070 F1 キー
                        StrRtn_Name = "F1"
                    Case Keys.F2 ' 0x0071 F2 キー
                        StrRtn_Name = "F2"
                    Case Keys.F3 ' 0x0072 F3 キー
                        StrRtn_Name = "F3"
                    Case Keys.F4 ' 0x0073 F4 キー
                        StrRtn_Name = "F4"
                    Case Keys.F5 ' 0x0074 F5 キー
                        StrRtn_Name = "F5"
                    Case Keys.F6 ' 0x0075 F6 キー
                        StrRtn_Name = "F6"
                    Case Keys.F7 ' 0x0076 F7 キー
                        StrRtn_Name = "F7"
                    Case Keys.F8 ' 0x0077 F8 キー
                        StrRtn_Name = "F8"
                    Case Keys.F9 ' 0x0078 F9 キー
                        StrRtn_Name = "F9"
                    Case Keys.F10 ' 0x0079 F10 キー
                        StrRtn_Name = "F10"
                    Case Keys.F11 ' 0x007A F11 キー
                        StrRtn_Name = "F11"
                    Case Keys.F12 ' 0x007B F12 キー
                        StrRtn_Name = "F12"
                    Case Keys.F13 ' 0x007C F13 キー
                        StrRtn_Name = "F13"
                    Case Keys.F14 ' 0x007D F14 キー
                        StrRtn_Name = "F14"
                    Case Keys.F15 ' 0x007E F15 キー
                        StrRtn_Name = "F15"
                    Case Keys.F16 ' 0x007F F16 キー
                        StrRtn_Name = "F16"
                    Case Keys.Add ' 0x006B + キー（テンキー）
                        StrRtn_Name = "ADD"
                    Case Keys.Subtract ' 0x006D - キー（テンキー）
                        StrRtn_Name = "SUBTRACT"
                    Case Keys.Multiply ' 0x006A * キー（テンキー）
                        StrRtn_Name = "MULTIPLY"
                    Case Keys.Divide ' 0x006F / キー（テンキー）
                        StrRtn_Name = "DIVIDE"
                    Case Else
                        StrRtn_Name = Nothing
                End Select

                ' Each modifier is prepended, so the final order is Alt, Ctrl, Shift: Keys.F5 Or
                ' Keys.Shift Or Keys.Control becomes "{F5}", then "+{F5}", then "^+{F5}".
                If Not String.IsNullOrEmpty(StrRtn_Name) Then
                    StrRtn_Name = "{" & StrRtn_Name & "}"
                    Dim IntWork_ChkKey As System.Windows.Forms.Keys
                    For IntWork_I As Integer = 0 To 2
                        Dim StrWork_KeyName As String = Nothing
                        Select Case IntWork_I
                            Case 0
                                IntWork_ChkKey = Windows.Forms.Keys.Shift
                                StrWork_KeyName = "+"
                            Case 1
                                IntWork_ChkKey = Windows.Forms.Keys.Control
                                StrWork_KeyName = "^"
                            Case 2
                                IntWork_ChkKey = Windows.Forms.Keys.Alt
                                StrWork_KeyName = "%"
                        End Select

                        If (IntVal_Keys And IntWork_ChkKey) <> 0 Then
                            StrRtn_Name = StrWork_KeyName & StrRtn_Name
                        End If
                    Next
                End If

            Catch ex As Exception
            End Try

            ' Nothing for an unlisted key or a caught exception; Label_Click treats Nothing or
            ' empty as "send nothing".
            Return StrRtn_Name
        End Function

        '-------------------------------------------------------------------------------
        ' ローカルイベント Label_Click/DoubleClick
        '-------------------------------------------------------------------------------
        Private Sub Label_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Click handler for an NSDLabel: the label's ClickKey is first run through
            ' GetKeyString, so only keys that method can name are sent at all, even when a window
            ' handle is set. A sender that is not an NSDLabel makes the cast throw, and the click
            ' is ignored.
            Try
                Dim StrWork_KeyString As String = GetKeyString(CType(sender, NSDLabel).ClickKey)
                If Not String.IsNullOrEmpty(StrWork_KeyString) Then
                    If IntPtr_hWnd <> IntPtr.Zero Then
                        ' The whole Keys value, modifier bits included, becomes the message's
                        ' wParam; the key-up follows the key-down straight away, so the target
                        ' window sees one press and release.
                        Dim IntKey As Integer = CType(sender, NSDLabel).ClickKey
                        ' KeyDownのメッセージを送る (WM_KEYDOWN)
                        SendMessage(IntPtr_hWnd, &H100, IntKey, System.IntPtr.Zero)
                        ' KeyUpのメッセージを送る (WM_KEYUP)
                        SendMessage(IntPtr_hWnd, &H101, IntKey, System.IntPtr.Zero)
                    Else
                        ' With no window handle, the SendKeys string from GetKeyString is sent to
                        ' the window that has the focus.
                        SendKeys.Send(StrWork_KeyString)
                    End If
                End If

            Catch ex As Exception
            End Try
        End Sub

        '------------------------------------------
        '名称：SetKeyEnabled
        '機能：
        '   コントロールごとにイベントを発生させるKey設定
        '引数：
        '   ClsTextBox      ：コントロール
        '   BlnVal_EnabledList：キー設定できるかどうか
        '   BlnVal_Enabled  ：キーイベントを発生するかどうか
        '戻値： 
        '   なし
        Public Sub SetKeyEnabled(ByRef ClsTextBox As NSDTextBox, ByVal BlnVal_EnabledList As Boolean, ByVal BlnVal_Enabled As Boolean)
            ' Stores an enabled flag per key through this object's Item property for every key in
            ' one of the text box's lists: the True list when BlnVal_EnabledList is True,
            ' otherwise the False list. Each key starts from BlnVal_Enabled; the help-list key is
            ' forced off when the text box's SetButton exists and is disabled, and the
            ' write-screen key when the linked other-form button exists and is disabled. Returns
            ' without change when FKeyInfo or the chosen list is Nothing.
            Dim BlnRtn As Boolean = True
            ' An exception part-way through is swallowed, and the flags already written stay as
            ' they are.
            Try
                Dim BlnWork_Enabled As Boolean = BlnVal_Enabled
                With ClsTextBox

                    ' No key information means there are no flags to set.
                    If .FKeyInfo Is Nothing Then
                        Exit Sub
                    End If

                    If BlnVal_EnabledList = True Then
                        ' A missing True list ends the call; the False list is not used in its
                        ' place.
                        If CType(.FKeyInfo, NSD_ControlFKeyInfo_EnabledInfo).Cls_Enabled_True_List Is Nothing Then
                            Exit Sub
                        End If

                        Dim IntKeysWork As System.Windows.Forms.Keys
                        Dim ArrList As ArrayList
                        ArrList = CType(.FKeyInfo, NSD_ControlFKeyInfo_EnabledInfo).Cls_Enabled_True_List
                        Dim IntWork_I As Integer
                        ' BlnWork_Enabled is reset for each key, so a cleared value applies only
                        ' to the key whose check cleared it.
                        For IntWork_I = 0 To ArrList.Count - 1
                            IntKeysWork = CType(ArrList.Item(IntWork_I), System.Windows.Forms.Keys)
                            BlnWork_Enabled = BlnVal_Enabled
                            ' Select Case takes the first matching case, so if two of these system
                            ' key constants share a value, only the earlier case's check runs.
                            ' Cases without a body leave the flag at the requested value.
                            Select Case IntKeysWork
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                                    ' DELETE
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                                    ' ﾋﾙﾄ
                                    If Not .SetButton Is Nothing AndAlso .SetButton.Enabled = False Then
                                        ' Net effect is BlnWork_Enabled = False: a disabled button
                                        ' keeps its key disabled even when the caller asked to
                                        ' enable it.
                                        If BlnWork_Enabled = True Then BlnWork_Enabled = False
                                    End If
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                                    ' ﾌﾟﾘﾝﾄ
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder
                                    ' Look（Zoom）フォルダーデータ検索窓
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                                    ' 前のカーソル位置データ検索
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                                    ' 次のカーソル位置データ検索
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData)
                                ' The write-screen key is forced off only when SetOtherFormObject,
                                ' cast to NSD_PG_OtherFormRunInfo, has a Cls_Button and that
                                ' button is disabled; an object of another type makes the cast
                                ' throw, and the remaining keys are left unprocessed.
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg
                                    ' 入力画面を表示する 管理保守
                                    If Not .SetOtherFormObject Is Nothing AndAlso _
                                         CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing = False AndAlso _
                                             CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button.Enabled = False Then
                                        If BlnWork_Enabled = True Then BlnWork_Enabled = False
                                    End If
                            End Select

                            ' Writes the flag for this key; keys that are not in the list are not
                            ' touched by this call.
                            Me.Item(IntKeysWork) = BlnWork_Enabled
                        Next

                        ' Returning here keeps the False list from also being processed in the
                        ' same call.
                        Exit Sub
                    End If

                    ' Reached only when BlnVal_EnabledList is False; a Nothing False list leaves
                    ' every flag as it was.
                    If CType(.FKeyInfo, NSD_ControlFKeyInfo_EnabledInfo).Cls_Enabled_False_List Is Nothing = False Then
                        Dim IntKeysWork As System.Windows.Forms.Keys
                        Dim ArrList As ArrayList
                        ArrList = CType(.FKeyInfo, NSD_ControlFKeyInfo_EnabledInfo).Cls_Enabled_False_List
                        Dim IntWork_I As Integer
                        For IntWork_I = 0 To ArrList.Count - 1
                            IntKeysWork = CType(ArrList.Item(IntWork_I), System.Windows.Forms.Keys)
                            BlnWork_Enabled = BlnVal_Enabled
                            Select Case IntKeysWork
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                                    ' DELETE
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                                    ' ﾋﾙﾄ
                                    If Not .SetButton Is Nothing AndAlso .SetButton.Enabled = False Then
                                        If BlnWork_Enabled = True Then BlnWork_Enabled = False
                                    End If
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                                    ' ﾌﾟﾘﾝﾄ
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder
                                    ' Look（Zoom）フォルダーデータ検索窓
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                                    ' 前のカーソル位置データ検索
                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                                    ' 次のカーソル位置データ検索
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData)
                                Case (Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData)

                                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg
                                    ' 入力画面を表示する 管理保守
                                    If Not .SetOtherFormObject Is Nothing AndAlso _
                                        CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing = False AndAlso _
                                            CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button.Enabled = False Then
                                        If BlnWork_Enabled = True Then BlnWork_Enabled = False
                                    End If
                            End Select

                            ' Mirrors the True-list loop, including the per-key reset of the value.
                            Me.Item(IntKeysWork) = BlnWork_Enabled
                        Next
                    End If
                End With

            Catch ex As Exception
            End Try

        End Sub

    End Class
#End Region

#Region "NSD_CommonItemData"
    ''' <summary>
    ''' Helpers for ComboBoxes whose items are NSD_CommonItemDataInfo objects: read the Data of the
    ''' selected item, or select the item whose Data equals a value. The class holds no state, so
    ''' its constructor and Dispose do nothing.
    ''' </summary>
    Public Class NSD_CommonItemData : Implements System.IDisposable
        Public Sub New()
            Try
            Catch ex As Exception
            Finally
            End Try
        End Sub

        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
            Catch ex As Exception
            End Try
        End Sub

        '---------------------------------------------------------------------------
        '名称：GetDataValue
        '機能：
        '引数：
        '戻値：
        '備考:
        Public Function GetDataValue(ByVal Val_Cmb As ComboBox) As Object
            ' Returns the Data of the selected item, or Nothing when nothing is selected
            ' (SelectedIndex -1), when the selected item is not an NSD_CommonItemDataInfo, or when
            ' Val_Cmb is Nothing, since the resulting exception is caught.
            Dim RTN As Object = Nothing
            Dim ClsItemData As NSDClass.NSD_CommonItemDataInfo

            Try

                If Not Val_Cmb.SelectedIndex = -1 Then
                    ClsItemData = CType(Val_Cmb.SelectedItem, NSDClass.NSD_CommonItemDataInfo)
                    RTN = ClsItemData.Data
                    ClsItemData = Nothing
                End If
            Catch ex As Exception
            Finally
            End Try

            Return RTN
        End Function

        '---------------------------------------------------------------------------
        '名称：SelectDataValue
        '機能：
        '引数：
        '戻値：
        '備考:
        Public Sub SelectDataValue(ByRef Ref_Cmb As ComboBox, ByVal Val_Data As Object)
            ' Selects the item whose Data equals Val_Data. Every item is checked, so when several
            ' match, the last one stays selected; with no match, or with an empty list, the
            ' current selection is left as it is. An item that is not an NSD_CommonItemDataInfo
            ' makes the cast throw, and the outer Catch ends the search there.
            Dim IntWork_I As Integer
            Dim ClsItemData As NSDClass.NSD_CommonItemDataInfo

            Try
                If Ref_Cmb.Items.Count > 0 Then
                    For IntWork_I = 0 To Ref_Cmb.Items.Count - 1
                        ClsItemData = CType(Ref_Cmb.Items(IntWork_I), NSDClass.NSD_CommonItemDataInfo)
                        ' With Option Strict Off the comparison is late-bound, so values of
                        ' different types may be converted first. A pair that cannot be compared
                        ' is treated as no match and the search goes on.
                        Dim BlnWork_Match As Boolean = False
                        Try
                            BlnWork_Match = (ClsItemData.Data = Val_Data)
                        Catch ex As InvalidCastException
                        End Try
                        If BlnWork_Match Then
                            Ref_Cmb.SelectedIndex = IntWork_I
                        End If
                    Next
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
#End Region

#Region "CommonItemData"
    ''' <summary>
    ''' Name and value pair for a ComboBox item: the list shows Name through ToString, while Data
    ''' carries the value that GetDataValue returns and SelectDataValue compares.
    ''' </summary>
    Public Class NSD_CommonItemDataInfo : Implements System.IDisposable

        Private StrCls_Name As String = Nothing
        Private ObjCls_Data As Object = Nothing

        ''' <summary>
        ''' Leaves Name and Data as Nothing until they are set through the properties.
        ''' </summary>
        Public Sub New()
            Try
            Catch ex As Exception
            Finally
            End Try
        End Sub
        ''' <summary>
        ''' Stores both values as given, without any checks.
        ''' </summary>
        Public Sub New(ByVal StrVal_Name As String, ByVal ObjVal_Data As Object)
            Try
                StrCls_Name = StrVal_Name
                ObjCls_Data = ObjVal_Data
            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Clears both fields; afterwards the properties simply return Nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                StrCls_Name = Nothing
                ObjCls_Data = Nothing
            Catch ex As Exception
            End Try
        End Sub

        Public Property Name() As String
            Get
                Return StrCls_Name
            End Get
            Set(ByVal Value As String)
                StrCls_Name = Value
            End Set
        End Property
        ''' <summary>
        ''' Any object can be stored here; SelectDataValue compares it late-bound with "=".
        ''' </summary>
        Public Property Data() As Object
            Get
                Return ObjCls_Data
            End Get
            Set(ByVal Value As Object)
                ObjCls_Data = Value
            End Set
        End Property

        ''' <summary>
        ''' The ComboBox takes each item's display text from here, so items show their Name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return StrCls_Name
        End Function
    End Class
#End Region

#Region "NSDMacro"
    Partial Public Class NSDMacro : Implements System.IDisposable
        ' Key文字列

        ' 前回実行結果
        ' 計算結果
        ' 計算結果タイプ
        Private IntCls_ValueStyle As NSDValueStyle = NSDValueStyle.Style_UnKnown

        ''' <summary>
        ''' Creates the string holder only when Cls_String is still Nothing, so an instance that is
        ''' already set is not replaced.
        ''' </summary>
        Public Sub New()
            Try
                If Me.Cls_String Is Nothing Then
                    Cls_String = New NSD_StringInfo
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub

    End Class
#End Region
End Class
