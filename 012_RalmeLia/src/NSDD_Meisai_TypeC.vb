''' <summary>
''' Row of detail-entry fields that can draw a solid frame around itself and gives callers its text
''' boxes and goods buttons by SyneLinIndex. The frame state is held in BlnCls_BorderLine: Paint
''' draws from it, Move repaints while it is on, and when FocusChangeBorderLine is set, Enter and
''' Leave switch it on and off so the frame follows focus. The MS_ and Ctrl_ members of SyneLinIndex
''' share their numbers with Txt_ members, so any of these names reaches the same text box through
''' Ctrl_Txt. AtamagakiID, GyoNo and StyleNo are only stored.
''' </summary>
Public Class NSDD_Meisai_TypeC

#Region "イベント定義"

    '// Help_Button イベント定義
    Public Event Control_Help_ButtonClick As System.EventHandler
    '// DayHelp_Button イベント定義
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    '// Write_Button イベント定義
    Public Event Control_Write_ButtonClick As System.EventHandler

#End Region

#Region "列挙体定義"
    ''' <summary>
    ''' Single style value; StyleNo starts at Style_Normal (0), so a row whose style was never set
    ''' reads as this style.
    ''' </summary>
    Public Enum CYRIBEXMeisaiStyle
        Style_Normal = 0
    End Enum
    ''' <summary>
    ''' Real positions run 0 to 18, one per text box field, and later names are aliases that share a
    ''' number. For example, MS_TxtSuu equals Txt_Suu (4), and MS_TxtGoodsNo and Ctrl_HinmokuMei
    ''' both equal Txt_Goods_LinkNo (2). These numbers belong to this class only: NSDD_Meisai_TypeE
    ''' numbers its own SyneLinIndex differently.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_Suu
        Txt_Hikiai
        Txt_GenkaTanka
        Txt_GenkaKin
        Txt_BaikaTanka
        Txt_BaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        ''' <summary>
        ''' MaxIndex is the last real member (18), not an extra position, so a loop 0 To MaxIndex
        ''' visits 19 entries. A field added after Txt_DataInputLastDay needs MaxIndex moved to it.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        MS_TxtSKCode = Txt_DAtamagaki_LinkNo
        MS_GyouNo = Txt_GyouNo
        MS_TxtGoodsNo = Txt_Goods_LinkNo
        MS_TxtHinName = Txt_HinName
        MS_TxtSuu = Txt_Suu
        MS_TxtHikiate = Txt_Hikiai
        MS_TxtGenkaTanka = Txt_GenkaTanka
        MS_TxtGenkaKin = Txt_GenkaKin
        MS_TxtBaikaTanka = Txt_BaikaTanka
        MS_TxtBaikaKin = Txt_BaikaKin
        MS_txtBik = Txt_Bikou
        MS_txtUkeHacu = Txt_DataInputLastDay
        ''' <summary>
        ''' Ctrl_HinmokuMei has value 2, like Txt_Goods_LinkNo, so Ctrl_Button also accepts it and
        ''' returns the goods help and write buttons.
        ''' </summary>
        Ctrl_HinmokuMei = Txt_Goods_LinkNo
    End Enum
#End Region

#Region "クラス内変数(フィールド)定義"

    ''' <summary>
    ''' When True, Enter and Leave overwrite BlnCls_BorderLine on every focus change.
    ''' </summary>
    Dim BlnCls_FocusChangeBorderLine As Boolean = False
    ''' <summary>
    ''' Read by Paint to decide whether to draw the frame and by Move to decide whether to repaint;
    ''' set through BorderLine or by Enter and Leave.
    ''' </summary>
    Dim BlnCls_BorderLine As Boolean = False
    Dim Cls_BorderColor As System.Drawing.Color = Drawing.Color.Black
    Dim BlnCls_FocusChaneGyoNoColor As Boolean = False
    Dim Cls_ActivedGyoNoColor As System.Drawing.Color = Drawing.Color.Blue
    Dim Cls_DeactivedGyoNoColor As System.Drawing.Color = Drawing.Color.Black
    ''' <summary>
    ''' Header link id and row number are only held here for AtamagakiID and GyoNo; both start at 0.
    ''' </summary>
    Dim IntCls_AtamagakiID As Integer = 0
    Dim IntCls_GyoNo As Integer = 0
    Dim IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal
    Dim IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "クラスプロパティー設定"
    Public Property StyleNo() As CYRIBEXMeisaiStyle
        Get
            Return IntCls_StyleNo
        End Get
        Set(ByVal value As CYRIBEXMeisaiStyle)
            IntCls_StyleNo = value
        End Set
    End Property

    Public Property AtamagakiID() As Integer
        Get
            Return IntCls_AtamagakiID
        End Get
        Set(ByVal value As Integer)
            IntCls_AtamagakiID = value
        End Set
    End Property

    Public Property FocusChaneGyoNoColor() As Boolean
        Get
            Return BlnCls_FocusChaneGyoNoColor
        End Get
        Set(ByVal value As Boolean)
            BlnCls_FocusChaneGyoNoColor = value
        End Set
    End Property

    Public Property ActivedGyoNoColor() As System.Drawing.Color
        Get
            Return Cls_ActivedGyoNoColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_ActivedGyoNoColor = value
        End Set
    End Property

    Public Property DeactivedGyoNoColor() As System.Drawing.Color
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_DeactivedGyoNoColor = value
        End Set
    End Property

    Public Property GyoNoForColor() As System.Drawing.Color
        Get
            Return Drawing.Color.Black
        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal value As Integer)
            IntCls_GyoNo = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not repaint on its own; the frame changes at the next Paint, for example
    ''' after a Move or Refresh. While FocusChangeBorderLine is on, the next Enter or Leave replaces
    ''' the value set here.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_BorderLine = value
        End Set
    End Property

    Public Property BorderColor() As System.Drawing.Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_BorderColor = value
        End Set
    End Property


    ''' <summary>
    ''' Turn on to make the frame follow focus. The getter assigns to the property name instead of
    ''' using Return, which gives the same result.
    ''' </summary>
    Public Property FocusChangeBorderLine() As Boolean
        Get
            FocusChangeBorderLine = BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChangeBorderLine = Value
        End Set
    End Property

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '//////////////////////////////////////コントロール存在確認////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label
        Get
            ' Because Ctrl_Label is the default property, row(index) resolves here and not to
            ' Ctrl_Txt; this getter yields Nothing for every index.
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
        End Set
    End Property

    ''' <summary>
    ''' Maps each of the 19 index values to the text box field with the same name, and an alias
    ''' reaches the same box by its number, so Ctrl_Txt(MS_TxtBaikaKin) returns Txt_BaikaKin (9). A
    ''' number outside 0 to 18 matches no Case, so the getter returns Nothing and the setter changes
    ''' nothing.
    ''' </summary>
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox
        Get
            ' Starts as Nothing so that an index matching no Case comes back as Nothing.
            Dim Ctrls As TextBox = Nothing
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DAtamagaki_LinkNo
                    Ctrls = Txt_DAtamagaki_LinkNo
                Case SyneLinIndex.Txt_GyouNo
                    Ctrls = Txt_GyouNo
                Case SyneLinIndex.Txt_Goods_LinkNo
                    Ctrls = Txt_Goods_LinkNo
                Case SyneLinIndex.Txt_HinName
                    Ctrls = Txt_HinName
                Case SyneLinIndex.Txt_Suu
                    Ctrls = Txt_Suu
                Case SyneLinIndex.Txt_Hikiai
                    Ctrls = Txt_Hikiai
                Case SyneLinIndex.Txt_GenkaTanka
                    Ctrls = Txt_GenkaTanka
                Case SyneLinIndex.Txt_GenkaKin
                    Ctrls = Txt_GenkaKin
                Case SyneLinIndex.Txt_BaikaTanka
                    Ctrls = Txt_BaikaTanka
                Case SyneLinIndex.Txt_BaikaKin
                    Ctrls = Txt_BaikaKin
                Case SyneLinIndex.Txt_Bikou
                    Ctrls = Txt_Bikou
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Ctrls = Txt_TaxGenkaKin1
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Ctrls = Txt_TaxGenkaKin2
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Ctrls = Txt_TaxGenkaKin3
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Ctrls = Txt_TaxBaikaKin1
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Ctrls = Txt_TaxBaikaKin2
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Ctrls = Txt_TaxBaikaKin3
                Case SyneLinIndex.Txt_Memo
                    Ctrls = Txt_Memo
                Case SyneLinIndex.Txt_DataInputLastDay
                    Ctrls = Txt_DataInputLastDay
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            ' Uses the same one-to-one mapping as the getter, so a box set here is the one
            ' returned later for that index; only the field reference is reassigned.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DAtamagaki_LinkNo
                    Txt_DAtamagaki_LinkNo = value
                Case SyneLinIndex.Txt_GyouNo
                    Txt_GyouNo = value
                Case SyneLinIndex.Txt_Goods_LinkNo
                    Txt_Goods_LinkNo = value
                Case SyneLinIndex.Txt_HinName
                    Txt_HinName = value
                Case SyneLinIndex.Txt_Suu
                    Txt_Suu = value
                Case SyneLinIndex.Txt_Hikiai
                    Txt_Hikiai = value
                Case SyneLinIndex.Txt_GenkaTanka
                    Txt_GenkaTanka = value
                Case SyneLinIndex.Txt_GenkaKin
                    Txt_GenkaKin = value
                Case SyneLinIndex.Txt_BaikaTanka
                    Txt_BaikaTanka = value
                Case SyneLinIndex.Txt_BaikaKin
                    Txt_BaikaKin = value
                Case SyneLinIndex.Txt_Bikou
                    Txt_Bikou = value
                Case SyneLinIndex.Txt_TaxGenkaKin1
                    Txt_TaxGenkaKin1 = value
                Case SyneLinIndex.Txt_TaxGenkaKin2
                    Txt_TaxGenkaKin2 = value
                Case SyneLinIndex.Txt_TaxGenkaKin3
                    Txt_TaxGenkaKin3 = value
                Case SyneLinIndex.Txt_TaxBaikaKin1
                    Txt_TaxBaikaKin1 = value
                Case SyneLinIndex.Txt_TaxBaikaKin2
                    Txt_TaxBaikaKin2 = value
                Case SyneLinIndex.Txt_TaxBaikaKin3
                    Txt_TaxBaikaKin3 = value
                Case SyneLinIndex.Txt_Memo
                    Txt_Memo = value
                Case SyneLinIndex.Txt_DataInputLastDay
                    Txt_DataInputLastDay = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This row has no combo boxes to look up; every index yields Nothing.
    ''' </summary>
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)
        End Set
    End Property

    ''' <summary>
    ''' Two-level lookup, first by button kind and then by field index. Only Txt_Goods_LinkNo (2)
    ''' has buttons, a help button and a write button. Any other index or kind gives Nothing from
    ''' the getter and leaves both button fields unchanged in the setter.
    ''' </summary>
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Get
            Dim Ctrls As Button = Nothing
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Ctrls = Btn_Help_Goods_LinkNo
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Ctrls = Btn_Write_Goods_LinkNo
                    End Select
            End Select
            Return Ctrls
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            ' Routes the pair the same way as the getter, so a button set here is returned for the
            ' same kind and index.
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Btn_Help_Goods_LinkNo = value
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Btn_Write_Goods_LinkNo = value
                    End Select
            End Select
        End Set
    End Property
#End Region

#Region "Control基本イベント"

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////描画関連  イベント////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Any exception during drawing is caught and dropped, so a failed frame draw leaves the
        ' row without a frame instead of throwing from the paint cycle.
        Try
            ' With the flag off nothing extra is drawn, so a frame drawn before disappears at the
            ' next full repaint.
            If BlnCls_BorderLine = True Then
                ' The border follows the control's client area, so it frames the whole row even
                ' when only part of the control is being repainted.
                System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, Windows.Forms.ButtonBorderStyle.Solid)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' While the frame is on, a move forces an immediate repaint so Paint draws the frame again
    ''' around the client area at the new position.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            If BlnCls_BorderLine = True Then
                ' Refresh invalidates the whole control and repaints at once; Invalidate would
                ' wait for the message queue.
                Call Me.Refresh()
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter fires when focus comes into this control or any of its child boxes, so the frame
    ''' appears when any field of the row gains focus.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' Overwrites any value set through BorderLine, then repaints at once so the frame
                ' shows without a delay.
                BlnCls_BorderLine = True
                Call Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave fires only when focus goes outside the row, not when it moves between the row's own
    ''' fields, so the frame stays while the user tabs across the row.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' The flag is cleared before Refresh so the repaint draws the row without the
                ' frame.
                BlnCls_BorderLine = False
                Call Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then

            End If
        Catch ex As System.Exception
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
#End Region

#Region "HelpButtonEvent"

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
