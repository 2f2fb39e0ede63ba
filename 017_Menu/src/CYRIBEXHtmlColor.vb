Option Explicit On

''' <summary>
''' HTML形式の色(「#RRGGBB」や「Red」)などを Color に変換する
''' NSDHtmlColor の名前でも使う(Menu.vbproj の Import で同じクラスを指す)。
''' </summary>
Public Class CYRIBEXHtmlColor
    Implements IDisposable

    ''' <summary>
    ''' Nothing is held, so Dispose does nothing and only lets callers use the class in a Using
    ''' block.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub

    ''' <summary>HTML形式の色を変換する(空・読めない値は Color.Empty)</summary>
    Public Function GetColor(ByVal StrVal_Color As String) As System.Drawing.Color
        ' Empty is set first so that an empty input, or a parse error swallowed by the empty
        ' Catch, returns Color.Empty instead of throwing.
        GetColor = System.Drawing.Color.Empty
        Try
            If String.IsNullOrEmpty(StrVal_Color) Then
                Exit Try
            End If
            ' Trim lets " #FF0000 " parse. FromHtml accepts both #RRGGBB and known color names
            ' such as Red.
            GetColor = System.Drawing.ColorTranslator.FromHtml(StrVal_Color.Trim)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>RGB()の値(&amp;HBBGGRR)を変換する</summary>
    Public Function GetColor(ByVal IntVal_Color As Integer) As System.Drawing.Color
        GetColor = System.Drawing.Color.Empty
        Try
            ' FromOle reads the low byte as red, so &H0000FF gives red, the same byte order as
            ' RGB().
            GetColor = System.Drawing.ColorTranslator.FromOle(IntVal_Color)
        Catch ex As Exception
        End Try
    End Function

End Class
