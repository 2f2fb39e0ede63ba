Option Explicit On

' 各プログラムが System_Initialize に渡すシステム旧名称(旧データフォルダー名)。
' 旧名称のないシステムなので未設定(NSD_DataFolderInfo.GetDataFolder_Old は EXE 名を使う)。
Partial Module Mdl_CYRIBEXSystemCommon

    Friend CstClsStr_SystemOldName As String = Nothing

End Module
