Imports Welvovik.Welvovik0

''' <summary>
''' New ledger entry: one partitarioclienti row per instalment that the payment code gives for the
''' document date and amount (CalcoloScadenze). Callers may fill the document fields first.
''' </summary>
Public Class frmPartitarioDati

    Sub New()
        InitializeComponent()
        ' Setting the date here already fires Scadenze through the data.TextChanged handler.
        data.Text = Today.ToShortDateString
    End Sub

    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        ' Runs on every keystroke, so the customer name follows the code as it is typed.
        IdClienteModifica(sender, cliente_d)
    End Sub

    Private Sub codpagamento_KeyDown(sender As Object, e As KeyEventArgs) Handles codpagamento.KeyDown
        If e.KeyCode = Keys.F2 Then ModalitaPagamento(sender)
    End Sub

    Private Sub codpagamento_TextChanged(sender As Object, e As EventArgs) Handles codpagamento.TextChanged
        ' Codes above 1000 leave the description and the instalment grid unchanged.
        If Val(codpagamento.Text) > 1000 Then Exit Sub
        Dim rs As New ADODB.Recordset
        ' The code is put into the SQL as the number CdblX returns, not as the raw text.
        rs.Open("select * from Pagamento  where codice=" & CdblX(codpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The description is cleared first, so a code with no Pagamento row leaves it blank. BOF
        ' being False means a row was found.
        modpag.Text = ""
        If rs.BOF = False Then modpag.Text = rs.Fields("descrizione").Value
        rs.Close()
        Scadenze()
    End Sub

    Private Sub tipodocUMENTO_KeyDown(sender As Object, e As KeyEventArgs) Handles tipodocUMENTO.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim tabelle As New TabelleJson
            ' The list from the JSON tables is used when it has entries. Otherwise the F2 lookup
            ' falls back to distinct values already stored in partitarioclienti.
            If tabelle.GetListaTipoDocumentoPartitario().Count > 0 Then
                tabelle.TabellaInGriglia(tabelle.GetListaTipoDocumentoPartitario(), sender)
            Else
                TabellaDistinct(sender, "partitarioclienti", "", True, "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change to the amount or the date recomputes the instalments, just as a change to the
    ''' payment code does.
    ''' </summary>
    Private Sub importodoc_TextChanged(sender As Object, e As EventArgs) Handles importodoc.TextChanged, data.TextChanged
        Scadenze()
    End Sub

    ''' <summary>
    ''' Instalments of the payment code; with no payment code the grid stays empty and the save
    ''' writes a single instalment due on the document date.
    ''' </summary>
    Private Sub Scadenze()
        ' The date is passed as text and the amount and code through CdblX. The result lands in
        ' grigliascadenze, which the save handler reads row by row.
        CalcoloScadenze(data.Text, CdblX(importodoc.Text), CdblX(codpagamento.Text), grigliascadenze)
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        If SeEsisteRecordMySql("clienti", Conn, "codice", CdblX(idcliente.Text)) = False Then
            MsgBox("Attenzione, codice cliente inesistente", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The date is checked here because CDate in the save loop would throw on invalid text.
        If Not IsDate(data.Text) Then
            MsgBox("Data documento non valida", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Using db As New DBWelvovik
            Dim rate = grigliascadenze.Rows.Count
            ' Math.Max makes the loop run at least once. With 0 grid rows, one instalment is
            ' written; with 3 rows, r runs from 0 to 2.
            For r = 0 To Math.Max(rate, 1) - 1
                ' These fields are the same on every instalment. TotaleDoc repeats the full
                ' document amount on each row, while Totale below holds that row's share. Pagato
                ' starts at 0.
                Dim p As New Partitario With {
                    .codcliente = CInt(CdblX(idcliente.Text)), .iddocumento = CInt(CdblX(iddocumento.Text)),
                    .tipo = TipoAnagrafica.Text, .data = CDate(data.Text), .orario = Now, .numdoc = Nfattura.Text,
                    .tipodocumento = tipodocUMENTO.Text, .Operatore = nomeutente, .TotaleDoc = CdblX(importodoc.Text),
                    .CodPagamento = CInt(CdblX(codpagamento.Text)), .note = note.Text, .Note1 = "", .Pagato = 0}
                If rate = 0 Then
                    ' With no computed instalments, a single instalment "1" is due on the document
                    ' date for the whole amount.
                    p.Nrata = "1" : p.Scadenza = CDate(data.Text) : p.Totale = CdblX(importodoc.Text)
                Else
                    Dim riga = grigliascadenze.Rows(r)
                    p.Nrata = riga.Cells("NRata").Value.ToString
                    ' Scadenza is set only when the cell holds a date. Otherwise it keeps the
                    ' Partitario default.
                    If IsDate(riga.Cells("Scadenza").Value) Then p.Scadenza = CDate(riga.Cells("Scadenza").Value)
                    p.Totale = CdblX(riga.Cells("Importo").Value)
                End If
                db.Partitarios.Add(p)
            Next
            ' All instalments are added first and written with a single SaveChanges call.
            db.SaveChanges()
        End Using
        Close()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub
End Class
