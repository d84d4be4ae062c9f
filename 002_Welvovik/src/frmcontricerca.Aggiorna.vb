' Calls RiempiGriglia each time the Aggiorna control raises Click.
Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form

    Private Sub Aggiorna_Click(sender As Object, e As EventArgs) Handles Aggiorna.Click
        RiempiGriglia()
    End Sub
End Class
