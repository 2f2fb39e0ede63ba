Option Explicit On

''' <summary>
''' NSDDataFile の外(Mdl_MenuMain、NSDSystemTableWrite)から呼ぶ GetFileNameOnly。
''' NSDDataFile の中ではクラスの Private の同名関数が先に見つかるので、そちらが使われる。
''' </summary>
Module Mdl_FileNameOnly
    ''' <summary>パスから拡張子を除いたファイル名を返す(失敗すれば Nothing)</summary>
    Friend Function GetFileNameOnly(ByVal StrVal_FileName As String) As String
        GetFileNameOnly = Nothing
        Try
            Dim Cls_FileInfo As New System.IO.FileInfo(StrVal_FileName)
            ' Only the final extension is cut from the last path part, so "a.b.txt" gives "a.b".
            ' An invalid path throws, and the result is Nothing.
            GetFileNameOnly = Cls_FileInfo.Name.Substring(0, Cls_FileInfo.Name.Length - Cls_FileInfo.Extension.Length)
        Catch ex As Exception
        End Try
    End Function
End Module
