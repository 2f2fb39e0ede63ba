' Defines the enum that numbers the form's table-control tables, from -1 for an unknown table
' through 13.
Option Strict Off
Option Explicit On

Partial Public Class SFrm_GoodsMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ﾃｰﾌﾞﾙｺﾝﾄﾛｰﾙ用ﾃｰﾌﾞﾙ定数
    ''' </summary>
    Friend Enum CYRIBEX_PG_CtrlTableInfo
        ''' <summary>
        ''' At -1, this is below the 0-based index range.
        ''' </summary>
        Table_Unknown = -1
        ''' <summary>
        ''' Later members count up implicitly from this 0.
        ''' </summary>
        Table_GoodsCommonInfo
        Table_GoodsHyakaten1Info
        Table_GoodsHyakaten02Info
        Table_GoodsKaguInfo
        Table_GoodsKashiInfo
        Table_GoodsGyousaiInfo
        Table_GoodsTypeCInfo
        Table_GoodsTypeEInfo
        Table_GoodsSportsInfo
        Table_GoodsTurnaroundInfo
        Table_GoodsGaldenexInfo       ' 運送会社別設定 ヤマト
        Table_GoodsSagawaInfo       ' 運送会社別設定 佐川
        Table_GoodsSeinouInfo       ' 運送会社別設定 西濃
        Table_GoodsYubinInfo        ' 運送会社別設定 郵便
        ''' <summary>
        ''' This is set by hand to 13, the same value Table_GoodsYubinInfo gets implicitly, so a
        ''' table added after it needs this raised.
        ''' </summary>
        MaxIndex = 13
    End Enum

End Class
