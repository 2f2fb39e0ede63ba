Public Class RalmeLia
    Public Enum NSDButtonKind
        Button_Unknown = 0
        Button_Help = 1
        ''' <summary>
        ''' Write is 3 here, but 2 in NSDD_Address.NSDButtonKind.
        ''' </summary>
        Button_DayHelp = 2 '日付ヘルプボタン:MAKER伝票日付用
        Button_Write = 3
    End Enum

    ' NSDButtonKind の別名 (CYRIBEX 側の呼び出し用)
    Public Enum CYRIBEXButtonKind
        Button_Unknown = NSDButtonKind.Button_Unknown
        Button_Help = NSDButtonKind.Button_Help
        Button_DayHelp = NSDButtonKind.Button_DayHelp
        Button_Write = NSDButtonKind.Button_Write
        SearchBtn = NSDButtonKind.Button_Help
        DayHelpBtn = NSDButtonKind.Button_DayHelp
        WriteBtn = NSDButtonKind.Button_Write
    End Enum

    Public Enum CYRIBEXDirectionIndex
        First_Last = 0
        Last_First = 1
    End Enum

End Class
