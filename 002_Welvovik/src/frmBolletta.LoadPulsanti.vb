Partial Public Class frmBolletta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a new bill on the first series of Progressivi1 for FlagProvenienza (number + 1), dated
    ''' today, or the stored document idfatturaDaRistampa; then the customer's payment terms and the
    ''' totals of the lines: VAT summary (one row a code, the last row the totals), net to pay, due
    ''' dates.
    ''' </summary>
    Private Sub frmBolletta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rs As New ADODB.Recordset
        ' ComandoParametri returns an ADODB Command that is already bound to Conn, so Open gets no
        ' connection argument. Only the first row, in lettera order, is used, and that row may be
        ' a series for all warehouses (magazzino 0) or one for MagazzinoMain.
        rs.Open(ComandoParametri("select * from Progressivi1 WHERE TIPO=? and (magazzino=0 or magazzino=?) order by lettera", FlagProvenienza, MagazzinoMain), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            lettera.Text = NullotoVuoto(rs!lettera.Value)
            Nfattura.Text = Nulloto0(rs!numero.Value) + 1
            dizione.Text = NullotoVuoto(rs!dicituradocumento.Value).Trim
        End If
        rs.Close()
        ' Today's date is set before the stored document is read, so it stays only when
        ' idfatturaDaRistampa matches no fatturedati row (for example 0) or the stored datadoc is
        ' not a date.
        datafattura.Text = Format(Today, "dd/MM/yyyy")
        rs.Open(ComandoParametri("select * from fatturedati where idnumber=?", CdblX(idfatturaDaRistampa.Text)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            lettera.Text = NullotoVuoto(rs!lettera.Value)
            Nfattura.Text = NullotoVuoto(rs!numdoc.Value)
            If IsDate(rs!datadoc.Value) Then datafattura.Text = Format(rs!datadoc.Value, "dd/MM/yyyy")
            idcliente.Text = Nulloto0(rs!codcliente.Value)
            idagente.Text = Nulloto0(rs!codagente.Value)
        End If
        rs.Close()
        ' Falls back to FlagProvenienza when no series row was found or its wording is blank.
        If dizione.Text = "" Then dizione.Text = FlagProvenienza
        tipodocumento.Text = FlagProvenienza
        Text = "Emissione documento " & FlagProvenienza
        ' Number 15 with lettera "B" gives "15/B"; with an empty lettera it gives just "15".
        nfattura_completo.Text = Nfattura.Text & IIf(lettera.Text <> "", "/" & lettera.Text, "")
        Noscontrinodopobolletta.Checked = Nulloto0(Parametri!Noscontrinodopobolletta.Value) <> 0
        ' idcliente is filled only from a stored document; for a new bill the field's existing
        ' value is looked up.
        rs.Open(ComandoParametri("select * from clienti where codice=?", CdblX(idcliente.Text)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            cliente_d.Text = NullotoVuoto(rs!ragione.Value)
            idpagamento.Text = Nulloto0(rs!ModPag.Value)
        End If
        rs.Close()
        ' idpagamento keeps its previous value when no customer row matched.
        rs.Open(ComandoParametri("select descrizione from pagamento where codice=?", CdblX(idpagamento.Text)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then modpag.Text = NullotoVuoto(rs!descrizione.Value)
        rs.Close()

        Dim totimp As Decimal = 0, totiva As Decimal = 0
        grigliaiva.Rows.Clear()
        ' Lines are grouped by VAT code, and lines with no code are grouped under 0.
        For Each g In venditaDaGestires.GroupBy(Function(x) x.Aliquota.GetValueOrDefault)
            Dim aliquota As Decimal = CercaCodiceIva(g.Key)
            Dim imp As Decimal = g.Sum(Function(x) x.PrezzoTotale)
            ' With VAT-inclusive prices, the taxable amount is taken out of the gross. For
            ' example, 122.00 at 22% gives 100.00. VAT is computed on the unrounded amount, and
            ' only then is imp rounded.
            If Not dettaglioaprezziivaesclusa.Checked Then imp = imp / (1 + aliquota / 100)
            Dim iva As Decimal = ImpostaRiepilogo(imp, aliquota)
            imp = Math.Round(imp, 2)
            grigliaiva.Rows.Add(g.Key, Format(imp, SFormato), aliquota, Format(iva, SFormato), "", Format(imp + iva, SFormato))
            totimp += imp
            totiva += iva
        Next
        ' The closing row leaves the code, rate and blank columns empty and holds only the sums.
        grigliaiva.Rows.Add("", Format(totimp, SFormato), "", Format(totiva, SFormato), "", Format(totimp + totiva, SFormato))
        ' Goods total is the gross sum of line prices, while the invoice total is built from the
        ' VAT summary. For example, a goods total of 200.00 with Sconto 5 gives a discount of
        ' 10.00.
        totalemerce.Text = Format(venditaDaGestires.Sum(Function(x) x.PrezzoTotale), SFormato)
        totalesconto.Text = Format(Math.Round(CdblX(totalemerce.Text) * CdblX(Sconto.Text) / 100, 2), SFormato)
        totalefattura.Text = Format(totimp + totiva - CdblX(totalesconto.Text), SFormato)
        nettodapagare.Text = totalefattura.Text
        nettodapagare1.Text = nettodapagare.Text
        ' Due dates are built from the net amount and the payment code, only when FlagScadenze is
        ' set.
        If FlagScadenze Then CalcoloScadenze(datafattura.Text, CdblX(nettodapagare.Text), Val(idpagamento.Text), grigliascadenze)
    End Sub

    ''' <summary>
    ''' Salva/Stampa documento: checks the date and saves the delivery bill through memfattura; a
    ''' new bill (memfattura saves it only for an existing customer) moves its series in
    ''' Progressivi1 on, so the next one does not take, and replace, the same number.
    ''' </summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        ' A bad date stops here, before anything is saved.
        If Not IsDate(datafattura.Text) Then
            MsgBox("Data documento errata", MsgBoxStyle.Critical)
            datafattura.Focus()
            Exit Sub
        End If
        If Not FlagMemorizzaDocumenti Then Exit Sub
        Dim cliente As New ADODB.Recordset
        cliente.Open(ComandoParametri("select codice from clienti where codice=?", Val(idcliente.Text)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' This is worked out before memfattura runs. It is a new bill only when there is no
        ' document to reprint and the customer code exists in clienti.
        Dim nuovo As Boolean = CdblX(idfatturaDaRistampa.Text) = 0 AndAlso Not cliente.BOF
        cliente.Close()
        memfattura()
        ' Because of numero<?, the counter only moves forward. With the counter at 14, Nfattura 15
        ' sets it to 15, and Nfattura 12 leaves it at 14.
        If nuovo Then ComandoParametri("update progressivi1 set numero=? where tipo=? and lettera=? and (magazzino=0 or magazzino=?) and numero<?", CdblX(Nfattura.Text), FlagProvenienza, lettera.Text, MagazzinoMain, CdblX(Nfattura.Text)).Execute()
    End Sub

    ''' <summary>
    ''' Each value becomes a positional input parameter in the order given, so the values must match
    ''' the ? marks one to one, and no value is pasted into the SQL text.
    ''' </summary>
    Private Function ComandoParametri(sql As String, ParamArray valori() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As Object In valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    Private Sub btn_salvanonstampa_Click(sender As Object, e As EventArgs) Handles btn_salvanonstampa.Click
        ' SalvaNonStampa is True only while btn_stampa_Click runs, and it is reset as soon as that
        ' call returns.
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
