'*****************************************************************
'* NSDExcel : Excel への出力
'*   Excel は CreateObject("Excel.Application") で起動し、遅延バインディングで操作する。
'*   COM の無い環境では、同じ ProgId を持つ読み込み済みのクラス（stubs/Excel の代替）を使う。
'*****************************************************************
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Holds the one Excel application object that SetSplit, Visible and ExcelEnd call into, so
''' LoadExcel must succeed first or those calls fall into their empty Catch blocks. Workbooks and
''' sheets are handed to the caller through ByRef parameters and should be given back to Close so
''' they are released.
''' </summary>
Public Class NSDExcel
    Implements IDisposable

    Private Const StrCstCls_ProgId As String = "Excel.Application"

    ''' <summary>
    ''' Stays Nothing until LoadExcel succeeds, and ReleaseObject sets it back to Nothing in
    ''' ExcelEnd and Dispose.
    ''' </summary>
    Private Obj_Excel As Object = Nothing       'Excel.Application

#Region "Excel の定数"
    ''' <summary>ワークブックのテンプレート</summary>
    Public Enum XlWBATemplate As Integer
        ''' <summary>
        ''' Passed to Workbooks.Add so the new workbook starts with a single worksheet.
        ''' </summary>
        xlWBATWorksheet = -4167
    End Enum

    ''' <summary>幅・高さの自動調整の対象</summary>
    Public Enum AUTOFIT_STYLE As Integer
        ''' <summary>
        ''' Values used only by AutoFit to choose the Columns or Rows collection; they are not Excel
        ''' constants.
        ''' </summary>
        COL = 0     '列の幅
        ROW = 1     '行の高さ
    End Enum

    ''' <summary>水平位置</summary>
    Public Enum XlHAlign As Integer
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum

    ''' <summary>垂直位置</summary>
    Public Enum XlVAlign As Integer
        xlVAlignCenter = -4108
    End Enum

    ''' <summary>罫線の位置</summary>
    Public Enum XlBordersIndex As Integer
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    ''' <summary>罫線の種類</summary>
    Public Enum XlLineStyle As Integer
        xlContinuous = 1
        xlDot = -4118
        xlLineStyleNone = -4142
    End Enum

    ''' <summary>罫線の太さ</summary>
    Public Enum XlBorderWeight As Integer
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
    End Enum

    ''' <summary>塗りつぶしの網</summary>
    Public Enum XlPattern As Integer
        xlPatternGray16 = 17
    End Enum
#End Region

    ''' <summary>
    ''' Excel を起動します（非表示のまま）
    ''' </summary>
    Public Function LoadExcel() As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' The inner Try catches only a CreateObject failure and falls back to reflection. A
            ' failure there or in setting Visible reaches the outer Catch, which drops the object
            ' and returns False.
            Try
                Obj_Excel = CreateObject(StrCstCls_ProgId)
            Catch ex As Exception
                'COM で起動できない環境では、同じ ProgId のクラスを探す
                Obj_Excel = CreateProgIdObject(StrCstCls_ProgId)
            End Try
            If Obj_Excel IsNot Nothing Then
                Obj_Excel.Visible = False
                BlnRtn = True
            End If
        Catch ex As Exception
            Obj_Excel = Nothing
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' ワークブックを作成し、その最初のワークシートを返します
    ''' </summary>
    Public Function CreateWorkBook(ByRef ObjRef_Book As Object, ByRef ObjRef_Sheet As Object, ByVal IntVal_Template As XlWBATemplate) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' If LoadExcel has not succeeded, this late-bound call throws and False is returned.
            ' Worksheets uses a 1-based index, so 1 is the first sheet.
            ObjRef_Book = Obj_Excel.Workbooks.Add(IntVal_Template)
            ObjRef_Sheet = ObjRef_Book.Worksheets(1)
            BlnRtn = True
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' 列・行番号(1～)から A1 形式の範囲を返します
    ''' 列2・行2 が 0 の場合は1セル("B3")、行が 0 の場合は列全体("B:B")
    ''' </summary>
    Public Function A1CoordString(ByVal IntVal_Col1 As Integer, ByVal IntVal_Row1 As Integer, Optional ByVal IntVal_Col2 As Integer = 0, Optional ByVal IntVal_Row2 As Integer = 0) As String
        Dim StrRtn As String = ""
        Try
            ' A row of 0 gives whole columns, and Col2 of 0 means the same column: (2,0) gives
            ' "B:B" and (2,0,4) gives "B:D". An empty string comes back only on an exception.
            If IntVal_Row1 = 0 Then
                If IntVal_Col2 = 0 Then IntVal_Col2 = IntVal_Col1
                StrRtn = ColumnName(IntVal_Col1) & ":" & ColumnName(IntVal_Col2)
            Else
                StrRtn = ColumnName(IntVal_Col1) & IntVal_Row1.ToString
                ' Both second values must be non-zero: (2,3,4,5) gives "B3:D5", while (2,3,4,0)
                ' gives only "B3".
                If IntVal_Col2 <> 0 AndAlso IntVal_Row2 <> 0 Then
                    StrRtn &= ":" & ColumnName(IntVal_Col2) & IntVal_Row2.ToString
                End If
            End If
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    ''' <summary>
    ''' 指定セルの左上で枠を固定します
    ''' </summary>
    Public Sub SetSplit(ByRef ObjRef_Sheet As Object, ByVal IntVal_Row As Integer, ByVal IntVal_Col As Integer)
        Try
            ' Works on the application's active window, not on ObjRef_Sheet, so the sheet to
            ' freeze must be the active one.
            With Obj_Excel.ActiveWindow
                ' Split counts are the rows and columns kept above and left of the cell:
                ' SetSplit(sheet, 2, 3) freezes row 1 and columns A to B.
                .SplitRow = IntVal_Row - 1
                .SplitColumn = IntVal_Col - 1
                .FreezePanes = True
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 列の幅・行の高さを自動調整します
    ''' </summary>
    Public Sub AutoFit(ByRef ObjRef_Sheet As Object, ByVal IntVal_Style As AUTOFIT_STYLE)
        Try
            ' Any other style value does nothing.
            Select Case IntVal_Style
                Case AUTOFIT_STYLE.COL
                    ObjRef_Sheet.Columns.AutoFit()
                Case AUTOFIT_STYLE.ROW
                    ObjRef_Sheet.Rows.AutoFit()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 範囲の罫線を引きます
    ''' </summary>
    Public Sub Line(ByRef ObjRef_Sheet As Object, ByVal IntVal_Col1 As Integer, ByVal IntVal_Row1 As Integer, ByVal IntVal_Col2 As Integer, ByVal IntVal_Row2 As Integer,
                    ByVal IntVal_Index As XlBordersIndex, ByVal IntVal_LineStyle As XlLineStyle, ByVal IntVal_Weight As XlBorderWeight, ByVal IntVal_Color As Integer)
        Try
            ' The range comes from A1CoordString, so zero second coordinates narrow it as
            ' described there. Example: (1,1,3,2) targets "A1:C2", and the index picks one edge or
            ' one set of inner lines.
            With ObjRef_Sheet.Range(A1CoordString(IntVal_Col1, IntVal_Row1, IntVal_Col2, IntVal_Row2)).Borders(IntVal_Index)
                .LineStyle = IntVal_LineStyle
                .Weight = IntVal_Weight
                .Color = IntVal_Color
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Excel を表示します
    ''' </summary>
    Public Sub Visible(ByVal BlnVal_Visible As Boolean)
        Try
            Obj_Excel.Visible = BlnVal_Visible
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ワークブック・ワークシートの参照を終了します
    ''' BlnVal_Discard が True の場合はワークブックを保存せずに閉じ、それ以外は途中でも利用者に残します
    ''' </summary>
    Public Sub Close(ByRef ObjRef_Book As Object, ByRef ObjRef_Sheet As Object, ByVal BlnVal_Completed As Boolean, ByVal BlnVal_Discard As Boolean)
        Try
            ' Without discard, the workbook stays open in Excel. Either way, Finally releases the
            ' sheet and then the book and sets both caller variables to Nothing, even if Close
            ' threw.
            If BlnVal_Discard = True AndAlso ObjRef_Book IsNot Nothing Then
                ObjRef_Book.Close(False)
            End If
        Catch ex As Exception
        Finally
            ReleaseObject(ObjRef_Sheet)
            ReleaseObject(ObjRef_Book)
        End Try
    End Sub

    ''' <summary>
    ''' Excel の操作を終了します
    ''' </summary>
    ''' <param name="BlnVal_Visible">True:Excel を表示して利用者に渡す</param>
    ''' <param name="BlnVal_Release">True:Excel の参照を解放する</param>
    ''' <param name="BlnVal_Quit">True:Excel を終了する</param>
    Public Sub ExcelEnd(ByVal BlnVal_Visible As Boolean, ByVal BlnVal_Release As Boolean, ByVal BlnVal_Quit As Boolean)
        Try
            If Obj_Excel Is Nothing Then Exit Sub
            ' Quit takes precedence over showing Excel. The reference is released whenever Quit or
            ' Release is set, even after an exception. With neither set, it stays held for later
            ' calls or Dispose.
            If BlnVal_Quit = True Then
                Obj_Excel.Quit()
            ElseIf BlnVal_Visible = True Then
                Obj_Excel.Visible = True
            End If
        Catch ex As Exception
        Finally
            If BlnVal_Release = True OrElse BlnVal_Quit = True Then
                ReleaseObject(Obj_Excel)
            End If
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only drops the application reference; it neither quits Excel nor closes workbooks.
        ReleaseObject(Obj_Excel)
    End Sub

    '列番号(1～)を列名(A～)にします
    Private Function ColumnName(ByVal IntVal_Col As Integer) As String
        Dim StrRtn As String = ""
        Do While IntVal_Col > 0
            ' Subtracting 1 before Mod and division makes 26 give "Z" rather than rolling over.
            ' Example: 28 gives (27 Mod 26)=1 "B", then 27\26=1 gives "A", so the result is "AB".
            ' Zero or a negative number gives "".
            StrRtn = Chr(Asc("A"c) + ((IntVal_Col - 1) Mod 26)) & StrRtn
            IntVal_Col = (IntVal_Col - 1) \ 26
        Loop
        Return StrRtn
    End Function

    'COM の参照を解放します
    Private Sub ReleaseObject(ByRef ObjRef As Object)
        Try
            ' Objects that are not COM objects, such as one built by CreateProgIdObject, are
            ' released only by setting the reference to Nothing.
            If ObjRef IsNot Nothing AndAlso Marshal.IsComObject(ObjRef) Then
                Marshal.ReleaseComObject(ObjRef)
            End If
        Catch ex As Exception
        Finally
            ObjRef = Nothing
        End Try
    End Sub

    '読み込み済みのアセンブリから ProgId を持つクラスを作成します
    Private Function CreateProgIdObject(ByVal StrVal_ProgId As String) As Object
        ' Assemblies whose types cannot be loaded are skipped. The first matching type found wins,
        ' and it needs a parameterless constructor. An exception from CreateInstance reaches
        ' LoadExcel's outer Catch.
        For Each Asm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim Types() As Type = Nothing
            Try
                Types = Asm.GetTypes()
            Catch ex As Exception
                Continue For
            End Try
            For Each T As Type In Types
                Dim Attr() As Object = T.GetCustomAttributes(GetType(ProgIdAttribute), False)
                If Attr.Length > 0 AndAlso CType(Attr(0), ProgIdAttribute).Value = StrVal_ProgId Then
                    Return Activator.CreateInstance(T)
                End If
            Next
        Next
        Return Nothing
    End Function

End Class
