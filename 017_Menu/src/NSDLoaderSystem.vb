'------------------------------------------------------------------------------
'   ローダー(起動)システムの定義
'------------------------------------------------------------------------------
Public Class NSDLoaderSystem

    '使用ライセンスの段階(ClsPub_PG_RUN_INFO.Int32_Priority01 の値)
    Public Enum NSD_Program_No
        ''' <summary>
        ''' Zero-based: PG_NO_01 is stored as 0.
        ''' </summary>
        PG_NO_01 = 0
        PG_NO_02 = 1
        PG_NO_03 = 2
        PG_NO_04 = 3
    End Enum

End Class
