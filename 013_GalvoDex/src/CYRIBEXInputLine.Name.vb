''' <summary>
''' NSDInputLine under its other name; the payment form creates its rows as CYRIBEXInputLine.
''' </summary>
Public Class CYRIBEXInputLine
    Inherits NSDInputLine
End Class
