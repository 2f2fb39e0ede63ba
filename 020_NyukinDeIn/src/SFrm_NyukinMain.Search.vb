Partial Public Class SFrm_NyukinMain

    ''' <summary>
    ''' 検索キー情報代入処理
    ''' 検索用テキストボックスの入力から伝票を検索し、最初に見つかったレコード番号を返す(0:該当なし)
    ''' </summary>
    Private Function GetSearchDataList() As Long
        ' Delegates to Mdl_SystemMain.GetSearchDataList, passing this form's file, table and
        ' search state together with the form itself.
        Return Mdl_SystemMain.GetSearchDataList(Cls_FileInfo, IntCls_MainTableNo, IntCls_SearchInfoNo, Cls_DenpyouNoInfo, Cls_SearchTextBox, Cls_SearchInfo, Cls_SearchKey, Me)
    End Function

End Class
