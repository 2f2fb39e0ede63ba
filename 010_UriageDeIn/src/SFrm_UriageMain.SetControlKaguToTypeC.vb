' Builds and tears down the row controls of four entry grids (Kagu, Kashi, Gyousai, TypeC), each
' held in a form-level array and shown in its own panel. Each SetControl_ method takes a flag.
' False frees each row's button images, removes and disposes the rows, and sets the array to
' Nothing. True works only when the array is Nothing: it creates
' IntCls_MaxMeisaiGyouCount(IntVal_Index) rows, numbers them from 1 and stacks them top to bottom
' with alternating background colors. True leaves an existing array untouched, so changing the row
' count for another index needs a False call first, and any exception is caught and dropped.
Imports VelveNex
Imports GalteDor
Imports RalmeLia
Imports System.Math


Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "明細関連                                  "

    '------------------------------------------------------------------------------------
    '   機能：入力明細(家具)コントロールの有効化無効化
    '   引数：IntVal_Index   :取引区分Indexの指定
    '　　　：BlnVal_Set   :使用・未使用指定
    '　　　：             :True=使用設定
    '　　　：             :False=未使用設定
    '   備考：
    ' 　 　：破棄する場合のイメージボタン破棄漏れに注意
    '------------------------------------------------------------------------------------
    Private Sub SetControl_Kagu(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' SetControl_Kagu fills or empties Cls_InputMeisai_Kagu inside P_Meisai_Kagu, and
        ' BlnVal_Set is compared with this constant to choose the build branch once the False case
        ' has been ruled out.
        Const BlnCst_Set As Boolean = True

        '制御変数定義
        Dim IntLoopCounter_01 As Integer        'ループカウンタ1
        ' Holds 0 or 1 and selects the stripe color from Cls_CtrlBackColor for the current row,
        ' flipping after each row.
        Dim LngColorCounter As Integer          '備考奇数行色付け用カウンタ
        ' Running vertical offset inside the panel; each row is placed at this value and then
        ' pushes it down by its own height.
        Dim LngCtrlTop As Integer

        Try
            ' Teardown branch: each row's images are released before the row itself goes, so
            ' nothing built in the True branch is left behind.
            If BlnVal_Set = False Then

                ' Nothing has been built, or it was already torn down, so repeated False calls do
                ' no work.
                If Cls_InputMeisai_Kagu Is Nothing Then Exit Try

                For IntLoopCounter_01 = 0 To Cls_InputMeisai_Kagu.Length - 1
                    ' Entries can be Nothing when an earlier build stopped partway through (the
                    ' Catch below swallows the error after the ReDim), so those slots are skipped.
                    If Cls_InputMeisai_Kagu(IntLoopCounter_01) Is Nothing = False Then
                        ' Both buttons on the Ctrl_HinmokuMei column are handed to
                        ' Dispose_ButtonBackgroundImage before the row is disposed, as the header
                        ' warns; the drop-down button holds a per-row image clone set during the
                        ' build.
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Kagu(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Kagu.SyneLinIndex.Ctrl_HinmokuMei))
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Kagu(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Kagu.SyneLinIndex.Ctrl_HinmokuMei))

                        ' Detaches the row before disposing it so the form no longer holds a
                        ' reference to a disposed control.
                        Me.Controls.Remove(Cls_InputMeisai_Kagu(IntLoopCounter_01))
                        Cls_InputMeisai_Kagu(IntLoopCounter_01).Dispose()
                        ' Clears the slot so a second pass over the array sees Nothing and skips
                        ' it.
                        Cls_InputMeisai_Kagu(IntLoopCounter_01) = Nothing
                    End If
                Next
                ' Setting the array to Nothing is what lets the next True call rebuild; without it
                ' the build branch would treat the old rows as still present.
                Cls_InputMeisai_Kagu = Nothing

            ElseIf BlnVal_Set = BlnCst_Set Then

                ' An existing array is left as it is, even if IntVal_Index now maps to a different
                ' row count.
                If Cls_InputMeisai_Kagu Is Nothing Then

                    LngCtrlTop = 0
                    ' The array upper bound is count minus one: a count of 3 gives slots 0 to 2,
                    ' and a count of 0 gives an empty array so the loop below does not run.
                    ReDim Cls_InputMeisai_Kagu(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)
                    LngColorCounter = 0

                    For IntLoopCounter_01 = 0 To Cls_InputMeisai_Kagu.Length - 1

                        ' Each slot gets a fresh row control, so rows never share state with rows
                        ' from a previous build.
                        Cls_InputMeisai_Kagu(IntLoopCounter_01) = New NSDD_Meisai_Kagu

                        With Cls_InputMeisai_Kagu(IntLoopCounter_01)
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            ' Row numbers shown to the user start at 1, so slot 0 displays 1 and
                            ' slot 2 displays 3.
                            .GyoNo = IntLoopCounter_01 + 1     '行番号
                            '名称ボタンイメージセット
                            '------------------------------------------------------------------------------------------------------
                            .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor   '仕様での指定色設定()
                            ' Each row gets its own clone of the form's drop-down image, so
                            ' disposing one row's image in the teardown leaves the form's source
                            ' image and the other rows intact.
                            If Me.Cls_DropDownComboButtonImage Is Nothing = False Then .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Kagu.SyneLinIndex.Ctrl_HinmokuMei).BackgroundImage = CType(Me.Cls_DropDownComboButtonImage.Clone, Image)

                            '拡大ボタンイメージセット
                            If ClsPub_PgImage Is Nothing = False Then
                                If ClsPub_PgImage.IMGList Is Nothing = False Then
                                    ' ImageIndex 0 is only assigned when the list has at least one
                                    ' image; the list itself is shared by reference, not cloned
                                    ' per row.
                                    If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                        With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Kagu.SyneLinIndex.Ctrl_HinmokuMei)
                                            .ImageList = ClsPub_PgImage.IMGList
                                            .ImageIndex = 0
                                        End With
                                    End If
                                End If
                            End If
                            '------------------------------------------------------------------------------------------------------

                        End With

                        ' The row is first added to the form and then given the panel as parent;
                        ' in Windows Forms, setting Parent moves the control into the panel, so
                        ' Left and Top below are panel coordinates.
                        Me.Controls.Add(Cls_InputMeisai_Kagu(IntLoopCounter_01))

                        With Cls_InputMeisai_Kagu(IntLoopCounter_01)
                            .Parent = Me.P_Meisai_Kagu
                            .Left = 0
                            .Top = LngCtrlTop
                            '上記の表示名等でスクロールバーが表示される場合は
                            If (.Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)) > .Width Then
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If
                            '縞々の色設定
                            .BackColor = Cls_CtrlBackColor(LngColorCounter)

                            ' Flips between 0 and 1, so rows get colors 0, 1, 0, 1 and only the
                            ' first two entries of Cls_CtrlBackColor are read.
                            Select Case LngColorCounter
                                Case 0 : LngColorCounter = 1
                                Case 1 : LngColorCounter = 0
                            End Select

                            ' Adds one pixel to each row before it sets the next offset: with rows
                            ' 24 high they become 25, placed at Top 0, 25 and 50.
                            .Height += 1

                            ' Advancing by the adjusted height keeps the rows stacked without
                            ' overlap.
                            LngCtrlTop += .Height
                        End With
                    Next

                    ' Ends the build once every slot is filled; an exception before this point
                    ' leaves the remaining slots as Nothing.
                    Exit Try
                Else
                    Exit Try
                End If

            Else
                Exit Try
            End If

        Catch ex As Exception

        End Try

    End Sub
    '------------------------------------------------------------------------------------
    '   機能：入力明細(貸具)コントロールの有効化無効化
    '   引数：IntVal_Index   :取引区分Indexの指定
    '　　　：BlnVal_Set   :使用・未使用指定
    '　　　：             :True=使用設定
    '　　　：             :False=未使用設定
    '   備考：
    ' 　 　：破棄する場合のイメージボタン破棄漏れに注意
    '------------------------------------------------------------------------------------
    Private Sub SetControl_Kashi(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' SetControl_Kashi follows the same steps for Cls_InputMeisai_Kashi, using
        ' NSDD_Meisai_Kashi rows inside P_Meisai_Kashi.
        Const BlnCst_Set As Boolean = True

        '制御変数定義
        Dim IntLoopCounter_01 As Integer        'ループカウンタ1
        Dim LngColorCounter As Integer          '備考奇数行色付け用カウンタ
        Dim LngCtrlTop As Integer

        Try
            If BlnVal_Set = False Then

                ' No Kashi rows exist, so a False call has nothing to release.
                If Cls_InputMeisai_Kashi Is Nothing Then Exit Try

                For IntLoopCounter_01 = 0 To Cls_InputMeisai_Kashi.Length - 1
                    ' Skips slots left empty by a build that stopped on an exception.
                    If Cls_InputMeisai_Kashi(IntLoopCounter_01) Is Nothing = False Then
                        ' Releases the Ctrl_HinmokuMei button images before the row is disposed,
                        ' matching the images set in the build branch below.
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Kashi(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Kashi.SyneLinIndex.Ctrl_HinmokuMei))
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Kashi(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Kashi.SyneLinIndex.Ctrl_HinmokuMei))

                        Me.Controls.Remove(Cls_InputMeisai_Kashi(IntLoopCounter_01))
                        Cls_InputMeisai_Kashi(IntLoopCounter_01).Dispose()
                        Cls_InputMeisai_Kashi(IntLoopCounter_01) = Nothing
                    End If
                Next
                ' Clearing the array lets the next True call build a fresh set of rows.
                Cls_InputMeisai_Kashi = Nothing

            ElseIf BlnVal_Set = BlnCst_Set Then

                ' Builds only when no Kashi rows exist; a second True call keeps the current rows
                ' and their count.
                If Cls_InputMeisai_Kashi Is Nothing Then

                    LngCtrlTop = 0
                    ' Row count comes from IntCls_MaxMeisaiGyouCount at IntVal_Index; an index
                    ' outside that array throws, and the Catch drops it before anything is built.
                    ReDim Cls_InputMeisai_Kashi(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)
                    LngColorCounter = 0

                    For IntLoopCounter_01 = 0 To Cls_InputMeisai_Kashi.Length - 1

                        Cls_InputMeisai_Kashi(IntLoopCounter_01) = New NSDD_Meisai_Kashi

                        With Cls_InputMeisai_Kashi(IntLoopCounter_01)
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            .GyoNo = IntLoopCounter_01 + 1     '行番号
                            '名称ボタンイメージセット
                            '------------------------------------------------------------------------------------------------------
                            .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor   '仕様での指定色設定()
                            ' A separate image clone per row keeps each row's teardown independent
                            ' of the form's image and of the other rows.
                            If Me.Cls_DropDownComboButtonImage Is Nothing = False Then .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Kashi.SyneLinIndex.Ctrl_HinmokuMei).BackgroundImage = CType(Me.Cls_DropDownComboButtonImage.Clone, Image)

                            '拡大ボタンイメージセット
                            If ClsPub_PgImage Is Nothing = False Then
                                If ClsPub_PgImage.IMGList Is Nothing = False Then
                                    If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                        With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Kashi.SyneLinIndex.Ctrl_HinmokuMei)
                                            .ImageList = ClsPub_PgImage.IMGList
                                            .ImageIndex = 0
                                        End With
                                    End If
                                End If
                            End If
                            '------------------------------------------------------------------------------------------------------

                        End With

                        Me.Controls.Add(Cls_InputMeisai_Kashi(IntLoopCounter_01))

                        With Cls_InputMeisai_Kashi(IntLoopCounter_01)
                            ' Reparenting to P_Meisai_Kashi puts the row in the panel, and the
                            ' offsets that follow are measured inside it.
                            .Parent = Me.P_Meisai_Kashi
                            .Left = 0
                            .Top = LngCtrlTop
                            '上記の表示名等でスクロールバーが表示される場合は
                            If (.Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)) > .Width Then
                                ' Same width rule as above: rows narrower than the panel minus
                                ' scrollbar width plus one are widened to that value.
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If
                            '縞々の色設定
                            .BackColor = Cls_CtrlBackColor(LngColorCounter)

                            Select Case LngColorCounter
                                Case 0 : LngColorCounter = 1
                                Case 1 : LngColorCounter = 0
                            End Select

                            ' The extra pixel per row is included in the offset for the next row.
                            .Height += 1

                            LngCtrlTop += .Height
                        End With
                    Next

                    Exit Try
                Else
                    Exit Try
                End If

            Else
                Exit Try
            End If

        Catch ex As Exception

        End Try

    End Sub
    '------------------------------------------------------------------------------------
    '   機能：入力明細(行政)コントロールの有効化無効化
    '   引数：IntVal_Index   :取引区分Indexの指定
    '　　　：BlnVal_Set   :使用・未使用指定
    '　　　：             :True=使用設定
    '　　　：             :False=未使用設定
    '   備考：
    ' 　 　：破棄する場合のイメージボタン破棄漏れに注意
    '------------------------------------------------------------------------------------
    Private Sub SetControl_Gyousai(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' SetControl_Gyousai follows the same steps for Cls_InputMeisai_Gyousai, using
        ' NSDD_Meisai_Gyousai rows inside P_Meisai_Gyousai.
        Const BlnCst_Set As Boolean = True

        '制御変数定義
        Dim IntLoopCounter_01 As Integer        'ループカウンタ1
        Dim LngColorCounter As Integer          '備考奇数行色付け用カウンタ
        Dim LngCtrlTop As Integer

        Try
            If BlnVal_Set = False Then

                ' No Gyousai rows exist, so teardown is a no-op.
                If Cls_InputMeisai_Gyousai Is Nothing Then Exit Try

                For IntLoopCounter_01 = 0 To Cls_InputMeisai_Gyousai.Length - 1
                    If Cls_InputMeisai_Gyousai(IntLoopCounter_01) Is Nothing = False Then
                        ' Images on both Ctrl_HinmokuMei buttons are released before the row is
                        ' removed and disposed.
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Gyousai(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Gyousai.SyneLinIndex.Ctrl_HinmokuMei))
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_Gyousai(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Gyousai.SyneLinIndex.Ctrl_HinmokuMei))

                        Me.Controls.Remove(Cls_InputMeisai_Gyousai(IntLoopCounter_01))
                        Cls_InputMeisai_Gyousai(IntLoopCounter_01).Dispose()
                        Cls_InputMeisai_Gyousai(IntLoopCounter_01) = Nothing
                    End If
                Next
                ' Setting the array to Nothing is the signal the build branch checks before
                ' creating rows.
                Cls_InputMeisai_Gyousai = Nothing

            ElseIf BlnVal_Set = BlnCst_Set Then

                ' Existing Gyousai rows are kept, so a changed IntVal_Index has no effect until a
                ' False call clears them.
                If Cls_InputMeisai_Gyousai Is Nothing Then

                    LngCtrlTop = 0
                    ' A count of 5 gives slots 0 to 4 and row numbers 1 to 5.
                    ReDim Cls_InputMeisai_Gyousai(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)
                    LngColorCounter = 0

                    For IntLoopCounter_01 = 0 To Cls_InputMeisai_Gyousai.Length - 1

                        Cls_InputMeisai_Gyousai(IntLoopCounter_01) = New NSDD_Meisai_Gyousai

                        With Cls_InputMeisai_Gyousai(IntLoopCounter_01)
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            .GyoNo = IntLoopCounter_01 + 1     '行番号
                            '名称ボタンイメージセット
                            '------------------------------------------------------------------------------------------------------
                            .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor   '仕様での指定色設定()
                            ' Per-row clone of the drop-down image; the teardown frees it through
                            ' Dispose_ButtonBackgroundImage.
                            If Me.Cls_DropDownComboButtonImage Is Nothing = False Then .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_Gyousai.SyneLinIndex.Ctrl_HinmokuMei).BackgroundImage = CType(Me.Cls_DropDownComboButtonImage.Clone, Image)

                            '拡大ボタンイメージセット
                            If ClsPub_PgImage Is Nothing = False Then
                                If ClsPub_PgImage.IMGList Is Nothing = False Then
                                    ' Guards ImageIndex 0 against an empty shared image list.
                                    If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                        With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_Gyousai.SyneLinIndex.Ctrl_HinmokuMei)
                                            .ImageList = ClsPub_PgImage.IMGList
                                            .ImageIndex = 0
                                        End With
                                    End If
                                End If
                            End If
                            '------------------------------------------------------------------------------------------------------

                        End With

                        Me.Controls.Add(Cls_InputMeisai_Gyousai(IntLoopCounter_01))

                        With Cls_InputMeisai_Gyousai(IntLoopCounter_01)
                            ' Rows are laid out inside P_Meisai_Gyousai, starting at Top 0 and
                            ' Left 0.
                            .Parent = Me.P_Meisai_Gyousai
                            .Left = 0
                            .Top = LngCtrlTop
                            '上記の表示名等でスクロールバーが表示される場合は
                            If (.Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)) > .Width Then
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If
                            '縞々の色設定
                            .BackColor = Cls_CtrlBackColor(LngColorCounter)

                            ' Alternates stripe colors 0 and 1 across consecutive rows.
                            Select Case LngColorCounter
                                Case 0 : LngColorCounter = 1
                                Case 1 : LngColorCounter = 0
                            End Select

                            .Height += 1

                            ' Next row starts directly below this one, including the added pixel.
                            LngCtrlTop += .Height
                        End With
                    Next

                    Exit Try
                Else
                    Exit Try
                End If

            Else
                Exit Try
            End If

        Catch ex As Exception

        End Try

    End Sub
    '------------------------------------------------------------------------------------
    '   機能：入力明細(タイプC)コントロールの有効化無効化
    '   引数：IntVal_Index   :取引区分Indexの指定
    '　　　：BlnVal_Set   :使用・未使用指定
    '　　　：             :True=使用設定
    '　　　：             :False=未使用設定
    '   備考：
    ' 　 　：破棄する場合のイメージボタン破棄漏れに注意
    '------------------------------------------------------------------------------------
    Private Sub SetControl_TypeC(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)

        ' SetControl_TypeC follows the same steps for Cls_InputMeisai_TypeC, using
        ' NSDD_Meisai_TypeC rows inside P_Meisai_TypeC.
        Const BlnCst_Set As Boolean = True

        '制御変数定義
        Dim IntLoopCounter_01 As Integer        'ループカウンタ1
        Dim LngColorCounter As Integer          '備考奇数行色付け用カウンタ
        Dim LngCtrlTop As Integer

        Try
            If BlnVal_Set = False Then

                ' No TypeC rows exist, so teardown returns at once.
                If Cls_InputMeisai_TypeC Is Nothing Then Exit Try

                For IntLoopCounter_01 = 0 To Cls_InputMeisai_TypeC.Length - 1
                    If Cls_InputMeisai_TypeC(IntLoopCounter_01) Is Nothing = False Then
                        ' Frees the per-row drop-down image clone and the lookup button image
                        ' before the row is disposed.
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_TypeC(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei))
                        Me.Dispose_ButtonBackgroundImage(Cls_InputMeisai_TypeC(IntLoopCounter_01).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei))

                        Me.Controls.Remove(Cls_InputMeisai_TypeC(IntLoopCounter_01))
                        Cls_InputMeisai_TypeC(IntLoopCounter_01).Dispose()
                        ' Clears the slot once the row is disposed, so later passes skip it.
                        Cls_InputMeisai_TypeC(IntLoopCounter_01) = Nothing
                    End If
                Next
                ' Lets the next True call rebuild the TypeC rows.
                Cls_InputMeisai_TypeC = Nothing

            ElseIf BlnVal_Set = BlnCst_Set Then

                If Cls_InputMeisai_TypeC Is Nothing Then

                    LngCtrlTop = 0
                    ' Upper bound is the configured count minus one; a count of 0 gives an empty
                    ' array and the loop below does not run.
                    ReDim Cls_InputMeisai_TypeC(Me.IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)
                    LngColorCounter = 0

                    For IntLoopCounter_01 = 0 To Cls_InputMeisai_TypeC.Length - 1

                        Cls_InputMeisai_TypeC(IntLoopCounter_01) = New NSDD_Meisai_TypeC

                        With Cls_InputMeisai_TypeC(IntLoopCounter_01)
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            .GyoNo = IntLoopCounter_01 + 1     '行番号
                            '名称ボタンイメージセット
                            '------------------------------------------------------------------------------------------------------
                            .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor   '仕様での指定色設定()
                            ' Clone so that disposing this row's image leaves
                            ' Cls_DropDownComboButtonImage usable for the next row and the next
                            ' build.
                            If Me.Cls_DropDownComboButtonImage Is Nothing = False Then .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei).BackgroundImage = CType(Me.Cls_DropDownComboButtonImage.Clone, Image)

                            '拡大ボタンイメージセット
                            If ClsPub_PgImage Is Nothing = False Then
                                If ClsPub_PgImage.IMGList Is Nothing = False Then
                                    If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                        With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei)
                                            .ImageList = ClsPub_PgImage.IMGList
                                            .ImageIndex = 0
                                        End With
                                    End If
                                End If
                            End If
                            '------------------------------------------------------------------------------------------------------

                        End With

                        Me.Controls.Add(Cls_InputMeisai_TypeC(IntLoopCounter_01))

                        With Cls_InputMeisai_TypeC(IntLoopCounter_01)
                            ' Moves the row into P_Meisai_TypeC so Top below is the offset inside
                            ' the panel.
                            .Parent = Me.P_Meisai_TypeC
                            .Left = 0
                            .Top = LngCtrlTop
                            '上記の表示名等でスクロールバーが表示される場合は
                            If (.Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)) > .Width Then
                                ' Widens narrow rows to leave room for a vertical scrollbar plus
                                ' one pixel.
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If
                            '縞々の色設定
                            .BackColor = Cls_CtrlBackColor(LngColorCounter)

                            Select Case LngColorCounter
                                Case 0 : LngColorCounter = 1
                                Case 1 : LngColorCounter = 0
                            End Select

                            ' With rows 30 high, the extra pixel makes them 31 and places them at
                            ' 0, 31, 62 and so on.
                            .Height += 1

                            LngCtrlTop += .Height
                        End With
                    Next

                    ' Build finished; the Catch below only runs if something earlier in the build
                    ' threw.
                    Exit Try
                Else
                    Exit Try
                End If

            Else
                Exit Try
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region
End Class
