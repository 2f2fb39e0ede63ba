''' <summary>
''' GetFileInfo に渡す台帳の種別(台帳番号 NSDSystemTable.TableNo の値)
''' </summary>
Partial Public Class NSDDataFile

    Public Enum NSD_INFO_KIND
        ''' <summary>顧客情報(得意先共通情報の台帳)</summary>
        kokyakujouhou = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
    End Enum

End Class
