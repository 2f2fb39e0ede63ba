''' <summary>
''' CYRIBEXTextBox under the name the forms make it with (New NSDTextBox). Every instance made
''' this way is also a CYRIBEXTextBox, so code typed either way takes it. The nested enums of
''' both names stand in CYRIBEXTextBox, so NSDTextBox.X and CYRIBEXTextBox.X reach the same one.
''' </summary>
Public Class NSDTextBox
    Inherits CYRIBEXTextBox
End Class
