Partial Class FrmInventario
    Inherits System.Windows.Forms.Form

End Class
