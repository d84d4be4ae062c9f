Partial Class Frmstorico
    Inherits System.Windows.Forms.Form

End Class
