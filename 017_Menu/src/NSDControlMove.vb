' Moves keyboard focus between registered Windows Forms controls when Enter, Up, Down or
' Ctrl+Home/End is pressed. NSD_C_MoveInfo keeps an array of NSD_CM_ItemInfo entries and an
' ArrayList of their controls in the same order, and hooks a KeyDown handler to each control
' according to its style. On a key press the handler finds the sender's position in that list and
' walks backward or forward through the entries. It selects the first entry CtrlSelect accepts,
' switching tab pages where needed, and otherwise falls back to the control set before the first
' or after the last entry. Ctrl+Home/End instead search a second list that SetSkipList builds in
' slot order, so callers register with AddControl, optionally reorder with ChangeIndex, call
' SetSkipList, and finally Dispose to unhook the handlers. NSD_CM_MoveInfo and
' NSD_CM_MoveInfo_List are XML-serializable records of per-control movement settings.
Option Explicit On
Option Infer Off

''' <summary>
''' Container only: every type here is nested, so callers name them as NSDControlMove.NSD_C_MoveInfo
''' and so on.
''' </summary>
Public Class NSDControlMove

    ''' <summary>
    ''' カーソルキー移動対象ターゲットコントロール情報登録
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_C_MoveInfo
        Implements IDisposable

        '' index指定はMOVEコントロールエントリーのみ

        '' Cls_EntryItems  : 登録コントロール一覧（事前処理用全エントリー）
        '' Cls_CtrlList    : Valueコントロール一覧
        '' Cls_CtrlSkipList: Skipコントロール一覧

        public Cls_EntryItems() As NSD_CM_ItemInfo = Nothing
        ''' <summary>
        ''' Holds each registered control at the same position as its entry in Cls_EntryItems. The
        ''' key handlers find the sender with IndexOf here and use that position to index
        ''' Cls_EntryItems, so AddControl and ChangeIndex must always change both together. IndexOf
        ''' returns the first match, so a control registered twice resolves to its first entry.
        ''' </summary>
        Public Cls_CtrlList As ArrayList = Nothing
        ''' <summary>
        ''' Holds NSD_CM_ItemInfo entries, not controls, in slot order. It is filled only by
        ''' SetSkipList and read only by the Ctrl+Home and Ctrl+End branches, which index it by an
        ''' entry's SIndexNo or IndexNo rather than by its registration position.
        ''' </summary>
        Public Cls_CtrlSkipList As ArrayList = Nothing
        ''' <summary>
        ''' Selected when Up or Shift+Enter is pressed on the first entry, or when no selectable
        ''' entry is found behind the current one. When it is Nothing, focus stays put and the key
        ''' press is not suppressed.
        ''' </summary>
        Public Cls_FirstBeforeCtrl As Control = Nothing '' 最初より前のコントロール
        ''' <summary>
        ''' When set, its parent TabControl is switched to this page before Cls_FirstBeforeCtrl is
        ''' selected, so that control can be shown and focused.
        ''' </summary>
        Public Cls_FirstBeforeTabPage As TabPage = Nothing '' 最初より前のコントロールのTabPage
        ''' <summary>
        ''' Selected when Enter or Down leaves the last entry, or when no selectable entry is found
        ''' ahead. When it is Nothing, focus stays where it is.
        ''' </summary>
        Public Cls_LastNextCtrl As Control = Nothing '' 最後より後ろのコントロール
        ''' <summary>
        ''' When set, it is brought to the front of its TabControl just before Cls_LastNextCtrl is
        ''' selected.
        ''' </summary>
        Public Cls_LastNextTabPage As TabPage = Nothing '' 最後より後ろのコントロールのTabPage
        ''' <summary>
        ''' Read only by TextBox_KeyDown at the last entry. Focus first goes to Cls_LastNextCtrl and
        ''' then back to the same TextBox, and only with this flag is that key press suppressed.
        ''' </summary>
        Public BlnCls_LastNextCtrl_MoveAndReturn As Boolean = False '' 最後の次への移動後、コントロールの先頭へ戻す
        ''' <summary>
        ''' Checked by CtrlSelect and IsCtrlSelect for every candidate. When it is True, a TextBox
        ''' with ReadOnly set is passed over as if its Move were False; other control types are
        ''' never skipped because of this flag.
        ''' </summary>
        Public BlnCls_ReadOnlyMoveSkip As Boolean = True '' TextBoxのReadOnlyをスキップさせるかどうか
        ''' <summary>
        ''' Read only by TextBox_KeyDown. When it is False, Up and Down inside a multiline TextBox
        ''' never move focus.
        ''' </summary>
        Public BlnCls_MultilineMoveUpDown As Boolean = False '' Delegate時にMultilineのTextBoxの中でUp,Downキーを効かせる場合は、trueにする

        ''' <summary>
        ''' Drops the fallback references first. Then, for each entry, it unhooks the KeyDown
        ''' handler before clearing the control, because SetEvents needs Ctrl and CtrlStyle to
        ''' remove the right handler. Clearing Ctrl first would leave the handler attached, and the
        ''' control would keep a reference to this object. The elements are set to Nothing but the
        ''' array itself is kept. Any exception ends the clean-up silently.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Me.Cls_FirstBeforeCtrl IsNot Nothing Then
                    Me.Cls_FirstBeforeCtrl = Nothing
                End If
                If Me.Cls_FirstBeforeTabPage IsNot Nothing Then
                    Me.Cls_FirstBeforeTabPage = Nothing
                End If
                If Me.Cls_LastNextCtrl IsNot Nothing Then
                    Me.Cls_LastNextCtrl = Nothing
                End If
                If Me.Cls_LastNextTabPage IsNot Nothing Then
                    Me.Cls_LastNextTabPage = Nothing
                End If
                If Me.Cls_EntryItems IsNot Nothing Then
                    For i As Integer = 0 To Me.Cls_EntryItems.Length - 1
                        SetEvents(i, False)
                        Me.Cls_EntryItems(i).CtrlTabPage = Nothing
                        Me.Cls_EntryItems(i).Ctrl = Nothing
                        Me.Cls_EntryItems(i) = Nothing
                    Next
                End If
                ' The controls in the lists are only forgotten here; nothing calls Dispose on
                ' them.
                If Me.Cls_CtrlList IsNot Nothing Then
                    Me.Cls_CtrlList.Clear()
                    Me.Cls_CtrlList = Nothing
                End If
                If Me.Cls_CtrlSkipList IsNot Nothing Then
                    Me.Cls_CtrlSkipList.Clear()
                    Me.Cls_CtrlSkipList = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Default indexed property, so obj(i) reads or writes entry i's Enabled flag. A write also
        ''' hooks (True) or unhooks (False) the entry's KeyDown handler through SetEvents, whose
        ''' AddHandlerCount guard makes repeated writes of the same value harmless. The flag is not
        ''' consulted when a navigation target is chosen, so a disabled entry can still receive
        ''' focus from a neighbour's key press; it only stops the entry's own key presses being
        ''' handled. An index outside the array throws from both the getter and the setter.
        ''' </summary>
        Default Public Property Enabled(ByVal IntVal_Index As Integer) As Boolean
            Get
                Return Me.Cls_EntryItems(IntVal_Index).Enabled
            End Get
            Set(value As Boolean)
                Me.Cls_EntryItems(IntVal_Index).Enabled = value
                SetEvents(IntVal_Index, value)
            End Set
        End Property

        ''' <summary>
        ''' Reads or writes the single class-wide BlnCls_ReadOnlyMoveSkip flag. The index argument
        ''' picks no entry, so a write affects every entry.
        ''' </summary>
        Public Property ReadOnlyMoveSkip(ByVal IntVal_Index As Integer) As Boolean
            Get
                Return Me.BlnCls_ReadOnlyMoveSkip
            End Get
            Set(value As Boolean)
                Me.BlnCls_ReadOnlyMoveSkip = value
            End Set
        End Property

        ''' <summary>
        ''' Wraps BlnCls_MultilineMoveUpDown. It can be changed at any time, because TextBox_KeyDown
        ''' reads the field on each key press.
        ''' </summary>
        Public Property MultilineMoveUpDown() As Boolean
            Get
                Return Me.BlnCls_MultilineMoveUpDown
            End Get
            Set(value As Boolean)
                Me.BlnCls_MultilineMoveUpDown = value
            End Set
        End Property

        ''' <summary>
        ''' Number of registered entries; it is 0 before the first AddControl.
        ''' </summary>
        Public ReadOnly Property EntryCount() As Integer
            Get
                Dim IntLoc_EntryCount As Integer = 0
                If Me.Cls_EntryItems IsNot Nothing Then
                    IntLoc_EntryCount = Me.Cls_EntryItems.Length
                End If
                Return IntLoc_EntryCount
            End Get
        End Property

        ''' <summary>
        ''' カーソルキー移動対象ターゲットコントロール情報登録呼出メソッド
        ''' </summary>
        ''' <param name="ClsRef_ItemInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function AddControl(ByRef ClsRef_ItemInfo As NSD_CM_ItemInfo) As Boolean

            ' Appends the caller's entry object itself, so later changes the caller makes through
            ' that reference (SIndexNo, SkipGroupNo, HeaderMeiasiStyle, the move counts) are seen
            ' by the handlers. Returns True once the handler is hooked and False if any step
            ' throws; steps already done are not rolled back.
            Dim BlnLoc_Ret As Boolean = False

            Try

                Dim IntLoc_ItemsCount As Integer = 0

                If Me.Cls_EntryItems IsNot Nothing Then
                    IntLoc_ItemsCount = Me.Cls_EntryItems.Length
                End If

                ' The upper bound equals the old length, so the array grows by exactly one. With 3
                ' entries, ReDim Preserve to upper bound 3 gives length 4, and the new entry lands
                ' at index 3. With nothing registered yet, it creates a one-element array.
                ReDim Preserve Me.Cls_EntryItems(IntLoc_ItemsCount)
                Me.Cls_EntryItems(IntLoc_ItemsCount) = ClsRef_ItemInfo

                If Me.Cls_CtrlList Is Nothing Then
                    Me.Cls_CtrlList = New ArrayList
                End If

                ' Added at the same position as the entry, which keeps the two collections
                ' parallel.
                Me.Cls_CtrlList.Add(ClsRef_ItemInfo.Ctrl)

                ' Hooked only after both collections hold the entry, because every key press is
                ' resolved through Cls_CtrlList.
                SetEvents(IntLoc_ItemsCount, True)
                BlnLoc_Ret = True

            Catch ex As Exception

            End Try

            Return BlnLoc_Ret

        End Function

        ''' <summary>
        ''' カーソルキー移動対象ターゲットコントロール情報登録呼出メソッド
        ''' </summary>
        ''' <param name="CtrlRef_Ctrl"></param>
        ''' <param name="IntVal_Style"></param>
        ''' <param name="IntVal_IndexNo"></param>
        ''' <param name="BlnVal_Move"></param>
        ''' <param name="CtrlRef_TabPage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function AddControl(ByRef CtrlRef_Ctrl As Control, _
                                   ByVal IntVal_Style As NSD_CM_Ctrl_Style, _
                                   ByVal IntVal_IndexNo As Integer, _
                                   ByVal BlnVal_Move As Boolean, _
                                   ByVal BlnVal_NothingMove As Boolean, _
                                   ByRef CtrlRef_TabPage As TabPage) As Boolean

            ' Works like the other overload but builds the entry with the six-argument
            ' constructor. BeforeMoveCount, AfterMoveCount1 and AfterMoveCount2 start at 1;
            ' BeforeMoveSkipCount, BeforeUpCount, AfterDownCount, SIndexNo and GyouNo start at 0;
            ' SkipGroupNo starts at -1 and HeaderMeiasiStyle at Style_Unknown. These can be
            ' changed later through the entry, which is Cls_EntryItems(EntryCount - 1) right after
            ' a successful call.
            Dim BlnLoc_Ret As Boolean = False


            Try

                Dim IntLoc_ItemsCount As Integer = 0

                If Me.Cls_EntryItems IsNot Nothing Then
                    IntLoc_ItemsCount = Me.Cls_EntryItems.Length
                End If

                ReDim Preserve Me.Cls_EntryItems(IntLoc_ItemsCount)
                Me.Cls_EntryItems(IntLoc_ItemsCount) = New NSD_CM_ItemInfo(CtrlRef_Ctrl, IntVal_Style, IntVal_IndexNo, BlnVal_Move, BlnVal_NothingMove, CtrlRef_TabPage)

                If Me.Cls_CtrlList Is Nothing Then
                    Me.Cls_CtrlList = New ArrayList
                End If

                Me.Cls_CtrlList.Add(CtrlRef_Ctrl)

                SetEvents(IntLoc_ItemsCount, True)
                BlnLoc_Ret = True

            Catch ex As Exception

            End Try

            Return BlnLoc_Ret

        End Function

        ''' <summary>
        ''' SkipList生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <summary>
        ''' 登録済みの移動順を変更する(IntVal_FromIndex 番目に登録したコントロールを IntVal_ToIndex 番目に移す)
        ''' SetSkipList の前に呼ぶ
        ''' </summary>
        Public Sub ChangeIndex(ByVal IntVal_FromIndex As Integer, ByVal IntVal_ToIndex As Integer)
            ' Moves one entry by removing it and reinserting it, so IntVal_ToIndex counts
            ' positions after the removal. Example: entries A, B, C, D with ChangeIndex(0, 2).
            ' Removing A gives B, C, D, and inserting at 2 gives B, C, A, D. An index out of
            ' range, or nothing registered, leaves everything unchanged. Handlers stay attached
            ' because they belong to the controls, not to positions.
            Try
                If Me.Cls_EntryItems Is Nothing OrElse Me.Cls_CtrlList Is Nothing Then Exit Try
                If IntVal_FromIndex < 0 OrElse IntVal_FromIndex >= Me.Cls_EntryItems.Length Then Exit Try
                If IntVal_ToIndex < 0 OrElse IntVal_ToIndex >= Me.Cls_EntryItems.Length Then Exit Try

                Dim LstLoc_Items As New List(Of NSD_CM_ItemInfo)(Me.Cls_EntryItems)
                Dim ClsLoc_Item As NSD_CM_ItemInfo = LstLoc_Items(IntVal_FromIndex)
                LstLoc_Items.RemoveAt(IntVal_FromIndex)
                LstLoc_Items.Insert(IntVal_ToIndex, ClsLoc_Item)
                ' A new array replaces the old one, so a reference to the previous Cls_EntryItems
                ' array held elsewhere keeps the old order.
                Me.Cls_EntryItems = LstLoc_Items.ToArray

                ' Cls_CtrlList は Cls_EntryItems と同じ並び
                Dim ObjLoc_Ctrl As Object = Me.Cls_CtrlList(IntVal_FromIndex)
                Me.Cls_CtrlList.RemoveAt(IntVal_FromIndex)
                ' The same remove and insert on Cls_CtrlList keeps IndexOf pointing at the
                ' matching entry.
                Me.Cls_CtrlList.Insert(IntVal_ToIndex, ObjLoc_Ctrl)

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Builds Cls_CtrlSkipList as the entries reordered by slot number: SIndexNo for Unknown
        ''' and Header entries, IndexNo for Meisai and Footer entries. Slot numbers must be exactly
        ''' 0 to EntryCount - 1, each used once. A slot at or above the entry count throws; the
        ''' function then returns False and keeps the previous skip list. A repeated slot overwrites
        ''' the earlier one and leaves another slot holding 0, which entry 0 then fills.
        ''' </summary>
        Public Function SetSkipList() As Boolean

            Dim BlnLoc_Ret As Boolean = False

            Try

                Dim IntLoc_SortArr() As Integer
                ' Throws when nothing is registered, so the function returns False and no skip
                ' list is created.
                ReDim IntLoc_SortArr(Me.Cls_EntryItems.Length - 1)

                ' IntLoc_SortArr(slot) records which registration position owns each slot.
                ' Example: entry 0 is Header with SIndexNo 1, entry 1 is Header with SIndexNo 0,
                ' and entry 2 is Meisai with IndexNo 2. This gives 1, 0, 2, and the skip list
                ' becomes entry 1, entry 0, entry 2.
                For i As Integer = 0 To IntLoc_SortArr.Length - 1
                    Select Case Me.Cls_EntryItems(i).HeaderMeiasiStyle
                        Case NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown
                            IntLoc_SortArr(Me.Cls_EntryItems(i).SIndexNo) = i
                        Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                            IntLoc_SortArr(Me.Cls_EntryItems(i).SIndexNo) = i
                        Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                            IntLoc_SortArr(Me.Cls_EntryItems(i).IndexNo) = i
                        Case NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                            IntLoc_SortArr(Me.Cls_EntryItems(i).IndexNo) = i 'フッター部のインデックスは明細部の続きから設定される
                    End Select
                Next

                ' Any existing skip list is cleared and rebuilt. Entries added by AddControl
                ' later are not placed into it, so call this after every AddControl.
                If Me.Cls_CtrlSkipList Is Nothing Then
                    Me.Cls_CtrlSkipList = New ArrayList
                Else
                    Me.Cls_CtrlSkipList.Clear()
                End If

                ' Walks the slots in ascending order, so skip-list position k holds the entry
                ' whose slot number is k. The Ctrl+Home/End branches rely on this when they start
                ' from an entry's own slot.
                For i As Integer = 0 To IntLoc_SortArr.Length - 1
                    Me.Cls_CtrlSkipList.Add(Me.Cls_EntryItems(IntLoc_SortArr(i)))
                Next

                BlnLoc_Ret = True

            Catch ex As Exception

            End Try

            Return BlnLoc_Ret

        End Function

        ''' <summary>
        ''' カーソルキー移動イベントー
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' KeyDown handler for Style_TextBox entries. First it rewrites the key into wkkeycode:
            ' Shift+Enter becomes Up, and Up or Down in a multiline box becomes None unless the
            ' caret may leave the box. The Select Case then moves focus: Up walks back, Enter or
            ' Down walks forward by the entry's configured counts, and Ctrl+Home or Ctrl+End jump
            ' within the entry's skip group. The sender is cast to TextBox, so an entry with this
            ' style must be a TextBox; otherwise the cast throws and the key is left to the
            ' control.
            Try


                Dim wkkeycode As Keys = e.KeyCode

                ' Tested before the multiline check, so Shift+Enter leaves even a multiline box
                ' upward.
                If e.KeyCode = Keys.Return AndAlso e.Shift = True Then
                    ''エンターとシフトが押されている場合は上と解釈する
                    wkkeycode = Keys.Up
                ElseIf e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                    ''#2010.03.17
                    ''マルチラインのテキストボックスの時は複数行移動の可能性があるのでカーソルの移動はさせない
                    If CType(sender, TextBox).Multiline = True Then
                        ''#2014.04.10 マルチラインテキストボックスでもカーソル上下移動したい場合はこちらの処理に。
                        If BlnCls_MultilineMoveUpDown = True Then

                            Dim TextBoxMl As TextBox = CType(sender, TextBox)

                            ' With text selected, the key is always left to the TextBox; only a
                            ' bare caret can trigger a move.
                            If TextBoxMl.SelectionLength = 0 Then 'SelectionLengthが0の時はカーソル行の判定を行う

                                Dim SelectionFlg_Up As Boolean = False
                                Dim SelectionFlg_Down As Boolean = False
                                Dim LinesCount As Integer = TextBoxMl.Lines.Length

                                ' An empty Lines array lets both Up and Down leave the box.
                                If LinesCount = 0 Then
                                    SelectionFlg_Up = True
                                    SelectionFlg_Down = True
                                Else

                                    Dim CurrentLinesCount As Integer = 0

                                    For i As Integer = 0 To LinesCount - 1
                                        CurrentLinesCount = CurrentLinesCount + TextBoxMl.Lines(i).Length

                                        If i <> LinesCount - 1 Then CurrentLinesCount = CurrentLinesCount + vbCrLf.Length

                                        If CurrentLinesCount > TextBoxMl.SelectionStart OrElse i = LinesCount - 1 Then
                                            ' Both branches set the Up flag in every case that
                                            ' reaches them, so a caret on the first line always
                                            ' lets Up leave. The equality branch can only be
                                            ' reached when the first line is also the last.
                                            If i = 0 Then
                                                If CurrentLinesCount = TextBoxMl.SelectionStart Then
                                                    If i = LinesCount - 1 Then
                                                        SelectionFlg_Up = True
                                                    End If
                                                Else
                                                    SelectionFlg_Up = True
                                                End If
                                            End If

                                            ' Only the last line lets Down leave. The loop stops
                                            ' at the first qualifying line either way.
                                            If i = LinesCount - 1 Then
                                                SelectionFlg_Down = True
                                            End If
                                            Exit For
                                        End If

                                    Next

                                End If

                                ' A key that may not leave is turned into None, so the TextBox
                                ' handles it as a caret move within the text.
                                Select Case wkkeycode
                                    Case Keys.Up
                                        If SelectionFlg_Up = True Then
                                            '動作しない
                                        Else
                                            wkkeycode = Keys.None
                                        End If
                                    Case Keys.Down
                                        If SelectionFlg_Down = True Then
                                            '動作しない
                                        Else
                                            wkkeycode = Keys.None
                                        End If
                                    Case Else
                                        '動作しない
                                End Select

                            Else

                                wkkeycode = Keys.None

                            End If

                        Else

                            wkkeycode = Keys.None

                        End If

                    End If

                End If

                Select Case wkkeycode
                    Case Keys.Up
                        ' Position in the registration order. It is -1 when the sender is not
                        ' registered, and then nothing happens.
                        Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)

                        If IntLoc_Index <> -1 Then

                            ' The first entry goes straight to Cls_FirstBeforeCtrl without any
                            ' test. With no such control, the Up key stays with the TextBox.
                            If IntLoc_Index = 0 Then
                                If Me.Cls_FirstBeforeCtrl IsNot Nothing Then
                                    SetFirstBeforeTabPage()
                                    Me.Cls_FirstBeforeCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            Else
                                Dim BlnLoc_Work As Boolean = False
                                ' The backward scan normally starts BeforeMoveCount entries back,
                                ' which by default is 1, the previous entry; a non-zero
                                ' BeforeUpCount replaces it.
                                Dim BeforeMoveCount As Integer = Me.Cls_EntryItems(IntLoc_Index).BeforeMoveCount

                                If Me.Cls_EntryItems(IntLoc_Index).BeforeUpCount <> 0 Then
                                    BeforeMoveCount = Me.Cls_EntryItems(IntLoc_Index).BeforeUpCount

                                    ' With a BeforeMoveSkipCount as well, candidates are tried at
                                    ' fixed strides: first BeforeUpCount back, then further back
                                    ' by BeforeMoveSkipCount while the position stays at 0 or
                                    ' above. Example: index 10, BeforeUpCount 3 and
                                    ' BeforeMoveSkipCount 4 try 7 and then 3. If neither is
                                    ' accepted, the start falls back to 10 - 3 = 7. That position
                                    ' starts the one-by-one scan below with the offset reset to 0,
                                    ' so a stride hit is selected again there and the key is
                                    ' suppressed.
                                    If Me.Cls_EntryItems(IntLoc_Index).BeforeMoveSkipCount <> 0 Then
                                        Dim LoopCount1 As Integer = IntLoc_Index - BeforeMoveCount
                                        Do
                                            If CtrlSelect(Me.Cls_EntryItems(LoopCount1)) = True Then
                                                Exit Do
                                            Else
                                                LoopCount1 = LoopCount1 - Me.Cls_EntryItems(IntLoc_Index).BeforeMoveSkipCount
                                            End If
                                        Loop While LoopCount1 >= 0
                                        If LoopCount1 < 0 Then
                                            LoopCount1 = IntLoc_Index - BeforeMoveCount
                                        End If
                                        IntLoc_Index = LoopCount1
                                        BeforeMoveCount = 0
                                    End If
                                End If

                                ' Steps back one entry at a time. CtrlSelect both tests and
                                ' selects, so the first accepted entry gets focus. Rejected
                                ' candidates may still have brought their tab page to the front.
                                For i As Integer = IntLoc_Index - BeforeMoveCount To 0 Step -1
                                    If CtrlSelect(Me.Cls_EntryItems(i)) = True Then
                                        BlnLoc_Work = True
                                        e.SuppressKeyPress = True
                                        Exit For
                                    End If
                                Next

                                ' No selectable entry was found behind, so focus falls back to the
                                ' control before the first, as at index 0.
                                If BlnLoc_Work = False Then
                                    If Me.Cls_FirstBeforeCtrl IsNot Nothing Then
                                        SetFirstBeforeTabPage()
                                        Me.Cls_FirstBeforeCtrl.Select()
                                        e.SuppressKeyPress = True
                                    End If
                                End If
                            End If

                        End If

                    ' Down arrives here only when the multiline rules above allowed it; Enter in a
                    ' multiline box arrives unchanged.
                    Case Keys.Return, Keys.Down

                        ' Alt+Down is passed through without any focus change.
                        If e.Alt = True And e.KeyCode = Keys.Down Then
                            '動作は通常通り
                        Else

                            Dim Multiline As Boolean = False

                            ' A Ctrl-modified Enter or Down in a multiline TextBox is left to the
                            ' box. In a single-line box, Ctrl does not stop the move.
                            If CType(sender, TextBox).Multiline = True AndAlso e.Control = True Then
                                Multiline = True
                            End If

                            If Multiline = False Then
                                Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)

                                If IntLoc_Index <> -1 Then

                                    ' Leaving the last entry selects Cls_LastNextCtrl without
                                    ' testing it. Unless BlnCls_LastNextCtrl_MoveAndReturn is set,
                                    ' the key press is not suppressed.
                                    If (Me.Cls_EntryItems.Length - 1) = IntLoc_Index Then
                                        If Me.Cls_LastNextCtrl IsNot Nothing Then
                                            SetLastNextTabPage()
                                            Me.Cls_LastNextCtrl.Select()

                                            If BlnCls_LastNextCtrl_MoveAndReturn = True Then
                                                'カーソルが次のコントロールに移動した後で、コントロールの先頭へ戻す
                                                Me.Cls_EntryItems(IntLoc_Index).Ctrl.Select()
                                                e.SuppressKeyPress = True
                                            End If

                                        End If
                                    Else

                                        Dim BlnLoc_Work As Boolean = False
                                        Dim AfterMoveCount As Integer = 1 '移動数
                                        ' Chooses how far ahead the forward scan starts. Empty
                                        ' text with NothingMove False uses AfterMoveCount2;
                                        ' non-empty text, or NothingMove True, uses
                                        ' AfterMoveCount1. In either branch a Down key uses
                                        ' AfterDownCount instead when that is non-zero, which
                                        ' Enter never does. Example: at index 4 with empty text,
                                        ' NothingMove False and AfterMoveCount2 = 3, Enter starts
                                        ' the scan at 7. With every count left at 1, the scan
                                        ' starts at the next entry.
                                        If String.IsNullOrEmpty(CType(sender, TextBox).Text) = True AndAlso _
                                            Me.Cls_EntryItems(IntLoc_Index).NothingMove = False Then
                                            If Me.Cls_EntryItems(IntLoc_Index).AfterDownCount <> 0 AndAlso e.KeyCode = Keys.Down Then
                                                '#文字が入力されていない場合で、nothingmoveが設定されていない場合で、downキーが押された場合は
                                                AfterMoveCount = Me.Cls_EntryItems(IntLoc_Index).AfterDownCount
                                            Else
                                                AfterMoveCount = Me.Cls_EntryItems(IntLoc_Index).AfterMoveCount2
                                            End If
                                        Else
                                            If Me.Cls_EntryItems(IntLoc_Index).AfterDownCount <> 0 AndAlso e.KeyCode = Keys.Down Then
                                                '#文字が入力されている場合、もしくはnothingmoveが設定されている場合で、downキーが押された場合は
                                                AfterMoveCount = Me.Cls_EntryItems(IntLoc_Index).AfterDownCount
                                            Else
                                                AfterMoveCount = Me.Cls_EntryItems(IntLoc_Index).AfterMoveCount1
                                            End If
                                        End If

                                        ' Scans forward one entry at a time from the chosen start.
                                        ' A start past the last entry skips the loop and falls
                                        ' through to Cls_LastNextCtrl.
                                        For i As Integer = IntLoc_Index + AfterMoveCount To Cls_CtrlList.Count - 1
                                            If CtrlSelect(Me.Cls_EntryItems(i)) = True Then
                                                BlnLoc_Work = True
                                                e.SuppressKeyPress = True
                                                Exit For
                                            End If
                                        Next

                                        If BlnLoc_Work = False Then
                                            If Me.Cls_LastNextCtrl IsNot Nothing Then
                                                SetLastNextTabPage()
                                                Me.Cls_LastNextCtrl.Select()
                                                e.SuppressKeyPress = True
                                            End If

                                        End If
                                    End If

                                End If
                            End If

                        End If


                    Case Keys.Home, Keys.End
                        ' Ctrl+Home and Ctrl+End move within the sender's skip group using
                        ' Cls_CtrlSkipList, so SetSkipList must have run first. An entry with
                        ' SkipGroupNo -1 ignores these keys, and Home or End without Ctrl is left
                        ' to the TextBox.
                        If e.Control = True Then
                            Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)
                            If IntLoc_Index <> -1 Then
                                If Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo <> -1 Then

                                    Dim IntLoc_SelectNext As Integer = -1
                                    Dim IntLoc_SkipGroupNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo

                                    Select Case IntLoc_SkipGroupNo
                                        Case -1
                                            Exit Select
                                        Case Else
                                            ' The search starts from the entry's own slot:
                                            ' SIndexNo for Unknown and Header, IndexNo for Meisai
                                            ' and Footer, which matches where SetSkipList placed
                                            ' it. For a Meisai entry whose group number is above
                                            ' 1, only entries with the same GyouNo count.
                                            Dim HeaderMeisaiStyle As NSD_CM_HEADER_MEISAI_STYLE = Me.Cls_EntryItems(IntLoc_Index).HeaderMeiasiStyle
                                            Dim NowSIndexNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SIndexNo
                                            Dim NowGyouNo As Integer = Me.Cls_EntryItems(IntLoc_Index).GyouNo
                                            Dim BlnLoc_GyouMatchingFlg As Boolean = False

                                            Select Case (HeaderMeisaiStyle)
                                                Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                                    NowSIndexNo = Me.Cls_EntryItems(IntLoc_Index).IndexNo
                                                    If IntLoc_SkipGroupNo > 1 Then
                                                        BlnLoc_GyouMatchingFlg = True
                                                    End If
                                                Case NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                                    NowSIndexNo = Me.Cls_EntryItems(IntLoc_Index).IndexNo
                                                Case NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown
                                                Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                                            End Select

                                            ' End scans from the slot after the current one to the
                                            ' end. Home scans from the current slot down to 0, so
                                            ' the current entry itself is a Home candidate.
                                            Dim SearchStartLoop As Integer = 0
                                            Dim SearchEndLoop As Integer = 0
                                            Dim SearchStep As Integer = 1
                                            Select Case wkkeycode
                                                Case Keys.End
                                                    SearchStartLoop = NowSIndexNo + 1
                                                    SearchEndLoop = Me.Cls_CtrlList.Count - 1
                                                Case Keys.Home
                                                    SearchEndLoop = 0
                                                    SearchStartLoop = NowSIndexNo
                                                    SearchStep = -1
                                            End Select

                                            ' The loop never stops early, so each match overwrites
                                            ' IntLoc_SelectNext: End ends on the farthest match
                                            ' ahead, and Home on the lowest slot. A match must
                                            ' share the skip group and HeaderMeiasiStyle, pass the
                                            ' GyouNo rule, and be Enabled and Visible. Move, the
                                            ' read-only state and tab pages are not checked.
                                            ' Example: from slot 5, group members at 6, 7 and 9
                                            ' give 9 for End; members at 5, 3 and 2 give 2 for
                                            ' Home.
                                            For i As Integer = SearchStartLoop To SearchEndLoop Step SearchStep

                                                Dim SSkipCItemInfo As NSD_CM_ItemInfo = CType(Me.Cls_CtrlSkipList(i), NSD_CM_ItemInfo)
                                                If SSkipCItemInfo.SkipGroupNo = IntLoc_SkipGroupNo Then

                                                    If BlnLoc_GyouMatchingFlg = True Then
                                                        If NowGyouNo <> SSkipCItemInfo.GyouNo Then
                                                            Continue For

                                                        End If
                                                    End If

                                                    If HeaderMeisaiStyle = SSkipCItemInfo.HeaderMeiasiStyle Then
                                                        If SSkipCItemInfo.Ctrl.Enabled = True AndAlso SSkipCItemInfo.Ctrl.Visible = True Then
                                                            IntLoc_SelectNext = i
                                                        End If
                                                    End If
                                                End If
                                            Next

                                    End Select

                                    If IntLoc_SelectNext <> -1 Then
                                        ' Item returns Object, so .Ctrl here is late-bound at run
                                        ' time, which needs Option Strict Off.
                                        Me.Cls_CtrlSkipList.Item(IntLoc_SelectNext).Ctrl.Select()
                                        ' The key press is explicitly left unsuppressed after the
                                        ' jump.
                                        e.SuppressKeyPress = False
                                    End If
                                End If
                            End If
                        End If

                    ' Left and Right are not handled, so the TextBox moves its caret as usual.
                    Case Keys.Left
                        '動作しない

                    Case Keys.Right
                        '動作しない

                End Select

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' カーソルキー移動イベントーComboBox
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' KeyDown handler for Style_ComboBox entries. Only Enter moves forward, one entry at a
            ' time, with no move counts, NothingMove or empty-text rules. Up and Down are not
            ' handled, so they stay with the ComboBox. Reaching the last entry, or finding nothing
            ' selectable ahead, selects Cls_LastNextCtrl and suppresses the key.
            Try

                Select Case e.KeyCode
                    Case Keys.Return
                        Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)

                        If IntLoc_Index <> -1 Then

                            If (Me.Cls_EntryItems.Length - 1) = IntLoc_Index Then
                                If Me.Cls_LastNextCtrl IsNot Nothing Then
                                    SetLastNextTabPage()
                                    Me.Cls_LastNextCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            Else

                                Dim BlnLoc_Work As Boolean = False

                                ' Always starts at the very next entry; the per-entry
                                ' AfterMoveCount settings play no part here.
                                For i As Integer = IntLoc_Index + 1 To Cls_CtrlList.Count - 1
                                    If CtrlSelect(Me.Cls_EntryItems(i)) = True Then
                                        BlnLoc_Work = True
                                        e.SuppressKeyPress = True
                                        Exit For
                                    End If
                                Next

                                If BlnLoc_Work = False Then
                                    If Me.Cls_LastNextCtrl IsNot Nothing Then
                                        SetLastNextTabPage()
                                        Me.Cls_LastNextCtrl.Select()
                                        e.SuppressKeyPress = True
                                    End If

                                End If
                            End If

                        End If

                    Case Keys.Home, Keys.End
                        If e.Control = True Then
                            Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)
                            If IntLoc_Index <> -1 Then
                                If Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo <> -1 Then

                                    Dim IntLoc_SelectNext As Integer = -1
                                    Dim IntLoc_SkipGroupNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo

                                    Select Case IntLoc_SkipGroupNo
                                        Case -1
                                            Exit Select
                                        Case Else
                                            ' Always starts from SIndexNo, whatever the entry's
                                            ' HeaderMeiasiStyle, unlike the TextBox version.
                                            Dim NowSIndexNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SIndexNo

                                            Dim SearchStartLoop As Integer = 0
                                            Dim SearchEndLoop As Integer = 0
                                            Dim SearchStep As Integer = 1
                                            Select Case e.KeyCode
                                                Case Keys.End
                                                    SearchStartLoop = NowSIndexNo + 1
                                                    SearchEndLoop = Me.Cls_CtrlList.Count - 1
                                                Case Keys.Home
                                                    SearchEndLoop = 0
                                                    SearchStartLoop = NowSIndexNo
                                                    SearchStep = -1
                                            End Select

                                            ' Stops at the first entry outside the group, so the
                                            ' group must occupy consecutive slots in
                                            ' Cls_CtrlSkipList. Only Enabled is checked, not
                                            ' Visible or HeaderMeiasiStyle. Example: from slot 3,
                                            ' with slots 4 and 5 in the group and 6 outside, End
                                            ' selects 5. For Home, slot 3 itself and then 2 and 1
                                            ' are in the group and 0 is outside, so Home selects
                                            ' 1.
                                            For i As Integer = SearchStartLoop To SearchEndLoop Step SearchStep

                                                Dim SSkipCItemInfo As NSD_CM_ItemInfo = CType(Me.Cls_CtrlSkipList(i), NSD_CM_ItemInfo)
                                                If SSkipCItemInfo.SkipGroupNo = IntLoc_SkipGroupNo Then
                                                    If SSkipCItemInfo.Ctrl.Enabled = True Then
                                                        IntLoc_SelectNext = i
                                                    End If
                                                Else
                                                    Exit For
                                                End If
                                            Next

                                    End Select

                                    If IntLoc_SelectNext <> -1 Then
                                        ' Same late-bound access to Ctrl through the Object
                                        ' returned by Item as in the TextBox handler.
                                        Me.Cls_CtrlSkipList.Item(IntLoc_SelectNext).Ctrl.Select()
                                        e.SuppressKeyPress = False
                                    End If
                                End If
                            End If
                        End If

                    Case Keys.Left
                        '動作しない

                    Case Keys.Right
                        '動作しない

                End Select

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' カーソルキー移動イベントーCheckBox
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub CheckBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' KeyDown handler for Style_CheckBox entries, which needs no cast, so any control type
            ' can use it. Up, and Shift+Enter treated as Up, walk back one entry at a time; Enter
            ' and Down walk forward one at a time. No per-entry move counts are applied. Ctrl+Home
            ' and Ctrl+End behave exactly as in ComboBox_KeyDown.
            Try

                Dim wkkeycode As Keys = e.KeyCode

                ' Shift+Enter is rewritten to Up. The multiline check that follows applies only
                ' when TypeOf finds a TextBox, so for other senders Up and Down keep their
                ' meaning.
                If e.KeyCode = Keys.Return AndAlso e.Shift = True Then
                    ''エンターとシフトが押されている場合は上と解釈する
                    wkkeycode = Keys.Up
                ElseIf e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                    ''#2010.03.17
                    ''マルチラインのテキストボックスの時はカーソルの移動はさせない
                    If TypeOf sender Is TextBox AndAlso CType(sender, TextBox).Multiline = True Then
                        wkkeycode = Keys.None
                    End If

                End If

                Select Case wkkeycode
                    Case Keys.Up
                        Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)

                        If IntLoc_Index <> -1 Then

                            If IntLoc_Index = 0 Then
                                If Me.Cls_FirstBeforeCtrl IsNot Nothing Then
                                    SetFirstBeforeTabPage()
                                    Me.Cls_FirstBeforeCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            Else
                                Dim BlnLoc_Work As Boolean = False

                                For i As Integer = IntLoc_Index - 1 To 0 Step -1
                                    If CtrlSelect(Me.Cls_EntryItems(i)) = True Then
                                        BlnLoc_Work = True
                                        e.SuppressKeyPress = True
                                        Exit For
                                    End If
                                Next

                                ' Unlike the index-0 case, this fallback also requires
                                ' Cls_FirstBeforeCtrl to be Enabled.
                                If BlnLoc_Work = False AndAlso Me.Cls_FirstBeforeCtrl IsNot Nothing AndAlso Me.Cls_FirstBeforeCtrl.Enabled = True Then
                                    SetFirstBeforeTabPage()
                                    Me.Cls_FirstBeforeCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            End If

                        End If

                    Case Keys.Return, Keys.Down
                        Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)

                        If IntLoc_Index <> -1 Then

                            If (Me.Cls_EntryItems.Length - 1) = IntLoc_Index Then
                                If Me.Cls_LastNextCtrl IsNot Nothing Then
                                    SetLastNextTabPage()
                                    Me.Cls_LastNextCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            Else

                                Dim BlnLoc_Work As Boolean = False

                                For i As Integer = IntLoc_Index + 1 To Cls_CtrlList.Count - 1
                                    If CtrlSelect(Me.Cls_EntryItems(i)) = True Then
                                        BlnLoc_Work = True
                                        e.SuppressKeyPress = True
                                        Exit For
                                    End If
                                Next

                                ' Unlike the Up fallback, Cls_LastNextCtrl is selected here
                                ' without an Enabled test.
                                If BlnLoc_Work = False AndAlso Me.Cls_LastNextCtrl IsNot Nothing Then
                                    SetLastNextTabPage()
                                    Me.Cls_LastNextCtrl.Select()
                                    e.SuppressKeyPress = True
                                End If
                            End If

                        End If

                    Case Keys.Home, Keys.End
                        If e.Control = True Then
                            Dim IntLoc_Index As Integer = Cls_CtrlList.IndexOf(sender)
                            If IntLoc_Index <> -1 Then
                                If Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo <> -1 Then

                                    Dim IntLoc_SelectNext As Integer = -1
                                    Dim IntLoc_SkipGroupNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SkipGroupNo

                                    Select Case IntLoc_SkipGroupNo
                                        Case -1
                                            Exit Select
                                        Case Else
                                            Dim NowSIndexNo As Integer = Me.Cls_EntryItems(IntLoc_Index).SIndexNo

                                            Dim SearchStartLoop As Integer = 0
                                            Dim SearchEndLoop As Integer = 0
                                            Dim SearchStep As Integer = 1
                                            Select Case e.KeyCode
                                                Case Keys.End
                                                    SearchStartLoop = NowSIndexNo + 1
                                                    SearchEndLoop = Me.Cls_CtrlList.Count - 1
                                                Case Keys.Home
                                                    SearchEndLoop = 0
                                                    SearchStartLoop = NowSIndexNo
                                                    SearchStep = -1
                                            End Select

                                            For i As Integer = SearchStartLoop To SearchEndLoop Step SearchStep

                                                Dim SSkipCItemInfo As NSD_CM_ItemInfo = CType(Me.Cls_CtrlSkipList(i), NSD_CM_ItemInfo)
                                                If SSkipCItemInfo.SkipGroupNo = IntLoc_SkipGroupNo Then
                                                    If SSkipCItemInfo.Ctrl.Enabled = True Then
                                                        IntLoc_SelectNext = i
                                                    End If
                                                Else
                                                    Exit For
                                                End If
                                            Next

                                    End Select

                                    If IntLoc_SelectNext <> -1 Then
                                        Me.Cls_CtrlSkipList.Item(IntLoc_SelectNext).Ctrl.Select()
                                        e.SuppressKeyPress = False
                                    End If
                                End If
                            End If
                        End If

                    Case Keys.Left
                        '動作しない

                    Case Keys.Right
                        '動作しない

                End Select

            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Brings Cls_FirstBeforeTabPage to the front of its parent TabControl, so the fallback
        ''' control can be shown when selected. The page's Parent must be a TabControl; any other
        ''' parent, or none, makes the step throw, the exception is swallowed and no tab changes.
        ''' When the field is Nothing, the current tab is left alone.
        ''' </summary>
        Private Sub SetFirstBeforeTabPage()
            Try
                If Me.Cls_FirstBeforeTabPage IsNot Nothing Then
                    CType(Me.Cls_FirstBeforeTabPage.Parent, TabControl).SelectedTab = Me.Cls_FirstBeforeTabPage
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Same as SetFirstBeforeTabPage, but for Cls_LastNextTabPage; it is called just before
        ''' Cls_LastNextCtrl is selected.
        ''' </summary>
        Private Sub SetLastNextTabPage()
            Try
                If Me.Cls_LastNextTabPage IsNot Nothing Then
                    CType(Me.Cls_LastNextTabPage.Parent, TabControl).SelectedTab = Me.Cls_LastNextTabPage
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Applies the same acceptance test as CtrlSelect without selecting. The entry needs Move
        ''' True and an Enabled control, and a ReadOnly TextBox is refused while
        ''' BlnCls_ReadOnlyMoveSkip is True. A control that is not Visible is accepted only if
        ''' switching to its CtrlTabPage makes it Visible. That switch stays in effect even when the
        ''' test then fails, so calling this can change the visible tab.
        ''' </summary>
        Private Function IsCtrlSelect(ByRef CtrlRef_CInfo As NSD_CM_ItemInfo) As Boolean
            Dim BlnLoc_Ret As Boolean = False

            Try

                With CtrlRef_CInfo
                    If .Move = True AndAlso .Ctrl.Enabled = True Then


                        If BlnCls_ReadOnlyMoveSkip = True AndAlso TypeOf .Ctrl Is TextBox AndAlso CType(.Ctrl, TextBox).ReadOnly = True Then
                            '読み取り専用コントロールだった場合
                        Else


                            Dim BlnLoc_Flg As Boolean = False

                            ' In Windows Forms, a control on a TabPage that is not selected
                            ' reports Visible as False. That is why selecting its page is tried
                            ' before the entry is refused.
                            If .Ctrl.Visible = False Then

                                If .CtrlTabPage IsNot Nothing Then
                                    CType(.CtrlTabPage.Parent, TabControl).SelectedTab = .CtrlTabPage

                                    If .Ctrl.Visible = True Then
                                        BlnLoc_Flg = True
                                    End If
                                End If
                            Else
                                BlnLoc_Flg = True
                            End If

                            If BlnLoc_Flg = True Then
                                BlnLoc_Ret = True
                            End If

                        End If

                    End If
                End With

            Catch ex As Exception

            End Try

            Return BlnLoc_Ret
        End Function

        ''' <summary>
        ''' The acceptance test plus focus move used by every navigation scan. It returns True and
        ''' calls Select on the entry's control when the checks pass, and False otherwise. The
        ''' checks match IsCtrlSelect. A control that stays hidden for a reason other than its tab
        ''' page is refused after its page has already been brought forward. Any exception, such as
        ''' an entry whose Ctrl is Nothing, gives False.
        ''' </summary>
        Private Function CtrlSelect(ByRef CtrlRef_CInfo As NSD_CM_ItemInfo) As Boolean
            Dim BlnLoc_Ret As Boolean = False

            Try

                With CtrlRef_CInfo
                    If .Move = True AndAlso .Ctrl.Enabled = True Then


                        ' Only TextBox controls can be refused as read-only; ComboBox and CheckBox
                        ' entries always pass this check.
                        If BlnCls_ReadOnlyMoveSkip = True AndAlso TypeOf .Ctrl Is TextBox AndAlso CType(.Ctrl, TextBox).ReadOnly = True Then
                            '読み取り専用コントロールだった場合
                        Else


                            Dim BlnLoc_Flg As Boolean = False

                            If .Ctrl.Visible = False Then

                                If .CtrlTabPage IsNot Nothing Then
                                    ' CtrlTabPage.Parent must be a TabControl; otherwise the cast
                                    ' throws and the entry is refused.
                                    CType(.CtrlTabPage.Parent, TabControl).SelectedTab = .CtrlTabPage

                                    If .Ctrl.Visible = True Then
                                        BlnLoc_Flg = True
                                    End If
                                End If
                            Else
                                BlnLoc_Flg = True
                            End If

                            If BlnLoc_Flg = True Then
                                BlnLoc_Ret = True
                                .Ctrl.Select()
                            End If

                        End If

                    End If
                End With

            Catch ex As Exception

            End Try

            Return BlnLoc_Ret
        End Function

        ''' <summary>
        ''' イベントの設定
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="BlnVal_Set"></param>
        ''' <remarks></remarks>
        Private Sub SetEvents(ByVal IntVal_Index As Integer, ByVal BlnVal_Set As Boolean)
            ' Hooks (BlnVal_Set True) or unhooks the entry's KeyDown handler, choosing
            ' TextBox_KeyDown, ComboBox_KeyDown or CheckBox_KeyDown by CtrlStyle. AddHandlerCount
            ' works as a 0/1 guard: hooking happens only at 0 and unhooking only at 1. AddControl,
            ' the Enabled setter and Dispose can therefore call this repeatedly without attaching
            ' a handler twice. Removal picks the handler by CtrlStyle again, so CtrlStyle must not
            ' change while a handler is attached. An entry with Ctrl Nothing is skipped, and an
            ' index outside the array throws and is swallowed.
            Try
                Select Case BlnVal_Set
                    Case True
                        '' イベントの設定
                        If Me.Cls_EntryItems(IntVal_Index).AddHandlerCount = 0 AndAlso _
                            Me.Cls_EntryItems(IntVal_Index).Ctrl IsNot Nothing Then

                            Select Case Me.Cls_EntryItems(IntVal_Index).CtrlStyle
                                Case NSD_CM_Ctrl_Style.Style_TextBox
                                    AddHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf TextBox_KeyDown
                                Case NSD_CM_Ctrl_Style.Style_ComboBox
                                    AddHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf ComboBox_KeyDown
                                Case NSD_CM_Ctrl_Style.Style_CheckBox
                                    AddHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf CheckBox_KeyDown
                            End Select
                            ' Raised after hooking, so a second True call for the same entry does
                            ' nothing.
                            Me.Cls_EntryItems(IntVal_Index).AddHandlerCount += 1


                        End If

                    Case Else
                        '' イベントの削除
                        If Me.Cls_EntryItems(IntVal_Index).AddHandlerCount = 1 AndAlso _
                            Me.Cls_EntryItems(IntVal_Index).Ctrl IsNot Nothing Then

                            Select Case Me.Cls_EntryItems(IntVal_Index).CtrlStyle
                                Case NSD_CM_Ctrl_Style.Style_TextBox
                                    RemoveHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf TextBox_KeyDown
                                Case NSD_CM_Ctrl_Style.Style_ComboBox
                                    RemoveHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf ComboBox_KeyDown
                                Case NSD_CM_Ctrl_Style.Style_CheckBox
                                    RemoveHandler Me.Cls_EntryItems(IntVal_Index).Ctrl.KeyDown, AddressOf CheckBox_KeyDown
                            End Select
                            ' Reset to 0 so the entry can be hooked again, for instance when
                            ' Enabled is set back to True.
                            Me.Cls_EntryItems(IntVal_Index).AddHandlerCount = 0

                        End If

                End Select
            Catch ex As Exception

            End Try
        End Sub

    End Class


    ''' <summary>
    ''' カーソルキー移動対象ターゲットコントロール情報登録メンバークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_CM_ItemInfo

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="CtrlRef"></param>
        ''' <param name="IntVal_Style"></param>
        ''' <param name="IntVal_IndexNo"></param>
        ''' <param name="BlnVal_Move"></param>
        ''' <param name="ClsRef_TabPage"></param>
        ''' <remarks></remarks>
        Public Sub New( _
                ByRef CtrlRef As Control, _
                ByVal IntVal_Style As NSD_CM_Ctrl_Style, _
                ByVal IntVal_IndexNo As Integer, _
                ByVal BlnVal_Move As Boolean, _
                ByVal BlnVal_NothingMove As Boolean, _
                ByRef ClsRef_TabPage As TabPage)

            ' Stores the six given values; every other setting keeps its field default. The
            ' control and tab page are held as references to the caller's objects.
            Try
                Me.IntCls_IndexNo = IntVal_IndexNo
                Me.Cls_Ctrl = CtrlRef
                Me.IntCls_CtrlStyle = IntVal_Style
                Me.BlnCls_Move = BlnVal_Move
                Me.BlnCls_NothingMove = BlnVal_NothingMove
                Me.Cls_TabPage = ClsRef_TabPage

            Catch ex As Exception

            End Try

        End Sub
        ''' <summary>
        ''' Adds the four move counts to the first constructor's values. BeforeUpCount,
        ''' AfterDownCount, SkipGroupNo, SIndexNo, GyouNo and HeaderMeiasiStyle still keep their
        ''' defaults and change only through their properties.
        ''' </summary>
        Public Sub New( _
                ByRef CtrlRef As Control, _
                ByVal IntVal_Style As NSD_CM_Ctrl_Style, _
                ByVal IntVal_IndexNo As Integer, _
                ByVal BlnVal_Move As Boolean, _
                ByVal BlnVal_NothingMove As Boolean, _
                ByRef ClsRef_TabPage As TabPage, _
                ByVal IntVal_BeforeMoveCount As Integer, _
                ByVal IntVal_BeforeMoveSkipCount As Integer, _
                ByVal IntVal_AfterMoveCount1 As Integer, _
                ByVal IntVal_AfterMoveCount2 As Integer _
           )

            Try
                Me.IntCls_IndexNo = IntVal_IndexNo
                Me.Cls_Ctrl = CtrlRef
                Me.IntCls_CtrlStyle = IntVal_Style
                Me.BlnCls_Move = BlnVal_Move
                Me.BlnCls_NothingMove = BlnVal_NothingMove
                Me.Cls_TabPage = ClsRef_TabPage
                Me.IntCls_BeforeMoveCount = IntVal_BeforeMoveCount
                Me.IntCls_BeforeMoveSkipCount = IntVal_BeforeMoveSkipCount
                Me.IntCls_AfterMoveCount1 = IntVal_AfterMoveCount1
                Me.IntCls_AfterMoveCount2 = IntVal_AfterMoveCount2

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Slot number used by SetSkipList, and by the TextBox Ctrl+Home/End search, for Meisai and
        ''' Footer entries; AddControl passes it straight through.
        ''' </summary>
        Private IntCls_IndexNo As Integer
        ''' <summary>
        ''' コントロールのインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IndexNo() As Integer
            Get
                Return Me.IntCls_IndexNo
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_IndexNo = value
            End Set
        End Property

        ''' <summary>
        ''' Slot number for Unknown and Header entries in SetSkipList, and the start slot for every
        ''' ComboBox and CheckBox Ctrl+Home/End search. No constructor sets it, so it is 0 until
        ''' assigned.
        ''' </summary>
        Private IntCls_SIndexNo As Integer
        ''' <summary>
        ''' 全体のインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SIndexNo() As Integer
            Get
                Return Me.IntCls_SIndexNo
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_SIndexNo = value
            End Set
        End Property

        ''' <summary>
        ''' When False, CtrlSelect refuses the entry, so scans pass over it; the entry's own key
        ''' presses are still handled.
        ''' </summary>
        Private BlnCls_Move As Boolean
        ''' <summary>
        ''' 対象フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Move() As Boolean
            Get
                Return Me.BlnCls_Move
            End Get
            Set(ByVal value As Boolean)
                Me.BlnCls_Move = value
            End Set
        End Property

        ''' <summary>
        ''' Read only by TextBox_KeyDown. With empty text and this flag False, Enter uses
        ''' AfterMoveCount2; otherwise it uses AfterMoveCount1.
        ''' </summary>
        Private BlnCls_NothingMove As Boolean = False
        ''' <summary>
        ''' NonMoveフラグ（文字が入力されている場合に移動をさせない）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NothingMove() As Boolean
            Get
                Return Me.BlnCls_NothingMove
            End Get
            Set(ByVal value As Boolean)
                Me.BlnCls_NothingMove = value
            End Set
        End Property

        ''' <summary>
        ''' The control whose KeyDown is hooked and which CtrlSelect focuses. Cls_CtrlList keeps the
        ''' control that was given to AddControl, and key presses are matched against that list.
        ''' </summary>
        Private Cls_Ctrl As Control = Nothing
        ''' <summary>
        ''' コントロール
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ctrl() As Control
            Get
                Return Me.Cls_Ctrl
            End Get
            Set(ByVal value As Control)
                Me.Cls_Ctrl = value
            End Set
        End Property

        ''' <summary>
        ''' Chooses which KeyDown handler SetEvents attaches; the default is the TextBox handler.
        ''' </summary>
        Private IntCls_CtrlStyle As NSD_CM_Ctrl_Style = NSD_CM_Ctrl_Style.Style_TextBox
        ''' <summary>
        ''' コントロール型
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CtrlStyle() As NSD_CM_Ctrl_Style
            Get
                Return Me.IntCls_CtrlStyle
            End Get
            Set(ByVal value As NSD_CM_Ctrl_Style)
                Me.IntCls_CtrlStyle = value
            End Set
        End Property

        ''' <summary>
        ''' The page brought to the front when the control is not Visible during a scan. With
        ''' Nothing, a hidden control is refused.
        ''' </summary>
        Private Cls_TabPage As TabPage = Nothing
        ''' <summary>
        ''' タブ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CtrlTabPage() As TabPage
            Get
                Return Me.Cls_TabPage
            End Get
            Set(ByVal value As TabPage)
                Me.Cls_TabPage = value
            End Set
        End Property

        ''' <summary>
        ''' Offset of the first entry tried by Up in TextBox_KeyDown: 1 means the previous entry,
        ''' and 2 skips one, so from index 6 the scan starts at 4. It is ignored when BeforeUpCount
        ''' is non-zero.
        ''' </summary>
        Private IntCls_BeforeMoveCount As Integer = 1
        ''' <summary>
        ''' 事前移動数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BeforeMoveCount() As Integer
            Get
                Return Me.IntCls_BeforeMoveCount
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_BeforeMoveCount = value
            End Set
        End Property

        ''' <summary>
        ''' Stride for the Up search, used only together with a non-zero BeforeUpCount.
        ''' </summary>
        Private IntCls_BeforeMoveSkipCount As Integer = 0
        ''' <summary>
        ''' 事前スキップ移動数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BeforeMoveSkipCount() As Integer
            Get
                Return Me.IntCls_BeforeMoveSkipCount
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_BeforeMoveSkipCount = value
            End Set
        End Property

        ''' <summary>
        ''' Forward offset for Enter in TextBox_KeyDown when the box holds text or NothingMove is
        ''' True.
        ''' </summary>
        Private IntCls_AfterMoveCount1 As Integer = 1
        ''' <summary>
        ''' 事後移動数第一
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AfterMoveCount1() As Integer
            Get
                Return Me.IntCls_AfterMoveCount1
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_AfterMoveCount1 = value
            End Set
        End Property

        ''' <summary>
        ''' Forward offset for Enter in TextBox_KeyDown when the box is empty and NothingMove is
        ''' False.
        ''' </summary>
        Private IntCls_AfterMoveCount2 As Integer = 1
        ''' <summary>
        ''' 事後移動数第二
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AfterMoveCount2() As Integer
            Get
                Return Me.IntCls_AfterMoveCount2
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_AfterMoveCount2 = value
            End Set
        End Property

        ''' <summary>
        ''' When non-zero, it replaces BeforeMoveCount as the Up offset and turns on the
        ''' BeforeMoveSkipCount stride.
        ''' </summary>
        Private IntCls_BeforeUpCount As Integer = 0
        ''' <summary>
        ''' Up移動数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BeforeUpCount() As Integer
            Get
                Return Me.IntCls_BeforeUpCount
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_BeforeUpCount = value
            End Set
        End Property

        ''' <summary>
        ''' When non-zero, the Down key in a TextBox, but not Enter, uses this offset instead of
        ''' AfterMoveCount1 or AfterMoveCount2.
        ''' </summary>
        Private IntCls_AfterDownCount As Integer = 0
        ''' <summary>
        ''' Down移動数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AfterDownCount() As Integer
            Get
                Return Me.IntCls_AfterDownCount
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_AfterDownCount = value
            End Set
        End Property

        ''' <summary>
        ''' Tells whether the KeyDown handler should be attached; the default property of
        ''' NSD_C_MoveInfo sets it together with SetEvents. Writing it here directly changes only
        ''' the flag.
        ''' </summary>
        Private BlnCls_Enabled As Boolean = True
        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enabled() As Boolean
            Get
                Return Me.BlnCls_Enabled
            End Get
            Set(ByVal value As Boolean)
                Me.BlnCls_Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' 0 when no handler is attached and 1 after SetEvents has attached one; SetEvents relies
        ''' on exactly these two values.
        ''' </summary>
        Private IntCls_AddHandlerCount As Integer = 0
        ''' <summary>
        ''' イベント追加数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddHandlerCount() As Integer
            Get
                Return Me.IntCls_AddHandlerCount
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_AddHandlerCount = value
            End Set
        End Property

        ''' <summary>
        ''' -1 means no group, and then Ctrl+Home/End do nothing for the entry. Entries sharing any
        ''' other number form one jump group.
        ''' </summary>
        Private IntCls_SkipGroupNo As Integer = -1
        ''' <summary>
        ''' SkipGroupNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SkipGroupNo() As Integer
            Get
                Return Me.IntCls_SkipGroupNo
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_SkipGroupNo = value
            End Set
        End Property

        ''' <summary>
        ''' Chooses SIndexNo (Unknown, Header) or IndexNo (Meisai, Footer) as the slot in
        ''' SetSkipList. The TextBox Ctrl+Home/End search also jumps only to entries with the same
        ''' value.
        ''' </summary>
        Private IntCls_HeaderMeiasiStyle As NSD_CM_HEADER_MEISAI_STYLE = NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown
        ''' <summary>
        ''' ヘッダー部or明細部への登録
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderMeiasiStyle() As NSD_CM_HEADER_MEISAI_STYLE
            Get
                Return Me.IntCls_HeaderMeiasiStyle
            End Get
            Set(ByVal value As NSD_CM_HEADER_MEISAI_STYLE)
                Me.IntCls_HeaderMeiasiStyle = value
            End Set
        End Property

        ''' <summary>
        ''' Compared only in the TextBox Ctrl+Home/End search, and only for Meisai entries in a skip
        ''' group above 1, which limits jumps to entries with the same GyouNo.
        ''' </summary>
        Private IntCls_GyouNo As Integer = 0
        ''' <summary>
        ''' 行数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GyouNo() As Integer
            Get
                Return Me.IntCls_GyouNo
            End Get
            Set(ByVal value As Integer)
                Me.IntCls_GyouNo = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' カーソルキー移動対象ターゲットコントロール情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRoot("CMMIL")> _
    Public Class NSD_CM_MoveInfo_List

        ''' <summary>
        ''' リスト
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("Items", Order:=0)> _
        Public List() As NSD_CM_MoveInfo = Nothing

        ''' <summary>
        ''' カーソルキー移動制御インデックス情報
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public IndexNo() As Integer = Nothing

        ''' <summary>
        ''' カーソルキー移動制御インデックス設定ファイル名称
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public FileName As String = Nothing

    End Class

    ''' <summary>
    ''' カーソルキー移動対象ターゲットコントロール情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRoot("CMMI")> _
    Public Class NSD_CM_MoveInfo
        Implements ICloneable

        ''' <summary>
        ''' 移動状態
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N000", Order:=0)> _
        Public IntCls_MoveStateNo As Integer = 0

        ''' <summary>
        ''' コントロールのインデックス
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N001", Order:=1)> _
        Public IntCls_IndexNo As Integer = 0

        ''' <summary>
        ''' 移動可否フラグ
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N002", Order:=2)> _
        Public BlnCls_Move As Boolean = False

        ''' <summary>
        ''' 後続移動数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N003", Order:=3)> _
        Public IntCls_AfterMoveCount As Integer = 1

        ''' <summary>
        ''' ヘッダー部or明細部への登録
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N004", Order:=4)> _
        Public IntCls_HeaderMeisaiStyle As NSD_CM_HEADER_MEISAI_STYLE = NSD_CM_HEADER_MEISAI_STYLE.Style_Unknown

        ''' <summary>
        ''' 明細部行数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N005", Order:=5)> _
        Public IntCls_MeisaiGyouNo As Integer = 0

        ''' <summary>
        ''' Up移動数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N006", Order:=6)> _
        Public IntCls_BeforeUpCount As Integer = 0

        ''' <summary>
        ''' Down移動数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N007", Order:=7)> _
        Public IntCls_AfterDownCount As Integer = 0

        ''' <summary>
        ''' NonMoveフラグ（文字が入力されている場合に移動をさせない）
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N008", Order:=8)> _
        Public BlnCls_NothingMove As Boolean = False

        ''' <summary>
        ''' 事前スキップ移動数
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("N009", Order:=9)> _
        Public IntCls_BeforeMoveSkipCount As Integer = 0

        ''' <summary>
        ''' Every field of NSD_CM_MoveInfo is an Integer, Boolean or enum, so MemberwiseClone gives
        ''' a fully independent copy. The XmlElement attributes give each field a short element name
        ''' and a fixed order under the CMMI root. NSD_CM_MoveInfo_List writes its array as repeated
        ''' Items elements under CMMIL and leaves IndexNo and FileName out of the XML.
        ''' </summary>
        Public Function Clone() As NSD_CM_MoveInfo
            Return CType(Me.MemberwiseClone(), NSD_CM_MoveInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation that returns the typed Clone as Object, so code using
        ''' the class directly gets an NSD_CM_MoveInfo without a cast.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' カーソルキー移動対象コントロール定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_CM_Ctrl_Style
        ''' <summary>
        ''' Selects TextBox_KeyDown, which casts the sender to TextBox, so only TextBox controls
        ''' should use this style.
        ''' </summary>
        Style_TextBox = 0
        ''' <summary>
        ''' Selects ComboBox_KeyDown: Enter-only forward movement, with the arrow keys left to the
        ''' control.
        ''' </summary>
        Style_ComboBox = 1
        ''' <summary>
        ''' Selects CheckBox_KeyDown, which makes no unchecked casts and so accepts any control
        ''' type.
        ''' </summary>
        Style_CheckBox = 2
    End Enum

    ''' <summary>
    ''' カーソルキー移動対象ヘッダー部OR明細部定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_CM_HEADER_MEISAI_STYLE
        ''' <summary>
        ''' Implicit values continue from 0, so Header is 1, Meisai 2 and Footer 3. Unknown and
        ''' Header are placed by SIndexNo, Meisai and Footer by IndexNo.
        ''' </summary>
        Style_Unknown = 0
        Style_Header
        ''' <summary>
        ''' In the TextBox Ctrl+Home/End search, Meisai entries in a skip group above 1 are also
        ''' matched on GyouNo.
        ''' </summary>
        Style_Meisai
        Style_Footer '' フッタ部の定義
    End Enum

End Class
