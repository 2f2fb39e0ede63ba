Option Explicit On

' 各プログラムのフォームが旧名で呼ぶシステム情報(004 の Mdl_NSDSystemCommonInformation にあったもの)。
' 値はこのモジュールの同じ変数を使う。StrPub_SystemOldName は Mdl_CYRIBEXSystemCommonInformation.OldName.vb。
Partial Module Mdl_CYRIBEXSystemCommonInformation

    'NSDのホームページURL .
    Public StrPub_NSD_WebAddress As String = "http://www.vendor.example/product/"

    ''' <summary>
    '''NSDシステムの共通バージョンを取得するサブルーチン(Version.xml)。
    ''' </summary>
    Public Sub GetNSDSystemVersion(ByVal BlnVal_SystemVersionOn As Boolean)
        Call GetCYRIBEXSystemVersion(BlnVal_SystemVersionOn)
    End Sub

    ''' <summary>
    ''' システム名称と旧名称を設定し、バージョンを取得する。
    ''' </summary>
    Public Sub System_Initialize(ByVal StrPara_SystemName As String, ByVal StrPara_SystemOldName As String, ByVal BlnVal_SystemVersionIni As Boolean)

        ' Any exception is discarded, so the caller gets no sign of failure; the old name may
        ' already be set by then.
        Try

            'システム旧名称を設定 .
            StrPub_SystemOldName = StrPara_SystemOldName

            ' The old name is set first, so it is already in StrPub_SystemOldName when the
            ' two-argument overload runs.
            Call System_Initialize(StrPara_SystemName, BlnVal_SystemVersionIni)

        Catch ex As Exception

        End Try

    End Sub

End Module
