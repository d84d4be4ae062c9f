Partial Public Class frmBolletta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Salva/Stampa documento: checks the date and saves the delivery bill through memfattura.
    ''' </summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        If Not IsDate(datafattura.Text) Then
            MsgBox("Data documento errata", MsgBoxStyle.Critical)
            datafattura.Focus()
            Exit Sub
        End If
        If FlagMemorizzaDocumenti Then memfattura()
    End Sub

    Private Sub btn_salvanonstampa_Click(sender As Object, e As EventArgs) Handles btn_salvanonstampa.Click
        SalvaNonStampa = True
        btn_stampa_Click(sender, e)
        SalvaNonStampa = False
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    Private Sub Label31_Click(sender As Object, e As EventArgs)

    End Sub
End Class
