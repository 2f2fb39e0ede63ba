Partial Module Mdl_CYRIBEXSystemCommonInformation

    '旧システム名(旧データフォルダー名。NSD_DataFolderInfo.GetDataFolder_Old が使う。未設定は EXE 名)
    Public StrPub_SystemOldName As String = Nothing

End Module
