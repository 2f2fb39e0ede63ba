Option Explicit On

' 登録(ライセンス)の情報。SFrm_RegKeyInput と Mdl_ProgramRegKeyCheck が使うものだけ。
' NSDPGName のほかの部分(NSD_ANY_CLIENT など)は別のファイルに書く。
Partial Public Class NSDPGName

    ''' <summary>ライセンスファイルの拡張子</summary>
    Public Const CstStr_LicenseExName As String = "LIC"

    ''' <summary>
    ''' 実行しているライセンスの情報(ClsPub_PG_RUN_INFO)
    ''' </summary>
    Public Class CYRIBEX_PG_INFO
        ''' <summary>使用ライセンス番号</summary>
        Public Int32_UsedLicenseNo As Integer = 0
        ''' <summary>優先順位１(ライセンスの種類、メニューファイル「名前.番号.Menu」の番号)</summary>
        Public Int32_Priority01 As Integer = 0
        ''' <summary>優先順位２(使えるクライアントの数)</summary>
        Public Int32_Priority02 As Integer = 0
        ''' <summary>優先順位３</summary>
        Public Int32_Priority03 As Integer = 0
        ''' <summary>優先順位４</summary>
        Public Int32_Priority04 As Integer = 0
        ''' <summary>プログラム名</summary>
        Public Str_PgName As String = Nothing
        ''' <summary>カスタマイズ名</summary>
        Public Str_CustomizeName As String = Nothing
    End Class

    ''' <summary>
    ''' ライセンスの名前ファイル(.NAME)の内容
    ''' </summary>
    Public Class CYRIBEX_PG_Name_Info
        ''' <summary>使用ライセンス番号</summary>
        Public Str_UsedLicenseNo As String = Nothing
        ''' <summary>優先順位(「１.２.３.４」の形)</summary>
        Public Str_Priority As String = Nothing
        ''' <summary>プログラム名</summary>
        Public Str_PGName As String = Nothing
        ''' <summary>カスタマイズ名</summary>
        Public Str_CustomizeName As String = Nothing
    End Class

End Class
