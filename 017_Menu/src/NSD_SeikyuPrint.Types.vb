'*****************************************************************
'* NSD_SeikyuPrint の入れ子の型
'*****************************************************************
Partial Public Class NSD_SeikyuPrint

    ''' <summary>レイアウトファイルの種類（GetSeikyuLayoutFileName のファイル名末尾の番号）</summary>
    Public Enum NSD_Layout_Type As Integer
        ''' <summary>
        ''' The only layout kind defined here.
        ''' </summary>
        Layout_Seikyu = 0       '請求書
    End Enum

    ''' <summary>明細項目配列(Meisai_EntryItems)の2次元目：印字域</summary>
    Public Enum NSD_PrintAreaKind As Integer
        ''' <summary>
        ''' Area_Kari reuses the Style_Data value, so this print-area index and that style index are
        ''' the same number.
        ''' </summary>
        Area_Kari = NSD_Item_Index2Style.Style_Data     'データ（サンプル・印字データを入れる欄）
    End Enum

End Class
