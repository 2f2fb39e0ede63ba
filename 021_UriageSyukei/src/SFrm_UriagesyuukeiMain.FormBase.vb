Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

End Class
