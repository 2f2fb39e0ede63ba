Partial Class SFrm_Main
    Inherits System.Windows.Forms.Form

End Class
