''' <summary>
''' オブジェクトの参照を解放する
''' </summary>
Public Module Mdl_ObjectRelease

    ''' <summary>
    ''' 呼出し元の変数(配列・リスト・コントロール等)を Nothing にする。中身の Dispose はしない
    ''' (コントロールは親フォームが破棄する)。
    ''' </summary>
    Public Sub SetObjectNothing(Of T)(ByRef Obj As T)
        Obj = Nothing
    End Sub

End Module
