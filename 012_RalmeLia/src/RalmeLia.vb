''' <summary>
''' Gives each kind of button a numeric code from 0 to 3 under many alias names. A second enum
''' repeats the same numbers, so an integer cast carries a value between the two without changing
''' its meaning. A separate two-value enum holds a direction.
''' </summary>
Public Class RalmeLia
    Public Enum NSDButtonKind
        Button_Unknown = 0
        Button_Help = 1
        ''' <summary>
        ''' Write is 3 here, but 2 in NSDD_Address.NSDButtonKind.
        ''' </summary>
        Button_DayHelp = 2 '日付ヘルプボタン:MAKER伝票日付用
        Button_Write = 3
        ' 伝票フォームで使われる名前
        Help = Button_Help
        ''' <summary>
        ''' Every alias below resolves to 1, 3 or 2. For example, NameHelp and PointButton are both
        ''' 3, so comparisons cannot tell aliases apart, and converting a value to text may return
        ''' any name that shares its number.
        ''' </summary>
        Kind_Help = Button_Help
        Kind_HelpButton = Button_Help
        Ctrl_Button_Help = Button_Help
        NameDropDown = Button_Help
        ButtonDropDownAdd = Button_Help
        ComboButton = Button_Help
        Write = Button_Write
        Kind_Write = Button_Write
        Kind_WriteButton = Button_Write
        Ctrl_Button_Write = Button_Write
        Button_NEW_Write = Button_Write
        NameHelp = Button_Write
        ButtonDeviceLookup = Button_Write
        PointButton = Button_Write
        Start = Button_DayHelp
        Kind_Date = Button_DayHelp
        Kind_DateButton = Button_DayHelp
        Button_Calendar = Button_DayHelp
        Button_Calender = Button_DayHelp
        Button_DateToRe = Button_DayHelp
        Ctrl_Button_DayAdd = Button_DayHelp
    End Enum

    ' NSDButtonKind の別名 (CYRIBEX 側の呼び出し用)
    Public Enum CYRIBEXButtonKind
        ''' <summary>
        ''' Each member takes its number from NSDButtonKind, so CType(CYRIBEXButtonKind.WriteBtn,
        ''' NSDButtonKind) yields Button_Write, value 3.
        ''' </summary>
        Button_Unknown = NSDButtonKind.Button_Unknown
        Button_Help = NSDButtonKind.Button_Help
        Button_DayHelp = NSDButtonKind.Button_DayHelp
        Button_Write = NSDButtonKind.Button_Write
        SearchBtn = NSDButtonKind.Button_Help
        DayHelpBtn = NSDButtonKind.Button_DayHelp
        WriteBtn = NSDButtonKind.Button_Write
        BTN_HELP = NSDButtonKind.Button_Help
        BTN_DATE = NSDButtonKind.Button_DayHelp
        BTN_WRITE = NSDButtonKind.Button_Write
    End Enum

    ''' <summary>
    ''' Only two orders are defined, and 0 is what an unset field of this type holds.
    ''' </summary>
    Public Enum CYRIBEXDirectionIndex
        First_Last = 0
        Last_First = 1
    End Enum

End Class
