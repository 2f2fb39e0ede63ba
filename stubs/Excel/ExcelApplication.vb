'*****************************************************************
'* Stand-in for the Excel COM server "Excel.Application" (there is no Excel here).
'* Compiled into 017_Menu; NSDExcel finds it by its ProgId when CreateObject cannot
'* start Excel. It offers only the members the suite calls, keeps the cells it is
'* given, and writes them out (tab-separated text) on Workbook.SaveAs. Made visible (where
'* Excel would show its books to the user), it writes each open book the same way into
'* <temp>/ExcelStandIn/Book_<time>_<n>.txt.
'*****************************************************************
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace ExcelStandIn

    <ProgId("Excel.Application")>
    Public Class Application
        Private BlnVisible As Boolean = False
        Public Property Visible As Boolean
            Get
                Return BlnVisible
            End Get
            Set(ByVal value As Boolean)
                BlnVisible = value
                If value Then ShowBooks()
            End Set
        End Property

        ''' <summary>Writes every open book into the stand-in's folder, as Excel would show them.</summary>
        Private Sub ShowBooks()
            Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExcelStandIn")
            IO.Directory.CreateDirectory(Folder)
            For I As Integer = 0 To Workbooks.Items.Count - 1
                Workbooks.Items(I).SaveAs(IO.Path.Combine(Folder, "Book_" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & "_" & (I + 1).ToString & ".txt"))
            Next
        End Sub
        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property ActiveWindow As New Window

        Public Sub Quit()
            Workbooks.Items.Clear()
        End Sub
    End Class

    Public Class Window
        Public Property SplitRow As Integer = 0
        Public Property SplitColumn As Integer = 0
        Public Property FreezePanes As Boolean = False
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)

        ''' <summary>
        ''' Template is ignored and every book starts with a single empty "Sheet1", whereas Excel
        ''' builds the new book from the template it is given.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim Book As New Workbook(Me)
            Items.Add(Book)
            Return Book
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Owner As Workbooks
        Private ReadOnly Sheets As New List(Of Worksheet)

        Friend Sub New(ByVal Books As Workbooks)
            Owner = Books
            Sheets.Add(New Worksheet With {.Name = "Sheet1"})
        End Sub

        Public ReadOnly Property Worksheets(ByVal Index As Integer) As Worksheet
            Get
                Return Sheets(Index - 1)
            End Get
        End Property

        ''' <summary>
        ''' SaveChanges is ignored and nothing is written; in Excel, SaveChanges set to True saves
        ''' the book before closing it.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            Owner.Items.Remove(Me)
        End Sub

        ''' <summary>Writes every sheet's cells as tab-separated lines, the sheet name first.</summary>
        Public Sub SaveAs(ByVal Filename As String)
            Using W As New IO.StreamWriter(Filename, False, Text.Encoding.UTF8)
                For Each Sheet As Worksheet In Sheets
                    W.WriteLine("[" & Sheet.Name & "]")
                    For R As Integer = 1 To Sheet.MaxRow
                        Dim Cols As New List(Of String)
                        For C As Integer = 1 To Sheet.MaxCol
                            Dim V As Object = Sheet.Cell(R, C)
                            Cols.Add(If(V Is Nothing, "", V.ToString))
                        Next
                        W.WriteLine(String.Join(vbTab, Cols))
                    Next
                Next
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Friend Const AllRows As Integer = 1048576
        Friend Const AllCols As Integer = 16384
        Public Property Name As String
        Public ReadOnly Property PageSetup As New PageSetup
        Private ReadOnly Cells As New Dictionary(Of Long, Object)
        Friend MaxRow As Integer = 0
        Friend MaxCol As Integer = 0

        Friend Function Cell(ByVal Row As Integer, ByVal Col As Integer) As Object
            Dim V As Object = Nothing
            Cells.TryGetValue(CLng(Row) << 20 Or Col, V)
            Return V
        End Function

        Friend Sub SetCell(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
            Cells(CLng(Row) << 20 Or Col) = Value
            If Row > MaxRow Then MaxRow = Row
            If Col > MaxCol Then MaxCol = Col
        End Sub

        Public ReadOnly Property Range(ByVal Address As String) As Range
            Get
                Return New Range(Me, Address)
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(Me, 1, 1, Math.Max(MaxRow, 1), Math.Max(MaxCol, 1))
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, AllRows, AllCols)
            End Get
        End Property

        Public ReadOnly Property Rows(Optional ByVal Index As Object = Nothing) As Range
            Get
                If Index Is Nothing Then Return New Range(Me, 1, 1, AllRows, AllCols)
                Return New Range(Me, CInt(Index), 1, CInt(Index), AllCols)
            End Get
        End Property
    End Class

    Public Class PageSetup
        Public Property PrintTitleRows As String
    End Class

    Public Class Range
        Private ReadOnly Sheet As Worksheet
        Private ReadOnly Row1, Col1, Row2, Col2 As Integer

        Public Property NumberFormatLocal As Object
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public ReadOnly Property Interior As New Interior

        Friend Sub New(ByVal Owner As Worksheet, ByVal R1 As Integer, ByVal C1 As Integer, ByVal R2 As Integer, ByVal C2 As Integer)
            Sheet = Owner : Row1 = R1 : Col1 = C1 : Row2 = R2 : Col2 = C2
        End Sub

        ' "B3", "A2:E11" or whole columns "B:B"
        Friend Sub New(ByVal Owner As Worksheet, ByVal Address As String)
            Sheet = Owner
            Dim Parts() As String = Address.Replace("$", "").Split(":"c)
            ParseCell(Parts(0), Row1, Col1, 1)
            If Parts.Length > 1 Then
                ParseCell(Parts(1), Row2, Col2, Worksheet.AllRows)
            Else
                Row2 = Row1 : Col2 = Col1
            End If
        End Sub

        Private Shared Sub ParseCell(ByVal S As String, ByRef Row As Integer, ByRef Col As Integer, ByVal NoRow As Integer)
            Col = 0
            Dim I As Integer = 0
            Do While I < S.Length AndAlso Char.IsLetter(S(I))
                Col = Col * 26 + (AscW(Char.ToUpper(S(I))) - AscW("A"c) + 1)
                I += 1
            Loop
            Row = If(I < S.Length, CInt(S.Substring(I)), NoRow)
        End Sub

        ''' <summary>
        ''' The getter gives only the top-left cell, and a value that is not a 2-D array goes only
        ''' into the top-left cell, whereas Excel returns a 2-D array for a multi-cell range and
        ''' writes a single value into every cell of it.
        ''' </summary>
        Public Property Value As Object
            Get
                Return Sheet.Cell(Row1, Col1)
            End Get
            Set(ByVal V As Object)
                Dim Arr As Array = TryCast(V, Array)
                If Arr IsNot Nothing AndAlso Arr.Rank = 2 Then
                    For R As Integer = 0 To Arr.GetLength(0) - 1
                        For C As Integer = 0 To Arr.GetLength(1) - 1
                            Sheet.SetCell(Row1 + R, Col1 + C, Arr.GetValue(R + Arr.GetLowerBound(0), C + Arr.GetLowerBound(1)))
                        Next
                    Next
                Else
                    Sheet.SetCell(Row1, Col1, V)
                End If
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return (Row2 - Row1 + 1) * (Col2 - Col1 + 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row1, Col2)
            End Get
        End Property

        Public ReadOnly Property Address As String
            Get
                If Col1 = 1 AndAlso Col2 = Worksheet.AllCols Then Return "$" & Row1 & ":$" & Row2
                Return "$" & ColName(Col1) & "$" & Row1 & ":$" & ColName(Col2) & "$" & Row2
            End Get
        End Property

        Private Shared Function ColName(ByVal C As Integer) As String
            Dim S As String = ""
            Do While C > 0
                S = ChrW(AscW("A"c) + (C - 1) Mod 26) & S
                C = (C - 1) \ 26
            Loop
            Return S
        End Function

        ''' <summary>
        ''' A fresh Border on every call, so settings made through it are kept nowhere; Excel
        ''' returns the border of that edge of the range.
        ''' </summary>
        Public ReadOnly Property Borders(ByVal Index As Object) As Border
            Get
                Return New Border
            End Get
        End Property

        ''' <summary>
        ''' Empty body, so no border is drawn, unlike Excel, which outlines the range.
        ''' </summary>
        Public Sub BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As Object = Nothing)
        End Sub

        ''' <summary>
        ''' Does nothing here; Excel resizes the columns or rows to fit their contents.
        ''' </summary>
        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Border
        Public Property LineStyle As Object
        Public Property Weight As Object
        Public Property Color As Object
    End Class

    Public Class Interior
        Public Property Color As Object
        Public Property Pattern As Object
    End Class

End Namespace
