Imports Welvovik.Welvovik0

''' <summary>
''' Comandi di magazzino (Stampa > Stampa riepilogativa, Stampa > Regitro UTF, Macro su archivi >
''' Chiusura contabile di magazzino), che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        With New FrmRiepilogativa
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        With New frmchiusuramagazzino
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Registro UTF: i movimenti di carico (tipomov 2) e scarico (tipomov 1) dopo l'ultima stampa,
    ''' numerati di seguito al progressivo salvato in utfprogressivi, con le causali e il codice
    ''' prodotto di ParametriUTF; la stampa salva il nuovo progressivo alla data di oggi, con l'ultimo
    ''' movimento stampato.
    ''' </summary>
    Private Sub RegitroUTFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegitroUTFToolStripMenuItem.Click
        Using db As New DBWelvovik
            Dim par = Funzioni.DeserializeXMLtoObject(Of ParametriUTF)(db.ParametriObjs.First().ParametriUTF)
            Dim ultimo = db.UtfProgressivos.OrderByDescending(Function(x) x.Data).ThenByDescending(Function(x) x.Id).FirstOrDefault()
            ' La prima stampa parte da inizio anno; le altre prendono i movimenti inseriti dopo l'ultimo
            ' stampato (Idnum), di qualunque data, così ognuno è stampato una volta.
            Dim dal As Date = If(ultimo Is Nothing, New Date(Today.Year, 1, 1).AddDays(-1), Date.MinValue)
            Dim idstorico As Integer = If(ultimo Is Nothing, 0, ultimo.idstorico)
            Dim progressivo As Integer = If(ultimo Is Nothing, 0, ultimo.progressivo)
            Dim movimenti = db.Storicos.Where(Function(x) (x.Tipomov = 1 Or x.Tipomov = 2) And x.data > dal And x.Idnum > idstorico).OrderBy(Function(x) x.data).ThenBy(Function(x) x.Idnum).ToList()
            Dim ff As New FrmElenco
            ff.Text = "Registro UTF " & par.CodiceAccise
            With ff.griglia
                .Columns.Add("Progressivo", "Progressivo")
                .Columns.Add("Data", "Data")
                .Columns.Add("Causale", "Causale")
                .Columns.Add("CodiceProdotto", "Codice prodotto")
                .Columns.Add("Descrizione", "Descrizione")
                .Columns.Add("Carico", "Carico")
                .Columns.Add("Scarico", "Scarico")
                For Each m In movimenti
                    progressivo += 1
                    Dim carico = m.Tipomov = 2
                    .Rows.Add(progressivo, Format(m.data, "d"), If(carico, par.CausaleMovimentazioneCarico, par.CausaleMovimentazioneScarico), par.CodiceProdottoAccise, m.descrizione, If(carico, m.quantita, Nothing), If(carico, Nothing, m.quantita))
                Next
            End With
            db.UtfProgressivos.Add(New UtfProgressivo With {.Data = Today, .progressivo = progressivo, .idstorico = If(movimenti.Count = 0, idstorico, movimenti.Max(Function(m) m.Idnum))})
            db.SaveChanges()
            ff.ShowDialog()
            ff.Dispose()
        End Using
    End Sub
End Class
