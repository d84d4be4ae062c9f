Imports Welvovik.Welvovik0

''' <summary>
''' Line dialog of the goods-in list (TipoOperazioneV_A = 2): quantity, cost, discounts, new sale
''' prices and lot of one article, stored as a vendite row of type 2 at SottocassaCn.
''' </summary>
Partial Public Class FrmArticolocarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is the list form that opened the dialog. When it is set and mnuivati is checked, costs
    ''' are shown and typed VAT-inclusive. When it is Nothing, costs are net and no grid row is
    ''' written after saving.
    ''' </summary>
    Public myformfrmArticoloscarico As frmArticoloscarico
    Private CodiceIvaArticolo As Integer

    ''' <summary>
    ''' An id with no article leaves every field as it was.
    ''' </summary>
    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs) Handles idarticolo.TextChanged
        Using db As New DBWelvovik
            Dim id As Integer = CInt(CdblX(idarticolo.Text))
            Dim art = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
            If art Is Nothing Then Exit Sub
            CODICE.Text = art.Codice
            descrizione.Text = art.Descrizione
            UM1.Text = art.UM1
            esistenza1.Text = Format(art.Esistenza1, "0.###")
            ' The article's VAT code is kept here because btn_ok_Click needs it both for the net
            ' conversion and for Aliquota.
            CodiceIvaArticolo = art.CodiceIva
            If myformfrmArticoloscarico IsNot Nothing AndAlso myformfrmArticoloscarico.mnuivati.Checked Then
                prezzo.Text = Format(art.CostoIvato, SFormatoC)
            Else
                prezzo.Text = Format(art.Costo, SFormatoC)
            End If
        End Using
    End Sub

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        If CdblX(idarticolo.Text) = 0 Then Exit Sub
        Using db As New DBWelvovik
            Dim costo As Decimal = CdblX(prezzo.Text)
            ' With "costi ivati" the typed cost includes VAT and is stored net.
            If myformfrmArticoloscarico IsNot Nothing AndAlso myformfrmArticoloscarico.mnuivati.Checked Then
                ' For example, 122 typed at a 22% rate is stored as 122 / 1.22 = 100.
                costo = costo / (1 + CercaCodiceIva(CodiceIvaArticolo) / 100)
            End If
            Dim obj As New Vendita
            obj.TipoOperazione = 2
            obj.Cassan = Cassan
            obj.SottoCassaN = SottocassaCn
            obj.IdArticolo = CInt(CdblX(idarticolo.Text))
            obj.Codice = CODICE.Text
            obj.Descrizione = descrizione.Text
            ' Only the first two characters of the unit of measure are stored.
            obj.UM = Strings.Left(UM1.Text, 2)
            obj.Quantità = CDec(CdblX(quantità.Text))
            obj.Prezzo_Unitario = costo
            ' The same net cost fills Prezzo_Unitario, Costo and CostoInventario.
            obj.Costo = costo
            obj.CostoInventario = costo
            obj.Sconto1 = CDec(CdblX(sconto1.Text))
            obj.Sconto2 = CDec(CdblX(sconto2.Text))
            obj.Sconto3 = CDec(CdblX(sconto3.Text))
            obj.Sconto4 = CDec(CdblX(sconto4.Text))
            ' Sale prices left at zero are not assigned, so those properties keep their default.
            If CdblX(prezzo1.Text) <> 0 Then obj.Prezzo1 = CDec(CdblX(prezzo1.Text))
            If CdblX(prezzo2.Text) <> 0 Then obj.Prezzo2 = CDec(CdblX(prezzo2.Text))
            If CdblX(prezzo3.Text) <> 0 Then obj.Prezzo3 = CDec(CdblX(prezzo3.Text))
            obj.Aliquota = CodiceIvaArticolo
            obj.Taglia = ""
            obj.Lotto = lotto.Text
            obj.SubLotto = ""
            If IsDate(Scadenza.Text) Then obj.datascadenza = CDate(Scadenza.Text)
            obj.NumeroSeriale = ""
            ' Only the first five characters of the short time are kept, such as 09:30.
            obj.OraScarico = Mid(Now.ToShortTimeString, 1, 5)
            db.Venditas.Add(obj)
            ' SaveChanges must run before IdPos is read, because the list grid row is looked up by
            ' the generated key.
            db.SaveChanges()
            If myformfrmArticoloscarico IsNot Nothing Then myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, obj.IdPos, False)
        End Using
        Me.Close()
    End Sub

    Private Sub Bt_annulla_Click(sender As Object, e As EventArgs) Handles Bt_annulla.Click
        Me.Close()
    End Sub

End Class
