''' <summary>
''' Accesso all'avvio: utente e password controllati su NomiUtenti (password cifrata con RC4 e
''' chiave "Welvovik", come la salvano frmUtenti e FrmCambioPassword).
''' </summary>
Public Class frmLogin

    ''' <summary>
    ''' Cerca l'utente con quella password; se c'è imposta i dati della sessione e rende True.
    ''' </summary>
    Public Function Accedi(NomeUtenteLogin As String, PasswordLogin As String) As Boolean
        Using db As New Welvovik0.DBWelvovik
            Dim act As String = mylibreria.RC4(PasswordLogin, "Welvovik")
            Dim c As Welvovik0.NomiUtenti = db.NomiUtentis.Where(Function(x) x.NomeUTENTE = NomeUtenteLogin AndAlso x.password = act).FirstOrDefault
            If c Is Nothing Then Return False
            nomeutente = c.NomeUTENTE
            TipoUtente = c.tipo
            glchiaveutente = c.chiave & ""
            MagazzinoMain = c.magazzino
            IdCausaleVenditaMain = c.idcausalevendita
            IdCausaleAcquistoMain = c.idcausaleacquisto
            Return True
        End Using
    End Function

    Private Sub btn_accedi_Click(sender As Object, e As EventArgs) Handles btn_accedi.Click
        If Accedi(Trim(utente.Text), password.Text) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox("Utente o password errati", MsgBoxStyle.Critical)
            password.Text = ""
            password.Focus()
        End If
    End Sub

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
