Option Explicit On

'------------------------------------------------------------------------------
'   名前のふりがな取得
'   Windows の IME の再変換で読みを得る部品。この環境には IME が無いので、
'   名前の中のかなだけをカタカナにして返し、漢字はそのまま残す。
'------------------------------------------------------------------------------
Public Class NSDIme
    Implements IDisposable

    '法人格の扱い
    Public Enum NSD_IME_CORPORATION_STYLE
        ''' <summary>
        ''' The only defined style; any other value keeps corporate designations in the name.
        ''' </summary>
        Cut = 1     '株式会社・有限会社などを除く
    End Enum

    '除く法人格
    Private Shared ReadOnly StrCls_Corporation() As String = { _
        "株式会社", "有限会社", "合資会社", "合名会社", "合同会社", _
        "(株)", "(有)", "（株）", "（有）", "㈱", "㈲"}

    ''' <summary>読みの辞書ファイルのフォルダー</summary>
    Public KanaFilePath As String = Nothing

    ''' <summary>名前のふりがな(カタカナ)を取得する</summary>
    Public Function GetFuriganaName(ByVal StrVal_Name As String, ByVal IntVal_Style As NSD_IME_CORPORATION_STYLE) As String
        Dim StrRtn As String = Nothing
        Try
            If String.IsNullOrEmpty(StrVal_Name) Then Return Nothing
            Dim StrLocal_Name As String = StrVal_Name
            If IntVal_Style = NSD_IME_CORPORATION_STYLE.Cut Then
                ' Every occurrence of each designation is removed before Trim, so "株式会社 やまだ"
                ' becomes "ヤマダ".
                For Each StrLocal_Corp As String In StrCls_Corporation
                    StrLocal_Name = StrLocal_Name.Replace(StrLocal_Corp, "")
                Next
            End If
            Dim ChrLocal() As Char = StrLocal_Name.Trim.ToCharArray
            For I As Integer = 0 To ChrLocal.Length - 1
                'ひらがな → カタカナ
                If ChrLocal(I) >= ChrW(&H3041) AndAlso ChrLocal(I) <= ChrW(&H3096) Then
                    ChrLocal(I) = ChrW(AscW(ChrLocal(I)) + &H60)
                End If
            Next
            StrRtn = New String(ChrLocal)
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
