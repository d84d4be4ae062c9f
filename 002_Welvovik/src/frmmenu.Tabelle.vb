''' <summary>
''' Comandi di Tabelle (Utenti, Causali movimenti, Parametri fattura elettronica, Tabelle varie), Utility > Accessi operazioni e
''' Servizio > Altre macro > Parametri, che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click
        ' The user is turned away only when both tests hold: TipoUtente is not 1 and character 22
        ' of glchiaveutente is "0". So type 1 always passes, and any other character in that
        ' place, such as "1", also lets the user in. With a key shorter than 22 characters, Mid
        ' returns an empty string, which is not "0", so the user is not stopped.
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        ' A form shown with ShowDialog is not disposed when it closes, so each handler disposes
        ' the instance it created once the dialog returns.
        With New frmUtenti
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' This handler has no TipoUtente or key check, so every user can open the form.
    ''' </summary>
    Private Sub AccessiOperazioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccessiOperazioniToolStripMenuItem.Click
        With New frmaccessioperazioni
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' This is the same check as for the users table. Character 22 of the key governs every guarded
    ''' table in this group.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmCausaliMovimento
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem83_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem83.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmParametrifatturaelettronica
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub CategorieToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CategorieToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmCategoria
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmParametrietichetta
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub FascieArrotondamentiPrezzoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FascieArrotondamentiPrezzoToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmFasceArrotondamenti
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub BancheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BancheToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmBanche
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub StringhePerVenditaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StringhePerVenditaToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmStringhePerVendita
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub TipoDocumentoPartitarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipoDocumentoPartitarioToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        Dim tabella As New Welvovik0.TabelleJson
        ' The list is loaded from TabelleJson, edited through ModificaLista and then written back
        ' with the matching Set method.
        Dim lista As List(Of String) = tabella.GetListaTipoDocumentoPartitario
        ModificaLista("Tipo documento partitario", lista)
        ' The save runs after every close of the dialog, with no check of how it was closed, so
        ' the stored list becomes whatever the dialog left in lista.
        tabella.SetTipoDocumentoPartitario(lista)
    End Sub

    Private Sub NomiMagazziniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NomiMagazziniToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        Dim tabella As New Welvovik0.TabelleJson
        Dim lista As List(Of String) = tabella.GetListaNomeMagazzinos
        ModificaLista("Nomi magazzini", lista)
        tabella.SetNomeMagazzinos(lista)
    End Sub

    Private Sub StringheRicevitoEConsegnatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StringheRicevitoEConsegnatoToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        Dim tabella As New Welvovik0.TabelleJson
        Dim lista As List(Of String) = tabella.GetListaRicevutoConsegnatos
        ModificaLista("Stringhe ricevuto e consegnato", lista)
        tabella.SetRicevutoConsegnatos(lista)
    End Sub

    ''' <summary>frmEditListeJson rimette le voci nella lista quando si chiude.</summary>
    Private Sub ModificaLista(titolo As String, lista As List(Of String))
        With New frmEditListeJson
            .Text = titolo
            ' The caller saves this same lista variable after this method returns, so edits count
            ' only if they end up in this list.
            .lista = lista
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ParametriToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ParametriToolStripMenuItem1.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        ' The parameters form has two guards: the user check above and a fresh login through
        ' frmlogin1.
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        ' LoginSucceeded is not read from the login form instance, which is already disposed here.
        ' When it is false, the method ends without opening anything.
        If LoginSucceeded Then
            With New FrmParametri
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
End Class
