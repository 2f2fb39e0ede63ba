Option Strict Off
Option Explicit On

Partial Public Class SFrm_UriagesyuukeiMain

    ''' <summary>
    ''' ヘルプリストのIndex番号をわかりやすくするため
    ''' (SetHelpList はテーブル番号の位置にヘルプリストを作る)
    ''' </summary>
    Private Enum NSD_PG_HelpList_Index
        ''' <summary>
        ''' Index_Customer takes its value from the table number, so it stays in step if that number
        ''' changes.
        ''' </summary>
        Index_Customer = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
    End Enum

End Class
