Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite

    ''' <summary>
    ''' 請求書の請求種類（請求書発行の対象外とする種類）
    ''' 取引先の請求書種類(Int_SeikyuKind, NSDTbl_CustomerCommonInfo.NSD_SEIKYUKIND)に続く番号
    ''' </summary>
    Public Enum NSD_SEIKYUSYO_SEIKYU_KIND As Integer
        SEIKYU_SETUBI = 4   '設備請求
        SEIKYU_BOTH = 5     '通常・設備の両方
    End Enum

End Class
