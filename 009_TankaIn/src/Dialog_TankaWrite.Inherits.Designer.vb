Partial Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

End Class
