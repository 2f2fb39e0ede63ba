''' <summary>
''' CYRIBEXCheckBox under the name most callers make it with (NSDCheckBox). Every instance made
''' as NSDCheckBox is also a CYRIBEXCheckBox, so code typed either way takes it.
''' </summary>
Public Class NSDCheckBox
    Inherits CYRIBEXCheckBox
End Class
