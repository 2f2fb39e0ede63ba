''' <summary>
''' A MonthCalendar subclass that raises its own Event_DoubleClick by timing left-button presses in
''' OnMouseDown. Each left press is compared with the stored time and screen position of the
''' previous one, and a press within the system double-click time and area raises the event. After a
''' double-click the flag BlnCls_LastClickRaisedDoubleClick stays set, so a third quick press starts
''' a new pair instead of firing again. Detection and state updates run before the base MouseDown
''' handling, and any exception there is swallowed so the base call still happens.
''' </summary>
Public Class CYRIBEXCalendar

    'Monthcalendarコントロールでのクリックイベント4種 
    '　1回のクリックでは、MouseClickとMouseDownとMouseUpの3つが生成、DoubleClickの場合は次に何もなし
    Public Class CYRIBEXMonthCalendar
        Inherits MonthCalendar 'システム標準のMonthCalendarを継承
        Public Delegate Sub E_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Public Event Event_DoubleClick As E_DoubleClick
        Dim Cls_LastClickPosition As System.Drawing.Point
        Dim IntCls64_LastClickTime As Int64 = 0
        Dim BlnCls_LastClickRaisedDoubleClick As Boolean = False

        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            '親のクリックイベントを処理する前に実施
            '【ダブルクリック具合】
            '　1つめのクリックと2つめのクリックの時間差がダブルクリックの間隔設定内で、
            '　かつ位置がダブルクリックエリア内ならダブルクリックとする。
            '　エリアの判定は専用関数で行う。
            Try
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        If Not BlnCls_LastClickRaisedDoubleClick Then
                            ' DoubleClickTime is in milliseconds and Now.Ticks counts
                            ' 100-nanosecond units, so multiplying by 10000 converts. For example,
                            ' 500 ms gives 5,000,000 ticks. Because the stored time starts at 0,
                            ' the very first press can never qualify.
                            If Now.Ticks - IntCls64_LastClickTime <= Windows.Forms.SystemInformation.DoubleClickTime * 10000 Then
                                If IsInDoubleClickArea(Cls_LastClickPosition, Windows.Forms.Cursor.Position) Then
                                    BlnCls_LastClickRaisedDoubleClick = True
                                    Cls_LastClickPosition = Windows.Forms.Cursor.Position
                                    IntCls64_LastClickTime = Now.Ticks
                                    RaiseEvent Event_DoubleClick(Me, e)
                                    ' Jumping past the flag reset keeps the flag True. The next
                                    ' press therefore skips detection and only records its time
                                    ' and position.
                                    GoTo SAVE_LASTCLICK_INFO
                                End If
                            End If
                        End If
                        BlnCls_LastClickRaisedDoubleClick = False
SAVE_LASTCLICK_INFO:
                        Cls_LastClickPosition = Windows.Forms.Cursor.Position
                        IntCls64_LastClickTime = Now.Ticks
                    ' Clearing the time means a left press after another button cannot complete a
                    ' double-click with an earlier left press.
                    Case Else
                        BlnCls_LastClickRaisedDoubleClick = False
                        IntCls64_LastClickTime = 0
                End Select
            Catch ex As Exception
            End Try

            MyBase.OnMouseDown(e)
        End Sub
        'ダブルクリックエリア内か検証してくれるもの ※ダブルクリックの時間間隔は検証されていない
        Private Function IsInDoubleClickArea(ByVal Point1 As System.Drawing.Point, ByVal Point2 As System.Drawing.Point) As Boolean
            ' Both bounds are inclusive. With a 4x4 area, (100,100) and (104,97) match, while
            ' (105,100) does not.
            If Math.Abs(Point1.X - Point2.X) <= Windows.Forms.SystemInformation.DoubleClickSize.Width Then
                If Math.Abs(Point1.Y - Point2.Y) <= Windows.Forms.SystemInformation.DoubleClickSize.Height Then
                    Return True
                End If
            End If
            Return False
        End Function
        Public Sub New()
        End Sub

    End Class

End Class
