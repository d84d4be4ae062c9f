Imports Welvovik.Welvovik0

''' <summary>
''' Quote (tipo 3) or order (tipo 4) made from the list of frmArticoloscarico ("Inserisci in
''' preventivo"): shows the lines of the list and stores them in ordini / ordinidett.
''' </summary>
Partial Public Class FrmOrdine
    Inherits System.Windows.Forms.Form

    Public myform As frmArticoloscarico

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
            For Each v As Vendita In RigheLista(db)
                griglia.Rows.Add(v.Codice, v.Descrizione, Format(v.Quantità, "0.###"), Format(v.Prezzo_Unitario, SFormatop), v.ScontoStringa)
            Next
        End Using
    End Sub

    Private Sub codcli_TextChanged(sender As Object, e As EventArgs) Handles codcli.TextChanged
        IdClienteModifica(sender, ragionecli)
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        If Not IsDate(data.Text) Then data.Focus() : Exit Sub
        Using db As New DBWelvovik
            Dim o As New Ordine
            o.tipo = CInt(CdblX(tipo.Text))
            o.Data = CDate(data.Text)
            o.Anno = o.Data.Year.ToString
            o.numero = CInt(CdblX(numero.Text))
            o.Lettera = ""
            o.CodCli = CInt(CdblX(codcli.Text))
            o.operatore = OperatoreIns.Text
            o.Note = Note.Text
            o.DettaglioAPrezziIvaEsclusa = dettaglioaprezziivaesclusa.Checked
            db.Ordines.Add(o)
            db.SaveChanges()
            If myform IsNot Nothing Then
                For Each v As Vendita In RigheLista(db)
                    Dim d As New OrdineDett
                    d.IdOrdine = o.id
                    d.IdArticolo = v.IdArticolo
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
        Me.Close()
    End Sub

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.Close()
    End Sub

End Class
