Option Explicit On

' メニューの起動に要るシステム名称だけ。
' Mdl_CYRIBEXSystemCommon.vb(SetUsed_MyCompanyInfo・IsSystemUsedTable がテーブル・伝票のクラスを使う)が
' コンパイルできるようになったら、このファイルを消して Mdl_CYRIBEXSystemCommon.vb を戻す。
Module Mdl_CYRIBEXSystemCommon
    ' ===========================================================================
    '   機能：システム名称
    ' ---------------------------------------------------------------------------
    ' ===========================================================================
    Friend CstClsStr_SystemName As String = "統一伝票Ｃ様式印刷5"
End Module
