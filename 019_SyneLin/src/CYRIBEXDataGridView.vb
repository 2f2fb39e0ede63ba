' Lets chosen runs of cells in a row be painted as one merged cell, and lets Enter move like Tab.
' Callers register spans with AddColSpanInfo and switch on ColSpan. CellPainting then checks every
' registered span for each cell. It paints the whole merged area when it reaches a span's leftmost
' cell and suppresses default painting for the other cells that span covers. ClearColSpanInfo
' drops all spans and returns the grid to default painting. Enter-as-Tab applies only when the
' serial number given to the constructor or SetInitNo equals the class constant.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Public Class CYRIBEXDataGridView
    Inherits DataGridView
    ''' <summary>
    ''' Enter is remapped to Tab only while StrCls_SerialNumber equals this value.
    ''' </summary>
    Private Const CstStrPrv_SerialNumber As String = "DATAGRIDVIEW-SERIAL-NUMBER-PLACEHOLDER"
    Private StrCls_SerialNumber As String = ""       'シェリアル番号
    ''' <summary>
    ''' Master switch read by CellPainting; spans can be added while it is False, but they are not
    ''' drawn until it becomes True.
    ''' </summary>
    Private BlnCls_ColSpan As Boolean = False
    ''' <summary>
    ''' Holds CYRIBEX_DGVColSpanInfo entries. It stays Nothing until the first AddColSpanInfo call
    ''' and goes back to Nothing when cleared.
    ''' </summary>
    Private Cls_ColSpanList As System.Collections.ArrayList = Nothing

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、コントロール コンポーネントを使用するために必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Init("")
    End Sub
    Public Sub New(ByVal StrVal_SerialNo As String)
        MyBase.New()

        ' この呼び出しは、コントロール コンポーネントを使用するために必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Init(StrVal_SerialNo)
    End Sub
    ''' <summary>
    ''' Public overload with an event-handler signature; it only releases the span list, swallowing
    ''' any error, and does not dispose the control.
    ''' </summary>
    Public Overloads Sub Dispose(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'セルスパン情報、クリア
            Dispose_ColSpanInfo()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' セルスパン情報、クリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_ColSpanInfo()
        ' Setting the list to Nothing makes CellPainting fall back to default painting, because it
        ' marks cells handled only while a list exists; the next AddColSpanInfo creates a fresh
        ' list.
        Try
            If Cls_ColSpanList IsNot Nothing Then
                For i As Integer = 0 To Cls_ColSpanList.Count - 1
                    Cls_ColSpanList(i) = Nothing
                Next i
                Cls_ColSpanList.Clear()
                Cls_ColSpanList = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="StrVal_SerialNo"></param>
    ''' <remarks></remarks>
    Private Sub Init(ByVal StrVal_SerialNo As String)
        Try
            StrCls_SerialNumber = StrVal_SerialNo
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' セルスパン、可能フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ColSpan() As Boolean
        Get
            Return BlnCls_ColSpan
        End Get
        Set(ByVal value As Boolean)
            BlnCls_ColSpan = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the protected DoubleBuffered property so it can be switched from outside the
    ''' control.
    ''' </summary>
    Public Property DBuffered() As Boolean
        Get
            Return DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            DoubleBuffered = value
        End Set
    End Property

    ''' <summary>
    ''' One merged area. Int_SpanCount counts the extra columns to the right of Int_LeftColIndex, so
    ''' left 2 with span 3 covers columns 2 through 5. A row index of -1 targets the column header
    ''' row, and the text flags go unchanged to TextRenderer.
    ''' </summary>
    Public Class CYRIBEX_DGVColSpanInfo
        Public Int_RowIndex As Integer = -1
        Public Int_LeftColIndex As Integer = -1
        Public Int_SpanCount As Integer = -1
        Public Int_TextFormatFlags As TextFormatFlags
    End Class
    ''' <summary>
    ''' Runs for every cell, header cells included, and does nothing special unless ColSpan is True
    ''' and at least one span has been added.
    ''' </summary>
    Private Sub CYRIBEXDataGridView_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles Me.CellPainting
        Try
            If BlnCls_ColSpan = True Then
                ' Stays True when no span covers the cell, so the cell paints itself normally
                ' further down.
                Dim BlnLocal_InvCall_ColSpanDrawInfo As Boolean = True     '非呼出ステータス
                If Cls_ColSpanList IsNot Nothing Then
                    Dim Sender_Local = CType(sender, DataGridView)
                    Try
                        For i As Integer = 0 To Cls_ColSpanList.Count - 1
                            Dim ColSpanWk As CYRIBEX_DGVColSpanInfo = CType(Cls_ColSpanList(i), CYRIBEX_DGVColSpanInfo)
                            If ColSpanWk.Int_RowIndex = e.RowIndex Then
                                Dim SelCellIndex As Integer = e.ColumnIndex
                                ' Inclusive range: with left column 2 and span 3, cells 2 to 5
                                ' match, so each is claimed by the span but only column 2 draws
                                ' anything.
                                If SelCellIndex >= ColSpanWk.Int_LeftColIndex AndAlso SelCellIndex <= ColSpanWk.Int_LeftColIndex + ColSpanWk.Int_SpanCount Then
                                    '呼出をポイント
                                    BlnLocal_InvCall_ColSpanDrawInfo = False
                                    ' Covered cells other than the leftmost stay unpainted,
                                    ' because e.Handled is set for them without calling e.Paint.
                                    If e.ColumnIndex = ColSpanWk.Int_LeftColIndex Then
                                        Dim rectangle As Rectangle = e.CellBounds
                                        ' Widens the left cell's bounds by each following column's
                                        ' width, e.g. 80 + 60 + 60 + 60 = 260 for span 3.
                                        For j As Integer = 1 To ColSpanWk.Int_SpanCount
                                            rectangle.Width += Sender_Local.Columns(j + e.ColumnIndex).Width
                                        Next
                                        ' Background and grid-coloured border are drawn 2 pixels
                                        ' above the cell bounds; Y is restored before the text is
                                        ' drawn so the text keeps the cell's original position.
                                        rectangle.Y -= 2
                                        'セルの背景の描画
                                        Dim cellR As System.Drawing.Color
                                        ' Row index -1 is the column header row, whose background
                                        ' comes from the header default style rather than
                                        ' e.CellStyle.
                                        If e.RowIndex = -1 Then
                                            cellR = Sender_Local.ColumnHeadersDefaultCellStyle.BackColor
                                        Else
                                            cellR = e.CellStyle.BackColor
                                        End If
                                        Using backBrush = New SolidBrush(cellR)
                                            e.Graphics.FillRectangle(backBrush, rectangle)
                                            Using backPen = New Pen(Sender_Local.GridColor)
                                                e.Graphics.DrawRectangle(backPen, rectangle)
                                            End Using
                                        End Using
                                        rectangle.Y += 2

                                        ' DBNull values draw as empty text; alignment comes from
                                        ' the span's own flags, not from the cell style.
                                        TextRenderer.DrawText(e.Graphics, If(TypeOf e.Value Is DBNull, "", CStr(e.Value)), e.CellStyle.Font, rectangle, e.CellStyle.ForeColor, ColSpanWk.Int_TextFormatFlags)
                                    End If
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Cells outside every span get default painting here; setting Handled for
                    ' every cell stops the grid from painting over the merged area afterwards.
                    If BlnLocal_InvCall_ColSpanDrawInfo = True Then
                        e.Paint(e.ClipBounds, e.PaintParts)
                    End If
                    e.Handled = True

                End If



            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Changes the serial after construction; the key overrides compare it on every key press, so
    ''' the change takes effect at once.
    ''' </summary>
    Public Sub SetInitNo(ByVal StrVal_No As String)
        Try
            StrCls_SerialNumber = StrVal_No
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When the serial matches, Enter goes to ProcessTabKey with its modifier keys still in
    ''' keyData, so the current cell moves as with Tab; otherwise default handling applies.
    ''' </summary>
    <System.Security.Permissions.UIPermissionAttribute(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
            If (keyData And Keys.KeyCode) = Keys.Enter Then
                Return Me.ProcessTabKey(keyData)
            End If
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function
    ''' <summary>
    ''' Same remapping for keys the grid handles itself; e.KeyCode carries no modifier keys, so
    ''' ProcessTabKey receives plain Enter.
    ''' </summary>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
            If e.KeyCode = Keys.Enter Then
                Return Me.ProcessTabKey(e.KeyCode)
            End If
        End If
        Return MyBase.ProcessDataGridViewKey(e)
    End Function
    ''' <summary>
    ''' Cell, SpanGrid, Init
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearColSpanInfo()
        ' Removes every span at once; none of the shown members removes a single entry.
        Try
            'セルスパン情報、クリア
            Dispose_ColSpanInfo()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Cell, SpanGrid, Add
    ''' </summary>
    ''' <param name="IntVal_RowIndex"></param>
    ''' <param name="IntVal_ColIndex"></param>
    ''' <param name="IntVal_SpanCount"></param>
    ''' <remarks></remarks>
    Public Function AddColSpanInfo(IntVal_RowIndex As Integer, IntVal_ColIndex As Integer, IntVal_SpanCount As Integer, IntVal_TextFormatFlags As TextFormatFlags) As Integer
        ' Returns the new entry's position in the list (0 for the first added, 1 for the next) or
        ' -1 if anything failed. Arguments are stored unchecked, so duplicate and overlapping
        ' spans are all kept and all applied while painting.
        Dim add_row As Integer = -1
        Try
            If Cls_ColSpanList Is Nothing Then
                Cls_ColSpanList = New System.Collections.ArrayList
            End If
            Dim ColSpanWk As CYRIBEX_DGVColSpanInfo
            ColSpanWk = New CYRIBEX_DGVColSpanInfo
            ColSpanWk.Int_RowIndex = IntVal_RowIndex
            ColSpanWk.Int_LeftColIndex = IntVal_ColIndex
            ColSpanWk.Int_SpanCount = IntVal_SpanCount
            ColSpanWk.Int_TextFormatFlags = IntVal_TextFormatFlags
            add_row = Cls_ColSpanList.Add(ColSpanWk)
        Catch ex As Exception

        End Try
        Return add_row
    End Function
End Class
