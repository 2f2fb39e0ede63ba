' Builds and tears down the rows of item-detail input controls for three row layouts, each stacked
' inside its own panel, plus helpers that free button images and search text boxes. Each
' SetControl_ method, when passed True, sizes an array from IntCls_MaxMeisaiGyouCount at the given
' index and creates one numbered row per slot. Each new row's combo button gets a clone of the
' shared drop-down image and its point button gets the first image of the shared image list. Rows
' are placed top to bottom with alternating background colours. When passed False, it frees each
' row's button background images through Dispose_ButtonBackgroundImage, disposes the row and sets
' the array to Nothing, which is what allows a later True call to rebuild. Every method catches
' and discards all exceptions, so a failure partway leaves whatever was already built or freed.
Option Explicit On
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 明細行の作成
    ''' </summary>
    ''' <param name="BlnVal_Set">True:作成,False:破棄</param>
    ''' <param name="IntVal_Index">リストインデックス</param>
    ''' <remarks>TypeE</remarks>
    Private Sub SetControl_TypeE(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        Dim IntLoopCounter_01 As Integer
        ' Running vertical offset inside the panel, so each row is placed directly under the one
        ' before it.
        Dim IntCtrlTop As Integer
        ' Index into Cls_CtrlBackColor. It flips between 0 and 1 so that neighbouring rows get
        ' different background colours.
        Dim IntColorCounter As Integer

        ' Any exception, such as IntVal_Index outside IntCls_MaxMeisaiGyouCount, ends the method
        ' with no report, and rows created before the failure stay in the array and the panel.
        Try

            Select Case BlnVal_Set

                Case False

                    ' Teardown only runs when rows exist, so calling with False twice is harmless.
                    If Me.Cls_InputMeisai_TypeE Is Nothing = False Then

                        For IntLoopCounter_01 = 0 To Me.Cls_InputMeisai_TypeE.Length - 1

                            ' A slot can be Nothing when an earlier creation pass stopped on an
                            ' exception, so each slot is checked on its own.
                            If Me.Cls_InputMeisai_TypeE(IntLoopCounter_01) Is Nothing = False Then
                                ' The combo button's background image is a clone this row owns, so
                                ' it is freed here before the row itself is disposed. The point
                                ' button was given an ImageList, not a BackgroundImage, so for it
                                ' this call only acts if a background image was set somewhere
                                ' else.
                                Call Dispose_ButtonBackgroundImage(Me.Cls_InputMeisai_TypeE(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Ctrl_SyouhinCode))
                                Call Dispose_ButtonBackgroundImage(Me.Cls_InputMeisai_TypeE(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Ctrl_SyouhinCode))
                                Me.Controls.Remove(Me.Cls_InputMeisai_TypeE(IntLoopCounter_01))
                                'MEMO:Cls_InputMeisai_TypeEの破棄
                                Me.Cls_InputMeisai_TypeE(IntLoopCounter_01).Dispose()
                                ' Clearing the slot keeps the array from holding a disposed
                                ' control.
                                Me.Cls_InputMeisai_TypeE(IntLoopCounter_01) = Nothing
                            End If


                        Next

                        ' Creation below is guarded by this array being Nothing, so resetting it
                        ' here is what allows the next True call to build fresh rows.
                        Me.Cls_InputMeisai_TypeE = Nothing


                    End If

                Case True

                    ' Rows are only built when none exist, so a second True call without a False
                    ' in between keeps the old rows and ignores IntVal_Index.
                    If Me.Cls_InputMeisai_TypeE Is Nothing = True Then

                        IntCtrlTop = 0

                        ' The upper bound is count minus one, which gives exactly count slots. For
                        ' example, a count of 10 gives slots 0 to 9, and a count of 0 gives an
                        ' empty array and no rows.
                        ReDim Me.Cls_InputMeisai_TypeE(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)

                        IntColorCounter = 0

                        For IntLoopCounter_01 = 0 To Me.Cls_InputMeisai_TypeE.Length - 1


                            Me.Cls_InputMeisai_TypeE(IntLoopCounter_01) = New RalmeLia.NSDD_Meisai_TypeE


                            With Me.Cls_InputMeisai_TypeE(IntLoopCounter_01)

                                .FocusChangeBorderLine = True
                                .FocusChaneGyoNoColor = True
                                .GyoNoForColor = System.Drawing.Color.Black
                                ' Row numbers shown to the user start at 1, so slot 0 displays 1.
                                .GyoNo = IntLoopCounter_01 + 1
                                ' The border colour comes from the client's system colour
                                ' settings, not from a fixed value.
                                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                                ' A clone is used so that each row owns its own image, and the
                                ' teardown branch can dispose it without touching the shared
                                ' Cls_DropDownComboButtonImage.
                                If Me.Cls_DropDownComboButtonImage Is Nothing = False Then
                                    'コンボボタンイメージ
                                    .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Ctrl_SyouhinCode).BackgroundImage = Me.Cls_DropDownComboButtonImage.Clone()
                                End If

                                ' The point button is only given an image when the shared list
                                ' holds at least one image, because ImageIndex 0 must exist.
                                If ClsPub_PgImage Is Nothing = False AndAlso ClsPub_PgImage.IMGList Is Nothing = False AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then

                                    'ポップアップボタン(こっちにはデフォルトイメージを入れる)
                                    With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Ctrl_SyouhinCode)

                                        ' The shared list is assigned, not copied, and teardown
                                        ' disposes only background images, so the list survives
                                        ' row teardown.
                                        .ImageList = ClsPub_PgImage.IMGList
                                        .ImageIndex = 0

                                    End With

                                End If
                            End With


                            ' The row is added to the form and then reparented to the panel below.
                            ' Setting Parent moves it into the panel's controls.
                            Me.Controls.Add(Me.Cls_InputMeisai_TypeE(IntLoopCounter_01))


                            With Me.Cls_InputMeisai_TypeE(IntLoopCounter_01)

                                .Parent = P_Meisai_TypeE
                                .Left = 0
                                ' Top is the sum of all earlier row heights, each including its
                                ' extra pixel.
                                .Top = IntCtrlTop

                                ' The row is widened to the panel width minus the vertical
                                ' scrollbar width and one pixel, but it is never narrowed. For
                                ' example, with a panel 800 wide and a 17-pixel scrollbar the
                                ' target is 782: a row 700 wide becomes 782, and a row 900 wide
                                ' stays 900.
                                If .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1) > .Width Then
                                    .Width = .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
                                End If

                                .BackColor = Me.Cls_CtrlBackColor(IntColorCounter)

                                ' The counter goes 0, 1, 0, 1, so rows 1, 3, 5 use colour 0 and
                                ' rows 2, 4 use colour 1.
                                Select Case IntColorCounter

                                    Case 0

                                        IntColorCounter = 1

                                    Case 1

                                        IntColorCounter = 0

                                End Select

                                ' Each row grows by one pixel before the offset is advanced. Rows
                                ' 30 high are therefore placed at 0, 31, 62, one pixel apart.
                                .Height = .Height + 1

                                IntCtrlTop = IntCtrlTop + .Height


                            End With

                        Next


                    End If

                ' A Boolean has only two values, so this branch is never reached.
                Case Else


            End Select

        Catch ex As Exception


        End Try


    End Sub


    ''' <summary>
    ''' 明細行の作成
    ''' </summary>
    ''' <param name="BlnVal_Set">True:作成,False:破棄</param>
    ''' <param name="IntVal_Index">リストインデックス</param>
    ''' <remarks>Sports</remarks>
    Private Sub SetControl_Sports(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' Counter, running offset and colour index play the same roles here as in
        ' SetControl_TypeE.
        Dim IntLoopCounter_01 As Integer
        Dim IntCtrlTop As Integer
        Dim IntColorCounter As Integer

        Try

            ' Same create and teardown flow as SetControl_TypeE, using NSDD_Meisai_Sport rows, the
            ' Cls_InputMeisai_Sports array and the P_Meisai_Sport panel.
            Select Case BlnVal_Set

                Case False

                    If Me.Cls_InputMeisai_Sports Is Nothing = False Then

                        For IntLoopCounter_01 = 0 To Me.Cls_InputMeisai_Sports.Length - 1

                            ' Slots left Nothing by an interrupted build are skipped, not
                            ' dereferenced.
                            If Me.Cls_InputMeisai_Sports(IntLoopCounter_01) Is Nothing = False Then
                                Call Dispose_ButtonBackgroundImage(Me.Cls_InputMeisai_Sports(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_Sport.SyneLinIndex.Ctrl_SyouhinCode))
                                Call Dispose_ButtonBackgroundImage(Me.Cls_InputMeisai_Sports(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_Sport.SyneLinIndex.Ctrl_SyouhinCode))

                                Me.Controls.Remove(Me.Cls_InputMeisai_Sports(IntLoopCounter_01))
                                'MEMO:Cls_InputMeisai_Sportsの破棄
                                Me.Cls_InputMeisai_Sports(IntLoopCounter_01).Dispose()
                                Me.Cls_InputMeisai_Sports(IntLoopCounter_01) = Nothing
                            End If

                        Next

                        ' Resetting the array lets the guarded True branch below run again.
                        Me.Cls_InputMeisai_Sports = Nothing

                    End If

                Case True

                    ' An existing array blocks rebuilding, whatever IntVal_Index is.
                    If Me.Cls_InputMeisai_Sports Is Nothing = True Then
                        IntCtrlTop = 0

                        ' The row count is read from IntCls_MaxMeisaiGyouCount at IntVal_Index. A
                        ' count of 3 gives slots 0 to 2.
                        ReDim Me.Cls_InputMeisai_Sports(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)

                        IntColorCounter = 0

                        For IntLoopCounter_01 = 0 To Me.Cls_InputMeisai_Sports.Length - 1

                            Me.Cls_InputMeisai_Sports(IntLoopCounter_01) = New RalmeLia.NSDD_Meisai_Sport


                            With Me.Cls_InputMeisai_Sports(IntLoopCounter_01)

                                .FocusChangeBorderLine = True
                                .FocusChaneGyoNoColor = True
                                .GyoNoForColor = System.Drawing.Color.Black
                                .GyoNo = IntLoopCounter_01 + 1
                                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                                ' Each row gets its own clone, which the teardown branch frees.
                                If Me.Cls_DropDownComboButtonImage Is Nothing = False Then
                                    'コンボボタンイメージ
                                    .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_Sport.SyneLinIndex.Ctrl_SyouhinCode).BackgroundImage = Me.Cls_DropDownComboButtonImage.Clone()
                                End If

                                If ClsPub_PgImage Is Nothing = False AndAlso ClsPub_PgImage.IMGList Is Nothing = False AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then

                                    'ポップアップボタン(こっちにはデフォルトイメージを入れる)
                                    With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_Sport.SyneLinIndex.Ctrl_SyouhinCode)

                                        .ImageList = ClsPub_PgImage.IMGList
                                        .ImageIndex = 0

                                    End With

                                End If
                            End With

                            Me.Controls.Add(Me.Cls_InputMeisai_Sports(IntLoopCounter_01))


                            With Me.Cls_InputMeisai_Sports(IntLoopCounter_01)

                                ' The panel becomes the row's parent, so Left and Top below are
                                ' relative to P_Meisai_Sport.
                                .Parent = P_Meisai_Sport
                                .Left = 0
                                .Top = IntCtrlTop

                                If .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1) > .Width Then
                                    .Width = .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
                                End If

                                .BackColor = Me.Cls_CtrlBackColor(IntColorCounter)

                                Select Case IntColorCounter

                                    Case 0

                                        IntColorCounter = 1

                                    Case 1

                                        IntColorCounter = 0


                                End Select


                                ' The extra pixel is counted in the offset, so each row starts one
                                ' pixel below the previous row's original height.
                                .Height = .Height + 1

                                IntCtrlTop = IntCtrlTop + .Height


                            End With

                        Next

                    End If

                Case Else


            End Select

        Catch ex As Exception


        End Try


    End Sub

    ''' <summary>
    ''' 明細行の作成
    ''' </summary>
    ''' <param name="BlnVal_Set">True:作成,False:破棄</param>
    ''' <param name="IntVal_Index">リストインデックス</param>
    ''' <remarks>Turnaround</remarks>
    Private Sub SetControl_Turnaround(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' Counter, running offset and colour index play the same roles here as in
        ' SetControl_TypeE.
        Dim IntLoopCounter_01 As Integer
        Dim IntCtrlTop As Integer
        Dim IntColorCounter As Integer

        Try

            ' Same create and teardown flow as the other two layouts, using NSDD_Meisai_Turnaround
            ' rows, the Cls_InputMeisai_Turnaround array and the P_Meisai_Turnaround panel.
            Select Case BlnVal_Set

                Case False

                    If Cls_InputMeisai_Turnaround Is Nothing = False Then

                        For IntLoopCounter_01 = 0 To Cls_InputMeisai_Turnaround.Length - 1

                            If Cls_InputMeisai_Turnaround(IntLoopCounter_01) Is Nothing = False Then
                                ' The combo button's cloned image is disposed before the row, so
                                ' it is not left undisposed after the row goes.
                                Call Dispose_ButtonBackgroundImage(Cls_InputMeisai_Turnaround(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Ctrl_SyouhinCode))
                                Call Dispose_ButtonBackgroundImage(Cls_InputMeisai_Turnaround(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Ctrl_SyouhinCode))

                                Me.Controls.Remove(Cls_InputMeisai_Turnaround(IntLoopCounter_01))
                                'MEMO:Cls_InputMeisai_Turnaroundの破棄
                                Cls_InputMeisai_Turnaround(IntLoopCounter_01).Dispose()
                                Cls_InputMeisai_Turnaround(IntLoopCounter_01) = Nothing
                            End If

                        Next

                        ' Setting the array to Nothing is the signal the True branch checks before
                        ' rebuilding.
                        Cls_InputMeisai_Turnaround = Nothing

                    End If

                Case True

                    If Cls_InputMeisai_Turnaround Is Nothing = True Then
                        IntCtrlTop = 0

                        ' A count of 0 gives an empty array. An index outside
                        ' IntCls_MaxMeisaiGyouCount throws, and the Catch swallows it, leaving the
                        ' array Nothing.
                        ReDim Cls_InputMeisai_Turnaround(IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)

                        IntColorCounter = 0

                        For IntLoopCounter_01 = 0 To Cls_InputMeisai_Turnaround.Length - 1

                            Cls_InputMeisai_Turnaround(IntLoopCounter_01) = New RalmeLia.NSDD_Meisai_Turnaround


                            With Cls_InputMeisai_Turnaround(IntLoopCounter_01)

                                .FocusChangeBorderLine = True
                                .FocusChaneGyoNoColor = True
                                .GyoNoForColor = System.Drawing.Color.Black
                                .GyoNo = IntLoopCounter_01 + 1
                                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                                If Me.Cls_DropDownComboButtonImage Is Nothing = False Then
                                    'コンボボタンイメージ
                                    .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ComboButton, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Ctrl_SyouhinCode).BackgroundImage = Me.Cls_DropDownComboButtonImage.Clone()
                                End If

                                ' All three conditions are checked left to right with AndAlso, so
                                ' a missing ClsPub_PgImage or IMGList stops the check before
                                ' Images is read.
                                If ClsPub_PgImage Is Nothing = False AndAlso ClsPub_PgImage.IMGList Is Nothing = False AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then

                                    'ポップアップボタン(こっちにはデフォルトイメージを入れる)
                                    With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.PointButton, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Ctrl_SyouhinCode)

                                        .ImageList = ClsPub_PgImage.IMGList
                                        .ImageIndex = 0

                                    End With

                                End If
                            End With

                            Me.Controls.Add(Cls_InputMeisai_Turnaround(IntLoopCounter_01))


                            With Cls_InputMeisai_Turnaround(IntLoopCounter_01)

                                ' Reparenting into the panel moves the row out of the form's own
                                ' control collection.
                                .Parent = P_Meisai_Turnaround
                                .Left = 0
                                .Top = IntCtrlTop

                                If .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1) > .Width Then
                                    .Width = .Parent.Width - (System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 1)
                                End If

                                ' Cls_CtrlBackColor is only ever indexed with 0 or 1.
                                .BackColor = Me.Cls_CtrlBackColor(IntColorCounter)

                                Select Case IntColorCounter

                                    Case 0

                                        IntColorCounter = 1

                                    Case 1

                                        IntColorCounter = 0

                                End Select

                                ' Adding one pixel makes the stacked rows sit one pixel apart.
                                .Height = .Height + 1

                                IntCtrlTop = IntCtrlTop + .Height


                            End With

                        Next


                    End If

                Case Else


            End Select

        Catch ex As Exception


        End Try


    End Sub


    ''' <summary>
    ''' ボタンのバックグラウンドイメージを破棄する
    ''' </summary>
    ''' <param name="ClsRef_Button">ボタンクラス</param>
    Private Sub Dispose_ButtonBackgroundImage(ByRef ClsRef_Button As System.Windows.Forms.Button)

        ' A Nothing button throws on the property access and the Catch absorbs it, so callers need
        ' no null check of their own.
        Try

            ' After disposing, the property is cleared so the button no longer refers to a
            ' disposed image, and a repeat call on the same button does nothing.
            If ClsRef_Button.BackgroundImage Is Nothing = False Then

                'イメージの破棄
                ClsRef_Button.BackgroundImage.Dispose()
                'イメージクリア
                ClsRef_Button.BackgroundImage = Nothing

            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' SearchTextBoxを破棄する
    ''' </summary>
    Private Sub Dispose_SearchTextBox()
        ' Counter over the Cls_SearchTextBox array.
        Dim IntLoopCounter_01 As Integer
        Try

            ' Nothing to free when the array was never created or was already cleared.
            If Me.Cls_SearchTextBox Is Nothing = False Then

                For IntLoopCounter_01 = 0 To Me.Cls_SearchTextBox.Length - 1

                    ' Detaching the form's handlers before disposing means the form's methods are
                    ' no longer referenced by, or called from, the released text boxes.
                    RemoveHandler Me.Cls_SearchTextBox(IntLoopCounter_01).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Me.Cls_SearchTextBox(IntLoopCounter_01).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                    ' Event_TextGotFocus and Event_TextLostFocus are events of the search text box
                    ' class itself, not of its inner SetTextBox, so they are detached separately.
                    RemoveHandler Me.Cls_SearchTextBox(IntLoopCounter_01).Event_TextGotFocus, AddressOf TextBox_GotFocus
                    RemoveHandler Me.Cls_SearchTextBox(IntLoopCounter_01).Event_TextLostFocus, AddressOf TextBox_LostFocus

                    ' There is no per-slot null check, so a Nothing slot throws here or above. The
                    ' Catch then stops the loop, leaving later slots undisposed and the array not
                    ' cleared.
                    Me.Cls_SearchTextBox(IntLoopCounter_01).Dispose()
                    Me.Cls_SearchTextBox(IntLoopCounter_01) = Nothing

                Next

                ' Clearing the array marks the search text boxes as released, so a second call
                ' skips the loop.
                Me.Cls_SearchTextBox = Nothing

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
