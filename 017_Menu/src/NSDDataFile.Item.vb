Partial Public Class NSDDataFile

    ''' <summary>ファイル番号のデータファイル情報</summary>
    Public ReadOnly Property Item(ByVal IntVal_FileNo As NSD_FILE_NO) As NSD_DataFileInfo
        Get
            ' The file number is passed straight through as the index, with no range check here.
            Return ClsPrv_FileInfo(IntVal_FileNo)
        End Get
    End Property

End Class
