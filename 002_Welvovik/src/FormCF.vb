''' <summary>
''' Asks the user for a fiscal code and reports whether CON_CF_PI accepts it, opens a new generator
''' window, or closes itself.
''' </summary>
Public Class FormCF
    Private Sub cmdVerificaCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerificaCF.Click
        Dim codice As String = Trim(InputBox("Codice fiscale da verificare", Me.Text))
        ' A cancelled or blank InputBox shows nothing. Otherwise CON_CF_PI checks the trimmed
        ' input as typed, and its result chooses "corretto" or "errato".
        If codice <> "" Then MsgBox("Codice fiscale " & UCase(codice) & If(CON_CF_PI(codice), " corretto", " errato"))
    End Sub

    Private Sub GeneraCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneraCF.Click
        ' Each click creates a new FormCF_genera, so several generator windows can be open at
        ' once.
        Dim ObjFormCFGen As New FormCF_genera
        ObjFormCFGen.Show()
    End Sub

    ''' <summary>
    ''' Closes only this form (End would stop the whole program).
    ''' </summary>
    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub
    Public Sub visualizzaForm()
        Me.Show()
    End Sub

End Class
