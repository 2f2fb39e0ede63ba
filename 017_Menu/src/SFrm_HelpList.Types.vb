'*****************************************************************
'* SFrm_HelpList の入れ子の型（呼び出し元から書き起こしたもの）
'*   検索項目ごとのヘルプリストボタンの Tag に持たせる情報
'*****************************************************************
Partial Public Class SFrm_HelpList

    ''' <summary>ヘルプリストボタン(Btn_HelpList01～05)の Tag 情報</summary>
    Public Class NSD_PG_HelpListButtonInfo
        Public Int_TableNo As Integer = -1                                  'ヘルプリストで開くテーブル№
        Public Str_FieldNo As String = Nothing                              '値を取り出すフィールド名(カンマ区切り)
        Public Cls_TextBox As System.Windows.Forms.TextBox = Nothing        '値を設定する検索テキストボックス
        Public Cls_SearchValueLabel As System.Windows.Forms.Label = Nothing '名称を表示するラベル
    End Class

End Class
