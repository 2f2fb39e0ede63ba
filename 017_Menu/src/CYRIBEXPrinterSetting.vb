Option Strict Off
Option Explicit On

''' <summary>
''' プリンターのプロパティ(印刷設定)を表示するクラス（呼び出し元から書き起こしたもの）
''' </summary>
Public Class CYRIBEXPrinterSetting
    Implements IDisposable

    ''' <summary>
    ''' 指定したプリンターのプロパティ(印刷設定)ダイアログを表示します
    ''' </summary>
    ''' <param name="StrVal_PrinterName">プリンター名</param>
    ''' <param name="IntPtrVal_hWnd">親ウィンドウのハンドル</param>
    ''' <returns>True:OK で閉じた</returns>
    Public Function ShowPrinterProperty(ByVal StrVal_PrinterName As String, ByVal IntPtrVal_hWnd As IntPtr) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' Using disposes the dialog even when ShowDialog throws.
            Using Dlg As New PrintDialog
                Dlg.UseEXDialog = True
                Dlg.PrinterSettings.PrinterName = StrVal_PrinterName
                ' Only OK counts as True. Cancel, or any exception swallowed below, leaves the
                ' result False.
                BlnRtn = (Dlg.ShowDialog(Control.FromHandle(IntPtrVal_hWnd)) = DialogResult.OK)
            End Using
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
