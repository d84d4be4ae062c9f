' Windows Forms form part that runs riempigriglia each time Button1 is clicked.
Partial Public Class Frmstorico
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call riempigriglia()
    End Sub

End Class
