''' <summary>
''' The calendar under the names most callers use (NSDCalendar.NSDMonthCalendar).
''' Dialog_Calender makes its calendar as this type, so code typed either way takes it.
''' </summary>
Public Class NSDCalendar

    Public Class NSDMonthCalendar
        Inherits CYRIBEXCalendar.CYRIBEXMonthCalendar
    End Class

End Class
