Imports Welvovik.Welvovik0

''' <summary>
''' Quote (tipo 3) or order (tipo 4) made from the list of frmArticoloscarico ("Inserisci in
''' preventivo"): shows the lines of the list and stores them in ordini / ordinidett. From the
''' toolbar it is new, or the saved one whose number is typed (this year's); "Articoli" adds lines
''' through frmOrdineSelezionaArticoli.
''' </summary>
Partial Public Class FrmOrdine
    Inherits System.Windows.Forms.Form

    Public myform As frmArticoloscarico
    ' The saved ordini.id shown; 0 until the header is saved.
    Public id As Integer

    Private Function RigheLista(db As DBWelvovik) As List(Of Vendita)
        Dim sc As Integer = IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)
        Return db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList()
    End Function

    Private Sub FrmOrdine_Load(sender As Object, e As EventArgs) Handles Me.Load
        data.Text = Today.ToShortDateString
        Using db As New DBWelvovik
            Dim t As Integer = CInt(CdblX(tipo.Text))
            Dim anno As String = Today.Year.ToString
            Dim ultimo = db.Ordines.Where(Function(x) x.tipo = t And x.Anno = anno).OrderByDescending(Function(x) x.numero).FirstOrDefault
            numero.Text = If(ultimo Is Nothing, 1, ultimo.numero + 1)
            griglia.Columns.Clear()
            For Each c As String In {"Codice", "Descrizione", "Quantità", "Prezzo", "Sconti"}
                griglia.Columns.Add(c, c)
            Next
            If myform Is Nothing Then Exit Sub
            RiempiGriglia(RigheLista(db))
        End Using
    End Sub

    ' Lines of the list (Vendita) or of the order (OrdineDett, whose Codice hides the base one).
    Private Sub RiempiGriglia(righe As IEnumerable)
        griglia.Rows.Clear()
        For Each v As Object In righe
            griglia.Rows.Add(v.Codice, v.Descrizione, Format(v.Quantità, "0.###"), Format(v.Prezzo_Unitario, SFormatop), v.ScontoStringa)
        Next
    End Sub

    Private Function RigheOrdine(db As DBWelvovik) As List(Of OrdineDett)
        Return db.OrdineDetts.Where(Function(x) x.IdOrdine = id).OrderBy(Function(x) x.IdPos).ToList()
    End Function

    ' A number typed from the toolbar recalls the saved quote/order of that type and year; one
    ' with none saved, after a recalled one, starts a new one (empty, no lines) that Salva inserts.
    Private Sub numero_LostFocus(sender As Object, e As EventArgs) Handles numero.LostFocus
        If myform IsNot Nothing Or Not IsDate(data.Text) Then Exit Sub
        Using db As New DBWelvovik
            Dim t As Integer = CInt(CdblX(tipo.Text)), n As Integer = CInt(CdblX(numero.Text)), anno As String = CDate(data.Text).Year.ToString
            Dim o = db.Ordines.FirstOrDefault(Function(x) x.tipo = t And x.numero = n And x.Anno = anno)
            If o Is Nothing And id = 0 Then Exit Sub
            If o Is Nothing Then o = New Ordine With {.Data = Today}
            id = o.id
            data.Text = o.Data.ToShortDateString
            codcli.Text = If(Nulloto0(o.CodCli) = 0, "", o.CodCli.ToString)
            OperatoreIns.Text = o.operatore
            Note.Text = o.Note
            dettaglioaprezziivaesclusa.Checked = o.DettaglioAPrezziIvaEsclusa.GetValueOrDefault
            RiempiGriglia(RigheOrdine(db))
        End Using
    End Sub

    Private Sub btn_articoli_Click(sender As Object, e As EventArgs) Handles btn_articoli.Click
        If id = 0 AndAlso Not Salva() Then Exit Sub
        With New frmOrdineSelezionaArticoli
            .Mytabella = "ordinidett"
            .IDordine = id
            .tipo = CInt(CdblX(tipo.Text))
            .ShowDialog()
            .Dispose()
        End With
        Using db As New DBWelvovik
            RiempiGriglia(RigheOrdine(db))
        End Using
    End Sub

    Private Sub codcli_TextChanged(sender As Object, e As EventArgs) Handles codcli.TextChanged
        IdClienteModifica(sender, ragionecli)
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        If Salva() Then Me.Close()
    End Sub

    ' Writes the header (new, or the one recalled); a new one made from the list takes its lines.
    Private Function Salva() As Boolean
        If Not IsDate(data.Text) Then data.Focus() : Return False
        Using db As New DBWelvovik
            Dim nuovo As Boolean = id = 0
            Dim o As Ordine = If(nuovo, New Ordine, db.Ordines.FirstOrDefault(Function(x) x.id = id))
            o.tipo = CInt(CdblX(tipo.Text))
            o.Data = CDate(data.Text)
            o.Anno = o.Data.Year.ToString
            o.numero = CInt(CdblX(numero.Text))
            o.Lettera = ""
            o.CodCli = CInt(CdblX(codcli.Text))
            o.operatore = OperatoreIns.Text
            o.Note = Note.Text
            o.DettaglioAPrezziIvaEsclusa = dettaglioaprezziivaesclusa.Checked
            If nuovo Then db.Ordines.Add(o)
            db.SaveChanges()
            id = o.id
            If myform IsNot Nothing And nuovo Then
                For Each v As Vendita In RigheLista(db)
                    Dim d As New OrdineDett
                    d.IdOrdine = o.id
                    ' A text line (no article) goes in with IdArticolo 0, as frmOrdineSelezionaArticoli reads .Value.
                    d.IdArticolo = If(v.IdArticolo, 0)
                    d.Codice = v.Codice
                    d.Descrizione = v.Descrizione
                    d.UM = v.UM
                    d.Quantità = v.Quantità
                    d.Quantità2 = v.Quantità2
                    d.Prezzo_Unitario = v.Prezzo_Unitario
                    d.Sconto1 = v.Sconto1 : d.Sconto2 = v.Sconto2 : d.Sconto3 = v.Sconto3 : d.Sconto4 = v.Sconto4
                    d.ScontoValore = v.ScontoValore
                    d.Aliquota = v.Aliquota
                    d.Lotto = v.Lotto : d.SubLotto = v.SubLotto : d.datascadenza = v.datascadenza
                    d.Taglia = v.Taglia : d.OraScarico = v.OraScarico : d.Pfuvalore = v.Pfuvalore
                    db.OrdineDetts.Add(d)
                Next
                db.SaveChanges()
            End If
        End Using
        Return True
    End Function

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.Close()
    End Sub

End Class
