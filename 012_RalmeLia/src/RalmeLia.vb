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

    Public Enum NSDDirectionIndex
        First_Last = 0
        Last_First = 1
    End Enum

End Class
