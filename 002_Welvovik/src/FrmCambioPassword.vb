Imports System.Data.Entity.Migrations

''' <summary>
''' Changes the password of the user in nomeutente: it checks that the new password is non-blank and
''' confirmed, finds that user's row by the RC4 form of the old password, and saves the RC4 form of
''' the new one.
''' </summary>
Public Class FrmCambioPassword
    Private Sub Aggiorna_Click(sender As Object, e As EventArgs) Handles Aggiorna.Click
        Dim act As String
        Dim c As Welvovik0.NomiUtenti
        Using db As New Welvovik0.DBWelvovik
        If Trim(Nuovapassword.Text) = "" Then MsgBox("Nuova password errata", MsgBoxStyle.Critical) : Exit Sub

        ' The comparison is exact, so a difference in case or spacing rejects the entry.
        If (Nuovapassword.Text <> confermapassword.Text) Then MsgBox("Nuova password errata", MsgBoxStyle.Critical) : Exit Sub

        act = mylibreria.RC4(Vecchiapassword.Text, "Welvovik")
        ' If the user or the old password does not match, c is Nothing and the Else branch runs.
        c = db.NomiUtentis.Where(Function(x) x.NomeUTENTE = nomeutente AndAlso x.password = act).FirstOrDefault
        If c IsNot Nothing Then
            c.password = mylibreria.RC4(Nuovapassword.Text, "Welvovik")
            db.NomiUtentis.AddOrUpdate(c)
            db.SaveChanges()
            MsgBox("Password modificata", MsgBoxStyle.Information)
            Me.Close()
        Else
            MsgBox("Password errata", MsgBoxStyle.Critical)
        End If
        End Using
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
