Partial Class xfPrint
    Inherits System.Windows.Forms.Form

End Class
