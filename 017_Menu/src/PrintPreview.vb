''' <summary>
''' A print-preview window that shows a PrintDocument in PPC_1 and offers a zoom menu, an optional
''' page spinner, and closing by button or by a configurable key. Callers set printer name, paper
''' size, title, page options and Event_PrintPage before the form loads; Event_PrintPage creates the
''' document on demand and attaches the handler. Load applies the printer and paper settings again,
''' binds the document to the preview and restores the zoom saved in Mdl_SystemMain. Zoom menu
''' choices go through one shared routine that updates the preview and check marks, and after
''' loading also saves the zoom back to Mdl_SystemMain. FormClosed detaches handlers and disposes
''' the spinner, and every handler and helper here discards its own exceptions.
''' </summary>
Public Class PrintPreview

    ''' <summary>
    ''' Load puts each zoom menu item at the index of its member and tags it with that index, and
    ''' LS_ToolStripMenuItem_Click_Sub matches the tag against these members, so a new member also
    ''' needs a larger ReDim and a new Case.
    ''' </summary>
    Public Enum NSD_LS_ZOOM_No
        LS_Auto
        LS_500
        LS_400
        LS_300
        LS_200
        LS_150
        LS_100
        LS_75
        LS_50
        LS_25
        LS_10
    End Enum

    Private StrCls_PrinterName As String = Nothing
    Private Cls_PaperSize As Printing.PaperSize = Nothing

    Private StrCls_BackImageFileName As String = Nothing
    Private Cls_LS_Menu As ToolStripMenuItem() = Nothing
    Private Cls_PD As Printing.PrintDocument = Nothing
    ''' <summary>
    ''' Kept so that RemoveHandler can later be given the same delegate that was attached.
    ''' </summary>
    Private IntCls_Event_PrintPage As System.Drawing.Printing.PrintPageEventHandler = Nothing
    Private StrCls_Title As String = Nothing
    Private BlnCls_PageCount As Boolean = False
    Private IntCls_MaxPageCount As Integer = 0
    Private Cls_NUD As NumericUpDown = Nothing
    Private Cls_ToolStripNumeric As ToolStripControlHost
    Private IntCls_CancelKey As Keys = Keys.Escape
    ''' <summary>
    ''' Stays False until the end of Load, so the zoom set up during loading does not overwrite the
    ''' zoom saved in Mdl_SystemMain.
    ''' </summary>
    Private Bln_PrintPreview_Change As Boolean = False


    Public Property BackImageFile() As String
        Get
            Return StrCls_BackImageFileName
        End Get
        Set(ByVal value As String)
            StrCls_BackImageFileName = value
        End Set
    End Property

    ''' <summary>
    ''' The setter makes sure a document exists and detaches the previous handler before attaching
    ''' the new one, so assigning twice does not run two handlers per page.
    ''' </summary>
    Public Property Event_PrintPage As Printing.PrintPageEventHandler
        Get
            Return IntCls_Event_PrintPage
        End Get
        Set(ByVal value As Printing.PrintPageEventHandler)
            SetInit_PD()
            RemoveHandler_PrintPage()

            IntCls_Event_PrintPage = value
            AddHandler Cls_PD.PrintPage, IntCls_Event_PrintPage
        End Set
    End Property

    ''' <summary>
    ''' Set this before Event_PrintPage, because the handler is attached to whichever document
    ''' exists when Event_PrintPage is assigned.
    ''' </summary>
    Public Property PDocument As Printing.PrintDocument
        Get
            Return Cls_PD
        End Get
        Set(ByVal value As Printing.PrintDocument)
            Cls_PD = value
        End Set
    End Property

    Public Property PrinterName As String
        Get
            Return StrCls_PrinterName
        End Get
        Set(ByVal value As String)
            StrCls_PrinterName = value
        End Set
    End Property

    Public Property PaperSize As Printing.PaperSize
        Get
            Return Cls_PaperSize
        End Get
        Set(ByVal value As Printing.PaperSize)
            Cls_PaperSize = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return StrCls_Title
        End Get
        Set(ByVal value As String)
            StrCls_Title = value
        End Set
    End Property

    ''' <summary>
    ''' When True, Load adds a page spinner to the tool strip.
    ''' </summary>
    Public Property PageCount() As Boolean
        Get
            Return BlnCls_PageCount
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PageCount = value
        End Set
    End Property
    ''' <summary>
    ''' Load raises any value of zero or less to 1 before using it as the spinner maximum.
    ''' </summary>
    Public Property MaxPageCount() As Integer
        Get
            Return IntCls_MaxPageCount
        End Get
        Set(ByVal value As Integer)
            IntCls_MaxPageCount = value
        End Set
    End Property

    Public Property CancelKey() As Keys
        Get
            Return IntCls_CancelKey
        End Get
        Set(value As Keys)
            IntCls_CancelKey = value
        End Set
    End Property


    Private Sub PrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If String.IsNullOrEmpty(StrCls_Title) = False Then
                Text = StrCls_Title
            End If
            PPC_1.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles))

            ' An upper bound of 10 gives 11 slots, indexes 0 to 10, one for each NSD_LS_ZOOM_No
            ' member.
            ReDim Cls_LS_Menu(10)

            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_Auto) = LS_ToolStripMenuItem_Auto
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_500) = LS_ToolStripMenuItem_500
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_400) = LS_ToolStripMenuItem_400
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_300) = LS_ToolStripMenuItem_300
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_200) = LS_ToolStripMenuItem_200
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_150) = LS_ToolStripMenuItem_150
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_100) = LS_ToolStripMenuItem_100
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_75) = LS_ToolStripMenuItem_75
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_50) = LS_ToolStripMenuItem_50
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_25) = LS_ToolStripMenuItem_25
            Cls_LS_Menu(NSD_LS_ZOOM_No.LS_10) = LS_ToolStripMenuItem_10

            ' The Tag holds the index as an Integer for the Select Case in
            ' LS_ToolStripMenuItem_Click_Sub. The Auto selection that follows runs while
            ' Bln_PrintPreview_Change is still False, so it changes only the preview and the check
            ' marks.
            For i As Integer = 0 To Cls_LS_Menu.Length - 1
                Cls_LS_Menu(i).Tag = i
                AddHandler Cls_LS_Menu(i).Click, AddressOf LS_ToolStripMenuItem_Click
            Next

            '初期設定
            LS_ToolStripMenuItem_Click_Sub(Cls_LS_Menu(NSD_LS_ZOOM_No.LS_Auto))

            ' Run again here so a printer name or paper size set after Event_PrintPage still
            ' reaches the document before PPC_1 renders it.
            SetInit_PD()
            PPC_1.Document = Cls_PD

            ' Makes the preview regenerate its pages from the document just assigned.
            PPC_1.InvalidatePreview()

            With Me

                If BlnCls_PageCount = True Then
                    With Close_ToolStripButton
                        ' The Close button is removed and added back so that the spinner sits
                        ' before it at the end of the strip.
                        ToolStrip1.Items.Remove(Close_ToolStripButton)

                        Cls_NUD = New NumericUpDown
                        With Cls_NUD
                            .TextAlign = HorizontalAlignment.Left
                            ' Keeps Value = 1 inside the range; with MaxPageCount 0, Maximum would
                            ' become 0 and setting Value to 1 would fail. Maximum is set before
                            ' Value for the same reason.
                            If IntCls_MaxPageCount <= 0 Then
                                IntCls_MaxPageCount = 1
                            End If
                            .Maximum = IntCls_MaxPageCount
                            .Value = 1
                            .Minimum = 1
                        End With

                        AddHandler Cls_NUD.ValueChanged, AddressOf NUD_Page_ValueChanged

                        Cls_ToolStripNumeric = New ToolStripControlHost(Cls_NUD)
                        ToolStrip1.Items.Add(Cls_ToolStripNumeric)
                        ToolStrip1.Items.Add(Close_ToolStripButton)

                    End With
                End If

                ' Replaces the Auto zoom chosen above with the last saved setting; Zoom is set
                ' only when auto zoom is off, because setting Zoom turns AutoZoom off.
                PPC_1.AutoZoom = Mdl_SystemMain.BlnPub_PrintPreview_AutoZoom

                If Mdl_SystemMain.BlnPub_PrintPreview_AutoZoom = False Then
                    PPC_1.Zoom = Mdl_SystemMain.SngPub_PrintPreview_Rate
                End If

            End With

            ' From here on, zoom menu choices are written back to Mdl_SystemMain.
            Bln_PrintPreview_Change = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the document only if none exists, and copies printer name and paper size only when
    ''' they were given, so an empty name or a Nothing paper size keeps the document's defaults.
    ''' </summary>
    Private Sub SetInit_PD()
        Try
            'PrintDocumentの初期化
            If Cls_PD Is Nothing Then
                Cls_PD = New Printing.PrintDocument
            End If

            If String.IsNullOrEmpty(StrCls_PrinterName) = False Then
                Cls_PD.PrinterSettings.PrinterName = StrCls_PrinterName
            End If

            If Cls_PaperSize Is Nothing = False Then
                Cls_PD.DefaultPageSettings.PaperSize = Cls_PaperSize
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PrintPreview_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The spinner host is taken out of the strip before disposal, and the spinner's
            ' handler is removed before the spinner itself is disposed.
            If Cls_ToolStripNumeric Is Nothing = False Then
                ToolStrip1.Items.Remove(Cls_ToolStripNumeric)
                Cls_ToolStripNumeric.Dispose()
                Cls_ToolStripNumeric = Nothing
            End If

            If Cls_NUD Is Nothing = False Then
                RemoveHandler Cls_NUD.ValueChanged, AddressOf NUD_Page_ValueChanged
                Cls_NUD.Dispose()
                Cls_NUD = Nothing
            End If

            For i As Integer = 0 To Cls_LS_Menu.Length - 1
                RemoveHandler Cls_LS_Menu(i).Click, AddressOf LS_ToolStripMenuItem_Click
                Cls_LS_Menu(i) = Nothing
            Next

            Cls_LS_Menu = Nothing

            ' Detaches the caller's PrintPage handler so the document no longer refers to it after
            ' the window closes.
            RemoveHandler_PrintPage()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RemoveHandler_PrintPage()
        Try
            ' Clearing the stored delegate makes the Event_PrintPage getter return Nothing
            ' afterwards and keeps a second call from removing it again.
            If IntCls_Event_PrintPage Is Nothing = False Then
                RemoveHandler Cls_PD.PrintPage, IntCls_Event_PrintPage
                IntCls_Event_PrintPage = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PrintPreview_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Compares the pressed key with CancelKey, Escape unless changed, and closes the
            ' window on a match.
            If IntCls_CancelKey = e.KeyCode Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "プレビュー系"

    Private Sub LS_ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            LS_ToolStripMenuItem_Click_Sub(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts the clicked item's Tag into a zoom: for example the 75 item has Tag 7, which
    ''' matches LS_75, giving AutoZoom False and Zoom 0.75; the Auto item sets AutoZoom True and
    ''' leaves Zoom unchanged.
    ''' </summary>
    Private Sub LS_ToolStripMenuItem_Click_Sub(sender As Object)
        Try
            Dim ToolStripMenuItem_OCR As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

            Dim Bln_AutoZoom As Boolean = False
            Dim Sng_Zoom As Single = 0

            Select Case ToolStripMenuItem_OCR.Tag
                Case NSD_LS_ZOOM_No.LS_Auto
                    Bln_AutoZoom = True
                Case NSD_LS_ZOOM_No.LS_500
                    Sng_Zoom = 5
                Case NSD_LS_ZOOM_No.LS_400
                    Sng_Zoom = 4
                Case NSD_LS_ZOOM_No.LS_300
                    Sng_Zoom = 3
                Case NSD_LS_ZOOM_No.LS_200
                    Sng_Zoom = 2
                Case NSD_LS_ZOOM_No.LS_150
                    Sng_Zoom = 1.5
                Case NSD_LS_ZOOM_No.LS_100
                    Sng_Zoom = 1
                Case NSD_LS_ZOOM_No.LS_75
                    Sng_Zoom = 0.75
                Case NSD_LS_ZOOM_No.LS_50
                    Sng_Zoom = 0.5
                Case NSD_LS_ZOOM_No.LS_25
                    Sng_Zoom = 0.25
                Case NSD_LS_ZOOM_No.LS_10
                    Sng_Zoom = 0.1
            End Select

            PPC_1.AutoZoom = Bln_AutoZoom

            If Bln_AutoZoom = False Then
                PPC_1.Zoom = Sng_Zoom
            End If

            If Bln_PrintPreview_Change = True Then
                ' Reads back from PPC_1 rather than the local values, so in Auto mode the saved
                ' rate is whatever zoom the control currently has.
                Mdl_SystemMain.BlnPub_PrintPreview_AutoZoom = PPC_1.AutoZoom
                Mdl_SystemMain.SngPub_PrintPreview_Rate = PPC_1.Zoom
            End If

            '見た目変更
            For i As Integer = 0 To Cls_LS_Menu.Length - 1
                ' Equals compares the item references, so only the clicked item stays checked and
                ' the menu behaves like a set of radio choices.
                If Cls_LS_Menu(i).Equals(sender) Then
                    Cls_LS_Menu(i).Checked = True
                Else
                    Cls_LS_Menu(i).Checked = False
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Close_ToolStripButton_Click(sender As Object, e As EventArgs) Handles Close_ToolStripButton.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PPC_1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles PPC_1.PreviewKeyDown
        Try
            ' Same check as PrintPreview_KeyDown, for keys that arrive at the preview control.
            If IntCls_CancelKey = e.KeyCode Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_Page_ValueChanged(sender As Object, e As EventArgs)
        Try
            ' The spinner counts from 1 and StartPage from 0, so a spinner value of 3 sets
            ' StartPage 2 and shows the third page.
            Dim PageCount As Integer = Convert.ToInt32(DirectCast(sender, NumericUpDown).Value)
            PPC_1.StartPage = PageCount - 1
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
