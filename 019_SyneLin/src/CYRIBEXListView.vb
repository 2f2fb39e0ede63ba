' Extends the Windows Forms ListView with click-to-sort columns, native header sort arrows, access
' to column text alignment and a header mouse event. When ColumnClickSort is on and
' ListViewItemSorter holds a CYRIBEXListViewItemComparer, a column click hands the column to the
' comparer and sorts. It then moves the arrow from the previously clicked column to the new one
' through header messages sent with SendMessage. SetCompareMode creates that comparer when no
' sorter is set, and the comparer uses per-column modes to compare text, integers or dates.
' WndProc turns button presses reported by child windows into ColumnHeaderClick events before
' default processing runs. Writes to DBuffered change double buffering only when the stored serial
' number matches the class constant.
Partial Public Class CYRIBEXListView
    Inherits System.Windows.Forms.ListView
    Private Const CstStrPrv_SerialNumber As String = "SERIAL_NUMBER_PLACEHOLDER"
    ''' <summary>
    ''' Set by the constructors and by SetInitNo; the DBuffered setter acts only when this equals
    ''' CstStrPrv_SerialNumber.
    ''' </summary>
    Private StrCls_SerialNumber As String = ""

    'タイトルクリック時の並べ替え
    Private BlnCls_ColumnClickSort As Boolean = False
    'クリックされたヘッダーの番号
    Private IntCls_ColumnClickNo As Integer = -1
    ''' <summary>
    ''' Column that held the sort arrow before the latest click, copied in ColumnClick just before
    ''' IntCls_ColumnClickNo is replaced; it stays -1 after the first sorted click.
    ''' </summary>
    Private IntCls_ColumnClickNoBk As Integer = -1

    Private BlnCls_DrawRefresh As Boolean = False

    ''' <summary>
    ''' Same message value as CYRIBEXWndProc.LVM_GETHEADER (&amp;H1000 + 31);
    ''' SetListViewColumnSortMark uses this copy to fetch the header handle.
    ''' </summary>
    Public Const LVM_GETHEADER As Integer = &H101F
    Public Const HDM_SETIMAGELIST As Integer = &H1208
    Public Const LVCFMT_IMAGE As Integer = &H800

    ''' <summary>
    ''' Sequential layout keeps the fields in the native LVCOLUMN order, so LVM_GETCOLUMN and
    ''' LVM_SETCOLUMN can read and write it through the ByRef SendMessage overload; ColumnTextAlign
    ''' only fills mask and fmt.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=8, CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Public Structure LVCOLUMN
        Public mask As UInteger
        Public fmt As Integer
        Public cx As Integer
        Public pszText As IntPtr
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
        Public cxMin As Integer
        Public csDefault As Integer
        Public csIdeal As Integer
    End Structure

    ''' <summary>
    ''' Selects whether ColumnTextAlign reads the column format into its ByRef argument or writes
    ''' that argument to the column.
    ''' </summary>
    Public Enum CYRIBEX_LV_GETVALUE As Integer
        VALUE_GET = 0
        VALUE_SET = 1
    End Enum
    Public Enum CYRIBEX_LVM As Integer
        LVM_GETCOLUMN = 4191
        LVM_SETCOLUMN = 4192
    End Enum
    ''' <summary>
    ''' Mask bits that tell LVM_GETCOLUMN and LVM_SETCOLUMN which LVCOLUMN fields are valid; only
    ''' LVCF_FMT is used here.
    ''' </summary>
    Public Enum CYRIBEX_LVCF As Integer
        LVCF_FMT = 1
        LVCF_WIDTH = 2
        LVCF_TEXT = 4
        LVCF_SUBITEM = 8
        LVCF_IMAGE = 16
        LVCF_ORDER = 32
    End Enum
    ''' <summary>
    ''' The low two bits (LVCFMT_JUSTIFYMASK) hold the alignment, so a format read by
    ''' ColumnTextAlign can carry image flags on top of it.
    ''' </summary>
    Public Enum CYRIBEX_LVCFMT As Integer
        LVCFMT_LEFT = 0
        LVCFMT_RIGHT = 1
        LVCFMT_CENTER = 2
        LVCFMT_JUSTIFYMASK = 3
        LVCFMT_IMAGE = 2048
        LVCFMT_BITMAP_ON_RIGHT = 4096
        LVCFMT_COL_HAS_IMAGES = 32768
    End Enum
    Public Structure LVITEM
        Dim mask As UInteger
        Dim iItem As Integer
        Dim iSubItem As Integer
        Dim state As UInteger
        Dim stateMask As UInteger
        Dim pszText As IntPtr
        Dim cchTextMax As Integer
        Dim iImage As Integer
        Dim lParam As IntPtr
        Dim iIndent As Integer
        Dim iGroupId As Integer
        Dim cColumns As UInteger
        Dim puColumns As IntPtr

    End Structure
    Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
    Private Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure
    ''' <summary>
    ''' Message numbers checked in WndProc; the button values are compared with the WParam of
    ''' WM_PARENTNOTIFY.
    ''' </summary>
    Private Enum CYRIBEXWndProc
        WM_PARENTNOTIFY = &H210
        WM_LBUTTONDOWN = &H201
        WM_MBUTTONDOWN = &H207
        WM_RBUTTONDOWN = &H204
        LVM_GETHEADER = &H1000 + 31
        LVM_GETITEM = &H1000 + 5
    End Enum
    ''' <summary>
    ''' Three overloads of one user32 entry point: plain integers for fetching the header handle,
    ''' and ByRef structures that are marshaled in and back out so the control can fill LVCOLUMN or
    ''' HD_ITEM fields; the HD_ITEM form turns a nonzero result into True.
    ''' </summary>
    Public Declare Unicode Function SendMessage Lib "User32.dll" Alias "SendMessage" (ByVal hWnd As System.IntPtr, ByVal Msg As Integer, wParam As Integer, lParam As Integer) As System.IntPtr
    Public Declare Unicode Function SendMessage Lib "User32" Alias "SendMessage" (ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As LVCOLUMN) As System.IntPtr
    Public Declare Unicode Function SendMessage Lib "User32" Alias "SendMessage" (ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wParam As System.Int32, ByRef lParam As HD_ITEM) As Boolean

    ''' <summary>
    ''' Shared by all instances, so RefreshColumnInfo on one list view replaces the entries seen by
    ''' every other.
    ''' </summary>
    Private Shared Cls_ColumnsInfoList As System.Collections.ArrayList = Nothing
    ''' <summary>
    ''' IComparer for ListView.Sort: compares the subitem text at Column according to Mode and
    ''' negates the result for Descending.
    ''' </summary>
    Public Class CYRIBEXListViewItemComparer
        Implements IComparer
        Public Enum ComparerMode
            [String]
            [Integer]
            DateTime
        End Enum
        Private IntCls_Column As Integer
        Private IntCls_Order As SortOrder = SortOrder.None
        Private IntCls_Mode As ComparerMode
        Private IntCls_ColumnModes As ComparerMode()
        ''' <summary>
        ''' Assigning the current column again flips Ascending and Descending, while a new column
        ''' keeps the current order; for example, column 2 Ascending set to 2 gives Descending, and
        ''' then set to 3 sorts column 3 Descending. None is never flipped.
        ''' </summary>
        Public Property Column() As Integer
            Get
                Return (IntCls_Column)
            End Get
            Set(ByVal value As Integer)
                If (IntCls_Column = value) Then
                    Select Case (IntCls_Order)
                        Case SortOrder.Ascending : IntCls_Order = SortOrder.Descending
                                                    Exit Select
                        Case SortOrder.Descending : IntCls_Order = SortOrder.Ascending : Exit Select
                    End Select
                End If
                IntCls_Column = value
            End Set
        End Property
        Public Property Order() As SortOrder
            Get
                Return (IntCls_Order)
            End Get
            Set(ByVal value As SortOrder)
                IntCls_Order = value
            End Set
        End Property
        Public Property Mode() As ComparerMode
            Get
                Return (IntCls_Mode)
            End Get
            Set(ByVal value As ComparerMode)
                IntCls_Mode = value
            End Set
        End Property
        ''' <summary>
        ''' Optional modes indexed by column number; when set, Compare overwrites Mode on every
        ''' call.
        ''' </summary>
        Public WriteOnly Property ColumnModes() As ComparerMode()
            Set(ByVal value As ComparerMode())
                IntCls_ColumnModes = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to column 0, ascending, string comparison; the first assignment of None is
        ''' overwritten at once.
        ''' </summary>
        Public Sub New()
            IntCls_Order = SortOrder.None
            IntCls_Column = 0
            IntCls_Order = SortOrder.Ascending
            IntCls_Mode = ComparerMode.String
        End Sub
        Public Sub New(ByVal col As Integer, ByVal ord As SortOrder, ByVal cmod As ComparerMode)
            IntCls_Order = SortOrder.None
            IntCls_Column = col
            IntCls_Order = ord
            IntCls_Mode = cmod
        End Sub

        ''' <summary>
        ''' SortOrder.None is 0, so the If treats it as false and every pair compares equal. Integer
        ''' and DateTime modes parse the subitem text and throw on text that does not parse, as does
        ''' a missing subitem at Column, which aborts Sort.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim IntLoc_CompareNo As Integer = 0
            If (IntCls_Order) Then
                Dim ListVIXLoc As ListViewItem = CType(x, ListViewItem)
                Dim ListVIYLoc As ListViewItem = CType(y, ListViewItem)
                ' A per-column mode is written back into Mode and kept after the call. A column
                ' past the end of ColumnModes uses String.
                If Not IntCls_ColumnModes Is Nothing Then
                    If (IntCls_ColumnModes.Length > IntCls_Column) Then
                        IntCls_Mode = IntCls_ColumnModes(IntCls_Column)
                    Else
                        IntCls_Mode = ComparerMode.String
                    End If
                End If
                Select Case (IntCls_Mode)
                    Case ComparerMode.String
                        ' Culture-sensitive text comparison, so "10" sorts before "9" here, unlike
                        ' in Integer mode.
                        IntLoc_CompareNo = String.Compare(ListVIXLoc.SubItems.Item(IntCls_Column).Text,
                                                          ListVIYLoc.SubItems.Item(IntCls_Column).Text)
                        Exit Select
                    Case ComparerMode.Integer
                        IntLoc_CompareNo = Integer.Parse(ListVIXLoc.SubItems.Item(IntCls_Column).Text).CompareTo( _
                                           Integer.Parse(ListVIYLoc.SubItems.Item(IntCls_Column).Text))
                        Exit Select
                    Case ComparerMode.DateTime
                        IntLoc_CompareNo = DateTime.Compare( _
                                           DateTime.Parse(ListVIXLoc.SubItems.Item(IntCls_Column).Text), _
                                           DateTime.Parse(ListVIYLoc.SubItems.Item(IntCls_Column).Text))
                        Exit Select
                End Select
                ' Negating after the mode switch reverses every mode the same way: a result of 1
                ' becomes -1.
                If (Me.IntCls_Order = SortOrder.Descending) Then
                    IntLoc_CompareNo = -IntLoc_CompareNo
                End If
            End If
            Return (IntLoc_CompareNo)
        End Function
    End Class
    Public Delegate Sub ColumnHeaderClickEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ColumnHeaderClick As ColumnHeaderClickEventHandler
    Public Sub New()
        ' この呼び出しは、 Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Passes an empty serial number; SetInitNo can assign one afterwards.
        Me.Init("")
    End Sub
    Public Sub New(ByVal StrVal_SerialNo As String)
        ' この呼び出しは、 Windows フォーム デザイナで必要です。
        InitializeComponent()
        Me.Init(StrVal_SerialNo)
    End Sub

    Private Sub Init(ByVal StrVal_SerialNo As String)
        Try
            StrCls_SerialNumber = StrVal_SerialNo
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads DoubleBuffered directly, but a write is dropped silently unless the stored serial
    ''' number equals CstStrPrv_SerialNumber.
    ''' </summary>
    Public Property DBuffered() As Boolean
        Get
            Return (Me.DoubleBuffered)
        End Get
        Set(ByVal value As Boolean)
            If (StrCls_SerialNumber = CstStrPrv_SerialNumber) Then
                Me.DoubleBuffered = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Must be True for ColumnClick to sort and draw sort arrows; it starts False.
    ''' </summary>
    Public Property ColumnClickSort() As Boolean
        Get
            Return (Me.BlnCls_ColumnClickSort)
        End Get
        Set(ByVal value As Boolean)
            Me.BlnCls_ColumnClickSort = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the serial number given at construction, which decides whether later DBuffered
    ''' writes take effect.
    ''' </summary>
    Public Sub SetInitNo(ByVal StrVal_No As String)
        Try
            StrCls_SerialNumber = StrVal_No
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs a new comparer with these modes only when ListViewItemSorter is empty; when a
    ''' sorter is already assigned, the modes are ignored.
    ''' </summary>
    Public Sub SetCompareMode(ByVal ClsVal_Mode As CYRIBEXListViewItemComparer.ComparerMode())
        Try
            If (Me.ListViewItemSorter Is Nothing) Then
                ListViewItemSorter = New CYRIBEXListViewItemComparer
                CType(ListViewItemSorter, CYRIBEXListViewItemComparer).ColumnModes = ClsVal_Mode
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Values line up with SortOrder (None 0, Ascending 1, Descending 2), so ColumnClick can cast
    ''' the comparer's Order straight to this enum.
    ''' </summary>
    Public Enum CYRIBEX_LV_ITEM_SORT As Integer
        SORT_NOTHING = 0
        SORT_UP = 1
        SORT_DOWN = 2
    End Enum

    ''' <summary>
    ''' The W forms are the Unicode header messages used with HD_ITEM.
    ''' </summary>
    Public Enum CYRIBEX_HDM As Integer
        HDM_FIRST = &H1200
        HDM_GETITEMCOUNT = HDM_FIRST
        HDM_INSERTITEMA = (HDM_FIRST + 1)
        HDM_INSERTITEMW = (HDM_FIRST + 10)
        HDM_DELETEITEM = (HDM_FIRST + 2)
        HDM_GETITEMA = (HDM_FIRST + 3)
        HDM_GETITEMW = (HDM_FIRST + &HB)
        HDM_SETITEMA = (HDM_FIRST + 4)
        HDM_SETITEMW = (HDM_FIRST + &HC)
        HDM_LAYOUT = (HDM_FIRST + 5)
        HDM_HITTEST = (HDM_FIRST + 6)
        HDM_GETITEMRECT = (HDM_FIRST + 7)
        HDM_SETIMAGELIST = (HDM_FIRST + 8)
        HDM_GETIMAGELIST = (HDM_FIRST + 9)
        HDM_ORDERTOINDEX = (HDM_FIRST + 15)
        HDM_CREATEDRAGIMAGE = (HDM_FIRST + 16)
        HDM_GETORDERARRAY = (HDM_FIRST + 17)
        HDM_SETORDERARRAY = (HDM_FIRST + 18)
        HDM_SETHOTDIVIDER = (HDM_FIRST + 19)
    End Enum
    Public Enum CYRIBEX_HDI As Integer
        HDI_WIDTH = &H1
        HDI_HEIGHT = &H1
        HDI_TEXT = &H2
        HDI_FORMAT = &H4
        HDI_LPARAM = &H8
        HDI_BITMAP = &H10
        HDI_IMAGE = &H20
        HDI_DI_SETITEM = &H40
        HDI_ORDER = &H80
    End Enum
    Public Enum CYRIBEX_HDF As Integer
        HDF_LEFT = &H0
        HDF_RIGHT = &H1
        HDF_CENTER = &H2
        HDF_JUSTIFYMASK = &H3
        HDF_RTLREADING = &H4
        HDF_OWNERDRAW = &H8000
        HDF_STRING = &H4000
        HDF_BITMAP = &H2000
        HDF_BITMAP_ON_RIGHT = &H1000
        HDF_IMAGE = &H800
        HDF_SORTDOWN = &H200
        HDF_SORTUP = &H400
    End Enum
    ''' <summary>
    ''' Passed ByRef to header messages; only mask and fmt are set here, and HDM_GETITEMW fills fmt.
    ''' </summary>
    Public Structure HD_ITEM
        Public mask As UInteger
        Public cxy As Integer
        Public pszText As IntPtr
        Public hbm As IntPtr
        Public cchTextMax As Integer
        Public fmt As Integer
        Public lParam As IntPtr
        Public iImage As Integer
        Public iOrder As Integer

    End Structure

    ''' <summary>
    ''' Reads the current header format first so alignment and other flags survive, then swaps only
    ''' the arrow bits. Returns False when there is no header handle, when the read fails or when an
    ''' exception is swallowed; otherwise returns the HDM_SETITEMW result.
    ''' </summary>
    Private Function SetListViewColumnSortMark(ByVal IntVal_ColumnNo As Integer, _
                    ByVal IntVal_SortNo As CYRIBEX_LV_ITEM_SORT) As Boolean

        SetListViewColumnSortMark = False
        Try
            'タイトルのハンドルを取得
            Dim IntLoc_Head As System.IntPtr = _
                SendMessage(Handle, LVM_GETHEADER, 0, 0)
            If IntLoc_Head.Equals(IntPtr.Zero) = False Then
                'タイトル(ヘッダー)項目の取得
                Dim ClsLoc_HD_ITEM As HD_ITEM = New HD_ITEM  'ヘッダー情報
                'ListViewからHeaderセクション情報を取得
                ClsLoc_HD_ITEM.mask = CUInt(CYRIBEX_HDI.HDI_FORMAT) 'Formatを指定
                'Item情報設定
                If SendMessage(IntLoc_Head, CInt(CYRIBEX_HDM.HDM_GETITEMW), IntVal_ColumnNo, ClsLoc_HD_ITEM) Then
                    ' &H600 is HDF_SORTDOWN (&H200) plus HDF_SORTUP (&H400), so both arrows are
                    ' cleared before one is set; SORT_NOTHING leaves the column without an arrow.
                    ClsLoc_HD_ITEM.fmt = ClsLoc_HD_ITEM.fmt And (Not &H600) 'HDF_SORTDOWN と HDF_SORTUP を解除
                    Select Case IntVal_SortNo
                        Case CYRIBEX_LV_ITEM_SORT.SORT_UP
                            ClsLoc_HD_ITEM.fmt = ClsLoc_HD_ITEM.fmt Or CYRIBEX_HDF.HDF_SORTUP
                            Exit Select
                        Case CYRIBEX_LV_ITEM_SORT.SORT_DOWN
                            ClsLoc_HD_ITEM.fmt = ClsLoc_HD_ITEM.fmt Or CYRIBEX_HDF.HDF_SORTDOWN
                            Exit Select
                    End Select
                    SetListViewColumnSortMark = SendMessage(IntLoc_Head, CInt(CYRIBEX_HDM.HDM_SETITEMW), IntVal_ColumnNo, ClsLoc_HD_ITEM)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Per-column record of sort style and visual state, starting as SORT_NOTHING and Normal;
    ''' RefreshColumnInfo creates the instances.
    ''' </summary>
    Public Class CYRIBEXListView_ColumsInfo
        Private Int_SortStyle As CYRIBEX_LV_ITEM_SORT = CYRIBEX_LV_ITEM_SORT.SORT_NOTHING
        Public Property SortStyle() As CYRIBEX_LV_ITEM_SORT
            Get
                Return Int_SortStyle
            End Get
            Set(ByVal value As CYRIBEX_LV_ITEM_SORT)
                Int_SortStyle = value
            End Set
        End Property
        Public Enum CYRIBEX_Colums_Item_State
            Normal = 0
            Pressed = 1
            Hot = 2
        End Enum
        Private Int_ItemState As CYRIBEX_Colums_Item_State = CYRIBEX_Colums_Item_State.Normal
        Public Property ItemState() As CYRIBEX_Colums_Item_State
            Get
                Return Int_ItemState
            End Get
            Set(ByVal value As CYRIBEX_Colums_Item_State)
                Int_ItemState = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Creates the shared list on first use, then replaces all entries with fresh defaults, one per
    ''' current column, so earlier states are lost; with no columns the list ends empty.
    ''' </summary>
    Public Sub RefreshColumnInfo()
        Try
            If Cls_ColumnsInfoList Is Nothing Then
                Cls_ColumnsInfoList = New System.Collections.ArrayList
            End If
            Cls_ColumnsInfoList.Clear()
            For Intx As Integer = 0 To Columns.Count - 1
                Dim Cls As New CYRIBEXListView_ColumsInfo
                Cls_ColumnsInfoList.Add(Cls)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' An index at or past Columns.Count is ignored and leaves the ByRef value unchanged. The
    ''' format is always read first; on VALUE_SET the passed value replaces the whole fmt, including
    ''' any image flags that were read.
    ''' </summary>
    Public Sub ColumnTextAlign(ByVal IntVal_GET As CYRIBEX_LV_GETVALUE, _
                 ByVal IntVal_ColumsIndex As Integer, _
                 ByRef IntVal_LVCFM As CYRIBEX_LVCFMT)
        Try
            If (IntVal_ColumsIndex < Me.Columns.Count) Then
                Dim ClsLoc_Column As LVCOLUMN = New LVCOLUMN()
                ClsLoc_Column.mask = CYRIBEX_LVCF.LVCF_FMT
                SendMessage(Me.Handle, CYRIBEX_LVM.LVM_GETCOLUMN, IntVal_ColumsIndex, ClsLoc_Column)
                Select Case IntVal_GET
                    Case CYRIBEX_LV_GETVALUE.VALUE_GET
                        IntVal_LVCFM = ClsLoc_Column.fmt
                        Exit Select
                    Case CYRIBEX_LV_GETVALUE.VALUE_SET
                        ClsLoc_Column.fmt = CInt(IntVal_LVCFM)
                        SendMessage(Me.Handle, CYRIBEX_LVM.LVM_SETCOLUMN, IntVal_ColumsIndex, ClsLoc_Column)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when sorting is enabled and the sorter is this comparer. If Sort throws, column,
    ''' order and mode are restored and the exception is rethrown to the outer Try, which swallows
    ''' it, so the arrows stay as they were.
    ''' </summary>
    Private Sub CYRIBEXListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Try
            If Me.BlnCls_ColumnClickSort = True Then
                If (TypeOf Me.ListViewItemSorter Is CYRIBEXListViewItemComparer) Then
                    Dim ClsLoc_Comparer As CYRIBEXListViewItemComparer = CType(Me.ListViewItemSorter, CYRIBEXListViewItemComparer)
                    Dim IntLoc_OldColumn As Integer = ClsLoc_Comparer.Column
                    Dim IntLoc_OldOrder As SortOrder = ClsLoc_Comparer.Order
                    Dim IntLoc_OldMode As CYRIBEXListViewItemComparer.ComparerMode = ClsLoc_Comparer.Mode
                    ' Setting the same column again flips the order inside the comparer, so a
                    ' repeated click reverses the sort.
                    ClsLoc_Comparer.Column = e.Column
                    Try
                        Me.Sort()
                    Catch exSort As Exception
                        ClsLoc_Comparer.Column = IntLoc_OldColumn
                        ClsLoc_Comparer.Order = IntLoc_OldOrder
                        ClsLoc_Comparer.Mode = IntLoc_OldMode
                        Throw
                    End Try
                    'クリックされたヘッダーの番号を記録
                    IntCls_ColumnClickNoBk = IntCls_ColumnClickNo
                    ' The old arrow is cleared only when a different column was sorted before; on
                    ' a repeated click the next call just switches the arrow direction.
                    If (IntCls_ColumnClickNo <> -1) Then
                        If IntCls_ColumnClickNo <> e.Column Then
                            SetListViewColumnSortMark(IntCls_ColumnClickNo, CYRIBEX_LV_ITEM_SORT.SORT_NOTHING)
                        End If
                    End If
                    IntCls_ColumnClickNo = e.Column
                    ' Ascending (1) draws SORT_UP, Descending (2) draws SORT_DOWN and None (0)
                    ' clears the arrow.
                    SetListViewColumnSortMark(IntCls_ColumnClickNo, CType(CType(Me.ListViewItemSorter, CYRIBEXListViewItemComparer).Order, CYRIBEX_LV_ITEM_SORT))
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raises ColumnHeaderClick for left, right and middle presses reported by WM_PARENTNOTIFY,
    ''' which the list view receives when a button is pressed over a child window such as its
    ''' header. Base processing always runs afterwards, even if a handler throws.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            Select Case m.Msg
                Case CYRIBEXWndProc.WM_PARENTNOTIFY

                    ' LParam packs X in the low 16 bits and Y in the high 16 bits, and
                    ' Point(Integer) splits them the same way, giving coordinates in the list
                    ' view's client area.
                    Dim LocPoint As New Point(m.LParam.ToInt32) '座標求める
                    ' WParam is compared as a whole with the button messages; the event always
                    ' reports one click and a wheel delta of zero.
                    Select Case m.WParam.ToInt32

                        Case CYRIBEXWndProc.WM_LBUTTONDOWN
                            RaiseEvent ColumnHeaderClick(Me, New MouseEventArgs(MouseButtons.Left, 1, LocPoint.X, LocPoint.Y, 0))

                        Case CYRIBEXWndProc.WM_RBUTTONDOWN
                            RaiseEvent ColumnHeaderClick(Me, New MouseEventArgs(MouseButtons.Right, 1, LocPoint.X, LocPoint.Y, 0))
                        Case CYRIBEXWndProc.WM_MBUTTONDOWN
                            RaiseEvent ColumnHeaderClick(Me, New MouseEventArgs(MouseButtons.Middle, 1, LocPoint.X, LocPoint.Y, 0))

                    End Select
            End Select

        Catch ex As Exception
        End Try
        MyBase.WndProc(m)
    End Sub
End Class
