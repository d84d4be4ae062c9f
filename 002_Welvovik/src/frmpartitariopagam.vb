Imports Welvovik.Welvovik0

''' <summary>
''' Card of one payment (cheque) of the ledger: setting id.Text loads the partitarioclientipag row,
''' Salva writes the fields back to it.
''' </summary>
Public Class frmpartitariopagam

    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged
        ' The text becomes an integer key; when no row has it, the fields keep whatever they held
        ' before.
        Dim chiave As Integer = CInt(CdblX(id.Text))
        Using db As New DBWelvovik
            Dim pag = db.PartitarioPags.Where(Function(x) x.id = chiave).FirstOrDefault
            If pag Is Nothing Then Exit Sub
            ' A null date is shown as empty text, and assegno is checked for any nonzero stored
            ' value.
            data.Text = If(pag.data.HasValue, pag.data.Value.ToShortDateString, "")
            importo.Text = Format(pag.importo.GetValueOrDefault, SFormato)
            TipoPagamento.Text = pag.TipoPagamento
            datascadenza.Text = If(pag.datascadenza.HasValue, pag.datascadenza.Value.ToShortDateString, "")
            dataversamento.Text = If(pag.dataversamento.HasValue, pag.dataversamento.Value.ToShortDateString, "")
            banca.Text = pag.banca
            note.Text = pag.note
            assegno.Checked = pag.assegno.GetValueOrDefault <> 0
        End Using
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim chiave As Integer = CInt(CdblX(id.Text))
        Using db As New DBWelvovik
            Dim pag = db.PartitarioPags.Where(Function(x) x.id = chiave).FirstOrDefault
            If pag Is Nothing Then Exit Sub
            ' An empty or unparsable date box stores null instead of raising an error, and the
            ' same holds for the other two dates.
            pag.data = If(IsDate(data.Text), CDate(data.Text), CType(Nothing, Date?))
            pag.importo = CdblX(importo.Text)
            pag.TipoPagamento = TipoPagamento.Text
            pag.datascadenza = If(IsDate(datascadenza.Text), CDate(datascadenza.Text), CType(Nothing, Date?))
            pag.dataversamento = If(IsDate(dataversamento.Text), CDate(dataversamento.Text), CType(Nothing, Date?))
            pag.banca = banca.Text
            pag.note = note.Text
            ' The check box is written back as 1 or 0, the counterpart of the nonzero test used
            ' when loading.
            pag.assegno = If(assegno.Checked, 1, 0)
            db.PartitarioPags.AddOrUpdate(pag)
            db.SaveChanges()
        End Using
        ' This is reached only after a row was found and saved; with an unknown id the sub exits
        ' earlier and the card stays open.
        Close()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Close()
    End Sub
End Class
