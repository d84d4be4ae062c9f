''' <summary>
''' Conferma con la password di amministratore (ParametriObj.PasswordAmm) prima di Parametri,
''' Avanzate e delle eliminazioni di archivio. Imposta LoginSucceeded.
''' </summary>
Public Class frmlogin1

    Private Sub frmlogin1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoginSucceeded = False
    End Sub

    Private Sub btn_conferma_Click(sender As Object, e As EventArgs) Handles btn_conferma.Click
        If password.Text = ParametriObj.PasswordAmm Then
            LoginSucceeded = True
            Me.Close()
        Else
            LoginSucceeded = False
            MsgBox("Password errata", MsgBoxStyle.Critical)
            password.Text = ""
            password.Focus()
        End If
    End Sub

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        LoginSucceeded = False
        Me.Close()
    End Sub
End Class
