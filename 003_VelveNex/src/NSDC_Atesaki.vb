''' <summary>
''' Declares a public class that has no members, state or behaviour.
''' </summary>
Public Class NSDC_Atesaki

End Class
