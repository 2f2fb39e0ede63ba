'------------------------------------------------------------------------------
'   システム共通の定義
'------------------------------------------------------------------------------
Public Class NSD_SystemCommonTable

    '管理プログラム(KanriIn)の起動内容(RunKanriPg の引数)
    Public Enum NSD_PG_NO
        ''' <summary>
        ''' Each value is the number RunKanriPg receives for its mode.
        ''' </summary>
        KanriSettei_PG_NO = 0       'データフォルダーの設定
        KanriTouroku_PG_NO = 1      '管理台帳の登録
    End Enum

End Class
