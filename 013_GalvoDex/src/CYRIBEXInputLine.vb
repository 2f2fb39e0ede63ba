''' <summary>
''' A user control for one input row. It stores the row's values (header ID, row number, style code
''' and name, amount) and exposes its child text boxes and buttons through enum-indexed properties.
''' It can draw a solid border around itself and change the row-number label colour when focus
''' enters or leaves. It passes clicks on its three buttons on to listeners as its own events, with
''' the row as sender. Paint and Move read the border flag, and Enter and Leave rewrite it when
''' focus-driven borders are on.
''' </summary>
Public Class NSDInputLine


    '---------------------------------------------------------
    'インデックス定義
    Public Enum NSDTextIndex
        ''' <summary>
        ''' Members number from 0 in order (Index_LinkID = 0 through Index_InputLastDay = 8). The
        ''' names after them are aliases with the same values, so Kin equals Index_Money (4) and
        ''' IndexNoMeisai equals Index_InputLastDay (8). Index_UseKind (7) has no alias.
        ''' </summary>
        Index_LinkID
        Index_GyouNo
        Index_KBN
        Index_StyleName
        Index_Money
        Index_Date1
        Index_Memo
        Index_UseKind
        Index_InputLastDay
        '入金明細の項目名 (呼び出し側の名前)
        IndexNo = Index_LinkID
        GyouNo = Index_GyouNo
        KBn = Index_KBN
        KBnText = Index_StyleName
        Kin = Index_Money
        TegataDay = Index_Date1
        MeisaiMemo = Index_Memo
        IndexNoMeisai = Index_InputLastDay
    End Enum
    Public Enum NSDButtonIndex
        ''' <summary>
        ''' Index_Help = 0, Index_Write = 1, Index_DayHelp = 2. KBnHelp, KBnWrite and Tegata are
        ''' aliases of these three values.
        ''' </summary>
        Index_Help
        Index_Write
        Index_DayHelp
        KBnHelp = Index_Help
        KBnWrite = Index_Write
        Tegata = Index_DayHelp
    End Enum


    '---------------------------------------------------------
    'event
    Public Event Control_Help_ButtonClick As System.EventHandler
    ''' <summary>
    ''' These events are raised only from Btn_Click, with this row, not the button, as sender.
    ''' </summary>
    Public Event Control_Write_ButtonClick As System.EventHandler
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    '---------------------------------------------------------

    '変数定義
    Private BlnCls_FocusChangeBorderLine As Boolean = False             'FocusでBorder変化制御
    ''' <summary>
    ''' Paint and Move read this border flag. Enter and Leave overwrite it when
    ''' BlnCls_FocusChangeBorderLine is True, so a value set through BorderLine lasts only until the
    ''' next focus change.
    ''' </summary>
    Private BlnCls_BorderLine As Boolean = False
    Private Cls_BorderColor As Color = Color.Black
    Private BlnCls_FocusChaneGyoNoColor As Boolean = False             'Focusで行番色変化制御
    Private Cls_ActivedGyoNoColor As Color = Color.Blue
    Private Cls_DeactivedGyoNoColor As Color = Color.Black
    ''' <summary>
    ''' These value fields are plain storage with no effect on the display. Only the GyoNo setter
    ''' also updates a control.
    ''' </summary>
    Private IntCls_AtamagakiID As Integer = 0                          'Atamagaki.ID
    Private IntCls_GyoNo As Integer = 0                                '行No
    Private IntCls_Style As Integer = 0                                'Styleコード
    Private IntCls_Money As Integer = 0                                '金額
    Private StrCls_StyleName As String = Nothing                       'Style名称
    '---------------------------------------------------------

    'property
    '行ID
    Public Property AtamagakiID() As Integer
        Get
            Return IntCls_AtamagakiID
        End Get
        Set(ByVal value As Integer)
            IntCls_AtamagakiID = value
        End Set
    End Property

    '行金額
    Public Property Money() As Integer
        Get
            Return IntCls_Money
        End Get
        Set(ByVal value As Integer)
            IntCls_Money = value
        End Set
    End Property

    'Styleコード
    Public Property Style() As Integer
        Get
            Return IntCls_Style
        End Get
        Set(ByVal value As Integer)
            IntCls_Style = value
        End Set
    End Property

    'Style名称
    Public Property StyleName() As String
        Get
            Return StrCls_StyleName
        End Get
        Set(ByVal value As String)
            StrCls_StyleName = value
        End Set
    End Property


    '行番Activeで色変化するか否か
    Public Property FocusChaneGyoNoColor() As Boolean
        Get
            Return BlnCls_FocusChaneGyoNoColor
        End Get
        Set(ByVal value As Boolean)
            BlnCls_FocusChaneGyoNoColor = value
        End Set
    End Property

    '行番Active時の行番色
    Public Property ActivedGyoNoColor() As Color
        Get
            Return Cls_ActivedGyoNoColor
        End Get
        Set(ByVal value As Color)
            Cls_ActivedGyoNoColor = value
        End Set
    End Property

    '行番Deactive時の行番色
    Public Property DeactivedGyoNoColor() As Color
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
        Set(ByVal value As Color)
            Cls_DeactivedGyoNoColor = value
        End Set
    End Property

    '行番セット
    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal value As Integer)
            IntCls_GyoNo = value
            ' The setter copies the number into the label text, so GyoNo = 3 shows "3". Writing
            ' IntCls_GyoNo directly would leave the label unchanged.
            Lbl_GyouNo.Text = CStr(IntCls_GyoNo)
        End Set
    End Property

    '行番ForeColorセット
    Public Property GyoNoForColor() As Color
        Get
            ' This property has no backing field and works on the label directly. When
            ' FocusChaneGyoNoColor is True, Enter and Leave replace this colour with the active or
            ' inactive colour.
            Return Lbl_GyouNo.ForeColor
        End Get
        Set(ByVal value As Color)
            Lbl_GyouNo.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not repaint. The border appears or disappears on the next Paint, for
    ''' example after a Move or a Refresh.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_BorderLine = value
        End Set
    End Property


    Public Property BorderColor() As Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As Color)
            Cls_BorderColor = value
        End Set
    End Property

    '行単位のBorder：Focus時
    Public Property FocusChangeBorderLine() As Boolean
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_FocusChangeBorderLine = value
        End Set
    End Property


    'テキストボックスプロパティ
    Default Public Property Ctrl_Txt(ByVal IntVal_Index As CYRIBEXTextIndex) As TextBox
        Get
            ' This is the default property, so row(index) returns a text box. An index matching
            ' none of the cases returns Nothing.
            Dim ObjCtrl As TextBox = Nothing
            Select Case IntVal_Index
                Case CYRIBEXTextIndex.Index_LinkID
                    ObjCtrl = Txt_LinkID
                Case CYRIBEXTextIndex.Index_GyouNo
                    ObjCtrl = Txt_GyouNo
                Case CYRIBEXTextIndex.Index_KBN
                    ObjCtrl = Txt_Kbn
                Case CYRIBEXTextIndex.Index_StyleName
                    ObjCtrl = Txt_StyleName
                Case CYRIBEXTextIndex.Index_Money
                    ObjCtrl = Txt_Money
                Case CYRIBEXTextIndex.Index_Date1
                    ObjCtrl = Txt_Day1
                Case CYRIBEXTextIndex.Index_Memo
                    ObjCtrl = Txt_Memo
                Case CYRIBEXTextIndex.Index_UseKind
                    ObjCtrl = Txt_UseKind
                Case CYRIBEXTextIndex.Index_InputLastDay
                    ObjCtrl = Txt_DataInputLastDay
            End Select
            Return ObjCtrl
        End Get
        Set(ByVal value As TextBox)
            ' The setter only repoints the field to another TextBox and does not add it to the
            ' Controls collection. An index matching no case is ignored.
            Select Case IntVal_Index
                Case CYRIBEXTextIndex.Index_LinkID
                    Txt_LinkID = value
                Case CYRIBEXTextIndex.Index_GyouNo
                    Txt_GyouNo = value
                Case CYRIBEXTextIndex.Index_KBN
                    Txt_Kbn = value
                Case CYRIBEXTextIndex.Index_StyleName
                    Txt_StyleName = value
                Case CYRIBEXTextIndex.Index_Money
                    Txt_Money = value
                Case CYRIBEXTextIndex.Index_Date1
                    Txt_Day1 = value
                Case CYRIBEXTextIndex.Index_Memo
                    Txt_Memo = value
                Case CYRIBEXTextIndex.Index_UseKind
                    Txt_UseKind = value
                Case CYRIBEXTextIndex.Index_InputLastDay
                    Txt_DataInputLastDay = value
            End Select
        End Set
    End Property


    'ボタンプロパティ
    Public Property Ctrl_Btn(ByVal IntVal_Index As CYRIBEXButtonIndex) As Button
        Get
            ' An index that matches no case returns Nothing.
            Dim ObjCtrl As Button = Nothing
            Select Case IntVal_Index
                Case CYRIBEXButtonIndex.Index_Help
                    ObjCtrl = Btn_Help
                Case CYRIBEXButtonIndex.Index_Write
                    ObjCtrl = Btn_Write
                Case CYRIBEXButtonIndex.Index_DayHelp
                    ObjCtrl = Btn_DayHelp
            End Select
            Return ObjCtrl
        End Get
        Set(ByVal value As Button)
            ' Btn_Click is bound to these fields with Handles, so assigning a new button moves the
            ' Click handling onto it.
            Select Case IntVal_Index
                Case CYRIBEXButtonIndex.Index_Help
                    Btn_Help = value
                Case CYRIBEXButtonIndex.Index_Write
                    Btn_Write = value
                Case CYRIBEXButtonIndex.Index_DayHelp
                    Btn_DayHelp = value
            End Select
        End Set
    End Property

    '境界線の描画
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Any exception during painting is swallowed here, so a drawing error leaves the row
        ' unbordered and does not stop it.
        Try
            '境界線をつけるか否か
            If BlnCls_BorderLine = True Then
                ' The border is drawn along the edge of the whole client area as a solid line in
                ' the chosen colour.
                Dim rc As Rectangle = Me.ClientRectangle
                Dim stl As ButtonBorderStyle = ButtonBorderStyle.Solid
                ControlPaint.DrawBorder(e.Graphics, rc, Cls_BorderColor, stl)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CYRIBEXInputLine_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            '境界線をつけるか否か
            If BlnCls_BorderLine = True Then
                ' Refresh forces a Paint so the border is redrawn at the new position. With the
                ' border off, no extra repaint is done.
                Me.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            ' Turning the flag on and then refreshing makes Paint draw the border at once, while
            ' focus is inside the row.
            If BlnCls_FocusChangeBorderLine = True Then
                BlnCls_BorderLine = True
                Me.Refresh()
            End If

            If BlnCls_FocusChaneGyoNoColor = True Then
                ' The label colour changes only when colour switching is enabled. Otherwise
                ' whatever GyoNoForColor set stays.
                Lbl_GyouNo.ForeColor = Cls_ActivedGyoNoColor
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' Clearing the flag before Refresh makes the repaint draw nothing, so the focus
                ' border disappears when focus leaves the row.
                BlnCls_BorderLine = False
                Me.Refresh()
            End If

            If BlnCls_FocusChaneGyoNoColor = True Then
                ' This restores the inactive colour, which defaults to black unless
                ' DeactivedGyoNoColor was changed.
                Lbl_GyouNo.ForeColor = Cls_DeactivedGyoNoColor
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Click(ByVal sender As Object, _
           ByVal e As System.EventArgs) _
           Handles Btn_Help.Click, Btn_Write.Click, Btn_DayHelp.Click

        Try
            ' Each button is matched by reference to the current field. The original EventArgs are
            ' passed on unchanged, and exceptions thrown by subscribers are swallowed by the Catch
            ' below.
            If sender Is Btn_Help Then
                RaiseEvent Control_Help_ButtonClick(Me, e)
            ElseIf sender Is Btn_Write Then
                RaiseEvent Control_Write_ButtonClick(Me, e)
            ElseIf sender Is Btn_DayHelp Then
                RaiseEvent Control_DayHelp_ButtonClick(Me, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

   End Class
