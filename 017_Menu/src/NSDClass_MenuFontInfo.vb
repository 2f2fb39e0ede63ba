Option Explicit On

' メニュー(Frm_Main)が読むフォント情報だけを持つ。
' NSDClass.vb(004_KanriIn から 017_Menu へ移すもの)が 017 でコンパイルできるようになったら、
' 同じクラスがそちらにあるので、このファイルは消す。
Partial Public Class NSDClass
    ''' <summary>
    ''' フォント情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("N_FontI")>
    Public Class NSD_FontInfo
        Implements IDisposable

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>フォント情報からフォントを作る(作れなければ Nothing)</summary>
        Public Function GetFont(ByVal ClsVal_FontInfo As NSDFontInfo) As System.Drawing.Font
            GetFont = Nothing
            Try
                Dim IntFSty As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
                With ClsVal_FontInfo
                    If .FontBold = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Bold
                    If .FontItalic = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Italic
                    If .FontStrikeout = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Strikeout
                    If .FontUnderline = True Then IntFSty = IntFSty Or System.Drawing.FontStyle.Underline
                End With
                GetFont = New System.Drawing.Font(ClsVal_FontInfo.FontName, ClsVal_FontInfo.FontSize, IntFSty)
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>フォント情報を保持</summary>
        <System.Xml.Serialization.XmlRoot("NFI_NTFI")>
        Public Class NSDFontInfo
            <System.Xml.Serialization.XmlElement("FontName")>
            Public FontName As String = System.Windows.Forms.SystemInformation.MenuFont.Name
            <System.Xml.Serialization.XmlElement("FontSize")>
            Public FontSize As Single = 12
            <System.Xml.Serialization.XmlElement("FontBold")>
            Public FontBold As Boolean = False
            <System.Xml.Serialization.XmlElement("FontItalic")>
            Public FontItalic As Boolean = False
            <System.Xml.Serialization.XmlElement("FontStrikeout")>
            Public FontStrikeout As Boolean = False
            <System.Xml.Serialization.XmlElement("FontUnderline")>
            Public FontUnderline As Boolean = False
            ''' <summary>ファイルには書かない</summary>
            <System.Xml.Serialization.XmlIgnore>
            Public FontColor As Color = Color.Black
        End Class
    End Class
End Class
