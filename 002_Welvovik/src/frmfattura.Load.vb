Imports System.Data.Entity
Imports Newtonsoft.Json
Imports Welvovik.Welvovik0

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a new document on the first series of Progressivi1 for FlagProvenienza (number + 1,
    ''' its heading and layout file), or the document idfatturaDaRistampa; then the customer's
    ''' terms and the totals. In a month-end run it prints and closes by itself; asked for the PDF
    ''' of a document (flagDaCreaPDF) it writes it on the desktop and closes.
    ''' </summary>
    Private Sub frmfattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiStampanti(cmbstampanti)
        ' the e-invoice types to pick from; filling the grid selects its first row, so the type already set is put back
        Dim tipofe As String = tipodocumentofe.Text
        grigliatipodocumento.DataSource = GetData("select codice, descrizione from fe_tipodocumento order by codice")
        tipodocumentofe.Text = tipofe
        If Flag_Stampa_DDT_NomeStampante <> "" Then cmbstampanti.Text = Flag_Stampa_DDT_NomeStampante
        Dim namet As String = FlagProvenienza
        ' With NumerazioneFattureunica set, immediate invoices take their numbers from the
        ' DIFFERITA series; btn_stampa_Click makes the same swap, so the series read here is the
        ' one it moves on.
        If namet = "IMMEDIATA" And Parametri!NumerazioneFattureunica.Value Then namet = "DIFFERITA"
        Dim rs As New ADODB.Recordset
        ' Warehouse 0 rows count for every warehouse, the highest-priority series comes first, and
        ' Flag_Fattura_Assegna_lettera narrows it to one letter. The recordset stays open until
        ' the heading and layout file have been read from its first row.
        rs.Open("select * from Progressivi1 WHERE TIPO='" & Rp(namet) & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ")" & IIf(Flag_Fattura_Assegna_lettera <> "", " and lettera='" & Rp(Flag_Fattura_Assegna_lettera) & "'", "") & " order by priorita desc, lettera", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim fattura As Fattura = Nothing
        If CdblX(idfatturaDaRistampa.Text) <> 0 Then
            Using ctx As New DBWelvovik
                Dim id As Integer = CInt(CdblX(idfatturaDaRistampa.Text))
                ' If no invoice has this id, fattura stays Nothing and the form carries on as for
                ' a new document, taking the next number.
                fattura = ctx.Fatturas.Where(Function(x) x.idnumber = id).FirstOrDefault
                If fattura IsNot Nothing Then cliente_d.Text = fattura.Cliente?.ragione ' the customer's name, as a new document shows it
            End Using
        End If
        If fattura IsNot Nothing Then
            ' ObjectToForm fills the controls whose names match the invoice's properties; the
            ' lines after it set those stored under other names or as codes.
            ObjectToForm(fattura, Me)
            Nfattura.Text = fattura.numdoc
            datafattura.Text = Format(fattura.Datadoc, "dd/MM/yyyy")
            idcliente.Text = fattura.codcliente
            idagente.Text = fattura.CodAgente
            ' the fields RiempiFatturaOggetto saves under other names
            idcausale.Text = fattura.CausaleTrasporto
            dativettore.Text = fattura.vettore1
            ' TrasportoACura stores 1 sender, 2 recipient, 3 carrier, the same codes
            ' RiempiFatturaOggetto writes; null or 0 leaves all three unchecked.
            opt_mittente.Checked = Nulloto0(fattura.TrasportoACura) = 1
            opt_destinatario.Checked = Nulloto0(fattura.TrasportoACura) = 2
            opt_vettore.Checked = Nulloto0(fattura.TrasportoACura) = 3
            Chk_SplitPayment.Checked = fattura.splitpayment.GetValueOrDefault
            rb_promozione1.Checked = Nulloto0(fattura.colore) = 1
            rb_promozione2.Checked = Nulloto0(fattura.colore) = 2
            ' tipodocumentofe.TextChanged, set by ObjectToForm after the heading, rewrites it; a reprint keeps the stored one.
            dizione.Text = fattura.dizione
        Else
            If Not rs.BOF Then
                lettera.Text = NullotoVuoto(rs!lettera.Value)
                ' The next number is the series' last one plus 1: a stored 41 gives 42, a null
                ' gives 1.
                Nfattura.Text = Nulloto0(rs!numero.Value) + 1
            End If
            ' A month-end run dates the document with RicordaData when it is a valid date;
            ' otherwise today is used.
            datafattura.Text = IIf(Flag_Stampa_DDT_Fine_Mese And IsDate(RicordaData), RicordaData, Format(Today, "dd/MM/yyyy"))
            Dim cli As New ADODB.Recordset
            ' idcliente is set before Load; an id that matches no customer leaves name, payment,
            ' IBAN and split payment as they were.
            cli.Open("select * from clienti where codice=" & CdblX(idcliente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not cli.BOF Then
                cliente_d.Text = NullotoVuoto(cli!ragione.Value)
                idpagamento.Text = Nulloto0(cli!ModPag.Value)
                iban.Text = NullotoVuoto(cli!iban.Value)
                ' The DBNull test comes first because CBool cannot convert a null field.
                Chk_SplitPayment.Checked = Not IsDBNull(cli!splitpayment.Value) AndAlso CBool(cli!splitpayment.Value)
            End If
            cli.Close()
            ' An empty type defaults to TD01, whose TextChanged handler then sets the heading from
            ' the parameters.
            If tipodocumentofe.Text = "" Then tipodocumentofe.Text = "TD01"
        End If
        tipodocumento.Text = FlagProvenienza
        Text = "Emissione documento " & FlagProvenienza
        ' Only an empty heading is filled, with the series' dicituradocumento when not blank, else
        ' the type name. AndAlso keeps rs! from being read when there is no series.
        If dizione.Text = "" Then dizione.Text = If(Not rs.BOF AndAlso NullotoVuoto(rs!dicituradocumento.Value).Trim <> "", NullotoVuoto(rs!dicituradocumento.Value).Trim, FlagProvenienza)
        TipoMod = My.Application.Info.DirectoryPath & "\assets\parammod.bia"
        If Not rs.BOF AndAlso NullotoVuoto(rs!nomefilemodulo.Value).Trim <> "" Then TipoMod = NullotoVuoto(rs!nomefilemodulo.Value).Trim
        rs.Close()
        If IO.File.Exists(TipoMod) Then
            For Each r In IO.File.ReadAllLines(TipoMod)
                ' Each line holds, separated by semicolons, a code, x, y, a number stored in car,
                ' and a text.
                Dim c = Split(r, ";")
                ' Code 5 sets an offset added to entries read after it: "5;10;20" then
                ' "120;100;50;9;Totale" gives Dammi(120) x 110, y 70, car 9, text "Totale".
                If Val(c(0)) = 5 And c.Length > 2 Then DammiX = Val(c(1)) : DammiY = Val(c(2))
                ' Only codes from 99 to 899 with at least five fields become entries; other lines
                ' are ignored.
                If c.Length > 4 AndAlso Val(c(0)) >= 99 And Val(c(0)) < 900 Then
                    Dammi(Val(c(0))).x = Val(c(1)) + DammiX
                    Dammi(Val(c(0))).y = Val(c(2)) + DammiY
                    Dammi(Val(c(0))).car = Val(c(3))
                    Dammi(Val(c(0))).testo = c(4)
                End If
            Next
        End If
        If Flag_Stampa_DDT_NCopie > 0 Then Ncopie.Text = Flag_Stampa_DDT_NCopie
        modpag.Text = NullotoVuoto(PrimoCampoPrimoRecord("select descrizione from pagamento where codice=" & CdblX(idpagamento.Text), Nothing))
        ' 42 with letter A gives "42/A"; with no letter just "42". btn_stampa_Click rebuilds it
        ' the same way.
        nfattura_completo.Text = Nfattura.Text & IIf(lettera.Text <> "", "/" & lettera.Text, "")
        ' calcoliiniziali must run first, because calcoli reads the totals and VAT arrays it
        ' fills.
        calcoliiniziali()
        calcoli()
    End Sub

    Private Sub frmfattura_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown runs after Load has filled the form, so the month-end run can print unattended and
        ' then close.
        If Flag_Stampa_DDT_Fine_Mese Then
            SalvaNonStampa = Flag_Stampa_DDT_Fine_Mese_NonInviareSuCarta
            btn_stampa_Click(btn_stampa, e)
            Close()
        End If
        If flagDaCreaPDF Then
            ' flagDaCreaPDF makes the preview routine save the PDF in the Desktop folder instead
            ' of opening it.
            btn_pdfanteprima_Click(btn_pdfanteprima, e)
            Close()
        End If
    End Sub

    Private Sub btn_salvanonstampa_Click(sender As Object, e As EventArgs) Handles btn_salvanonstampa.Click
        ' The flag makes btn_stampa_Click skip the printer step; clearing it afterwards lets the
        ' normal print button print again.
        SalvaNonStampa = True
        btn_stampa_Click(sender, e)
        SalvaNonStampa = False
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    ''' <summary>
    ''' Goods total of the lines and their amounts by VAT code (IvaIva holds the codes, ImpIva the
    ''' amounts, 1 to NIva), at the prices the lines carry.
    ''' </summary>
    Private Sub calcoliiniziali()
        Totale = 0
        NIva = 0
        ' ReDim(0) leaves only index 0, which is never used; codes start at index 1.
        ReDim ImpIva(0)
        ReDim IvaIva(0)
        ' With no lines the totals stay at zero and TotaleivatoIniziale keeps its old value.
        If venditaDaGestires Is Nothing Then Exit Sub
        For Each v In venditaDaGestires
            Dim k As Integer = 0
            For j = 1 To NIva
                If IvaIva(j) = v.Aliquota.GetValueOrDefault Then k = j
            Next
            If k = 0 Then
                NIva += 1
                k = NIva
                ReDim Preserve ImpIva(NIva)
                ReDim Preserve IvaIva(NIva)
                IvaIva(k) = v.Aliquota.GetValueOrDefault
            End If
            ' Example: code 22 for 100, code 4 for 50 and code 22 for 30 give NIva 2, IvaIva 22
            ' and 4, ImpIva 130 and 50, Totale 180.
            ImpIva(k) += v.PrezzoTotale
            Totale += v.PrezzoTotale
        Next
        TotaleivatoIniziale = Totale
    End Sub

    ''' <summary>
    ''' Document totals: VAT summary in grigliaiva (one row a code, the last row the totals),
    ''' discount, transport, packing and expenses on the highest rate, withholdings, split payment,
    ''' amount paid and net to pay, then the due dates.
    ''' </summary>
    Private Sub calcoli()
        ' Handlers such as Arrotondamento_TextChanged can call calcoli before Load reaches
        ' calcoliiniziali, while the arrays are still Nothing.
        If IvaIva Is Nothing Then calcoliiniziali()
        Dim aliquote(NIva) As Double
        Dim alta As Integer = 0
        For j = 1 To NIva
            aliquote(j) = CercaCodiceIva(IvaIva(j))
            ' With >= a later code wins a tie, so rates 4, 22, 22 give alta 3.
            If alta = 0 OrElse aliquote(j) >= aliquote(alta) Then alta = j
        Next
        totalemerce.Text = Format(Totale, SFormato)
        ' The discount is a percentage of the goods total rounded to cents: 180 at 10 gives 18.00.
        totalesconto.Text = Format(Math.Round(Totale * CdblX(Sconto.Text) / 100, 2), SFormato)
        Dim speseacc As Double = CdblX(trasporto.Text) + CdblX(imballo.Text) + CdblX(spese.Text)

        grigliaiva.Rows.Clear()
        Dim totimp As Double = 0
        Dim totiva As Double = 0
        For j = 1 To NIva
            ' With VAT-inclusive prices the taxable amount is taken out of the gross: 122 at 22%
            ' gives 100.
            Dim imp As Double = IIf(dettaglioaprezziivaesclusa.Checked, ImpIva(j), ImpIva(j) / (1 + aliquote(j) / 100))
            ' TrattAMENTOIvaADebITO treats the expenses as net; otherwise they are scaled as
            ' gross. With no lines there is no row, so the expenses are not counted.
            If j = alta Then imp += IIf(Parametri!TrattAMENTOIvaADebITO.Value, speseacc, speseacc / (1 + aliquote(j) / 100))
            ' The tax comes from the unrounded taxable amount, which is rounded only afterwards
            ' for the grid and total.
            Dim iva As Double = ImpostaRiepilogo(CDec(imp), CDec(aliquote(j)))
            imp = Math.Round(imp, 2)
            Dim desc As String = ""
            If aliquote(j) = 0 Then desc = NullotoVuoto(PrimoCampoPrimoRecord("select descrizione from tab_iva where codice=" & CInt(IvaIva(j)), Nothing))
            ' RiempiFatturaOggetto and the withholding handlers read these cells by column name.
            grigliaiva.Rows.Add(IvaIva(j), Format(imp, SFormato), aliquote(j), Format(iva, SFormato), desc)
            totimp += imp
            totiva += iva
        Next
        ' The totals row stays last: RiempiFatturaOggetto leaves it out and the withholding
        ' handlers take the taxable amount from it.
        grigliaiva.Rows.Add("", Format(totimp, SFormato), "", Format(totiva, SFormato), "")

        ' The discount comes off after VAT and the rounding is added: 100 + 22 − 18 + 0 gives 104.
        Dim totdoc As Double = totimp + totiva - CdblX(totalesconto.Text) + CdblX(Arrotondamento.Text)
        totalefattura.Text = Format(totdoc, SFormato)
        txt_splitpayment.Text = IIf(Chk_SplitPayment.Checked, Format(totiva, SFormato), "")
        ' Example: a total of 122, nothing paid, a withholding of 20 and split payment on 22 of
        ' VAT give 80.
        nettodapagare.Text = Format(totdoc - CdblX(PagSuFatt.Text) - CdblX(importoritenuta.Text) - CdblX(importoritenuta1.Text) - IIf(Chk_SplitPayment.Checked, totiva, 0), SFormato)
        nettodapagare1.Text = nettodapagare.Text
        ' The instalments give the due dates and the ledger's rows (a DDT has them only for the ledger).
        If (FlagScadenze Or FlagMemorizzaPartitario) And IsDate(datafattura.Text) Then CalcoloScadenze(datafattura.Text, CdblX(nettodapagare.Text), Val(idpagamento.Text), grigliascadenze)
    End Sub

    ''' <summary>
    ''' False, with the field focused, when the document can't be saved as it stands.
    ''' </summary>
    Private Function ControlloDatiInput() As Boolean
        If Not IsDate(datafattura.Text) Then
            MsgBox("Data documento errata", MsgBoxStyle.Critical)
            datafattura.Focus()
            Return False
        End If
        If CdblX(Nfattura.Text) = 0 Then
            MsgBox("Numero documento mancante", MsgBoxStyle.Critical)
            Nfattura.Focus()
            Return False
        End If
        ' Only these three types need a customer that exists in clienti; other types pass without
        ' one.
        If (FlagProvenienza = "IMMEDIATA" Or FlagProvenienza = "DIFFERITA" Or FlagProvenienza = "DDT") AndAlso
            NullotoVuoto(PrimoCampoPrimoRecord("select codice from clienti where codice=" & CdblX(idcliente.Text), Nothing)) = "" Then
            MsgBox("Cliente mancante", MsgBoxStyle.Critical)
            idcliente.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies the form into the invoice object: header fields of the same name, then the fields
    ''' named otherwise, the VAT summary, the due dates and the lines of venditaDaGestires.
    ''' </summary>
    Private Sub RiempiFatturaOggetto(fattura As Fattura)
        ' Same-named fields are copied first, so the explicit assignments below take precedence.
        FormToObject(Me, fattura)
        fattura.codcliente = CInt(CdblX(idcliente.Text))
        fattura.CodAgente = CInt(CdblX(idagente.Text))
        fattura.numdoc = Nfattura.Text
        fattura.Datadoc = CDate(datafattura.Text)
        fattura.TipoDocumento = FlagProvenienza
        fattura.tipomovimento = 0
        fattura.CausaleTrasporto = idcausale.Text
        fattura.vettore1 = dativettore.Text
        ' The first checked option wins; none checked stores 0.
        fattura.TrasportoACura = IIf(opt_mittente.Checked, 1, IIf(opt_destinatario.Checked, 2, IIf(opt_vettore.Checked, 3, 0)))
        fattura.splitpayment = Chk_SplitPayment.Checked
        fattura.notacredito = tipodocumentofe.Text = "TD04"
        fattura.colore = IIf(rb_promozione1.Checked, 1, IIf(rb_promozione2.Checked, 2, 0))
        For j = 1 To 4
            ' Four VAT slots; c is true only for rows before the totals row. With two codes the
            ' grid has three rows, so slots 1 and 2 are filled and 3 and 4 zeroed; codes past the
            ' fourth are not stored.
            Dim c As Boolean = j - 1 <= grigliaiva.RowCount - 2
            CallByName(fattura, "CodiceIva" & j, CallType.Let, If(c, CInt(CdblX(grigliaiva("codiceiva", j - 1).Value)), 0))
            CallByName(fattura, "Aliquota" & j, CallType.Let, If(c, CInt(CdblX(grigliaiva("aliquota", j - 1).Value)), 0))
            CallByName(fattura, "Imponibile" & j, CallType.Let, If(c, CDec(CdblX(grigliaiva("imponibile", j - 1).Value)), 0D))
            CallByName(fattura, "Iva" & j, CallType.Let, If(c, CDec(CdblX(grigliaiva("imposta", j - 1).Value)), 0D))
        Next
        For j = 1 To 5
            ' The new-row placeholder and rows without a valid date leave their slot empty.
            Dim c As Boolean = j <= grigliascadenze.RowCount AndAlso Not grigliascadenze.Rows(j - 1).IsNewRow AndAlso IsDate(grigliascadenze("Scadenza", j - 1).Value)
            ' The cast to Date? makes If return a nullable, so an empty slot stores null rather
            ' than the default date.
            CallByName(fattura, "scadenza" & j, CallType.Let, If(c, CType(CDate(grigliascadenze("Scadenza", j - 1).Value), Date?), Nothing))
            CallByName(fattura, "importoscadenza" & j, CallType.Let, If(c, CDec(CdblX(grigliascadenze("Importo", j - 1).Value)), 0D))
        Next

        If fattura.FatturaDetts Is Nothing Then fattura.FatturaDetts = New List(Of FatturaDett)
        For Each v In venditaDaGestires
            Dim riga As FatturaDett = Nothing
            ' Only a stored invoice has rows to match, found by Idpos against the sale line's
            ' IdPos.
            If fattura.idnumber <> 0 Then riga = fattura.FatturaDetts.FirstOrDefault(Function(x) x.Idpos = v.IdPos)
            If riga Is Nothing Then
                ' A new row is a deep copy of the sale line with Idpos cleared; the line's id goes
                ' to IdPosVendita.
                riga = Funzioni.CreateDeepCopy(Of FatturaDett)(v)
                riga.Idpos = 0
                riga.IdPosVendita = v.IdPos
                fattura.FatturaDetts.Add(riga)
            Else
                ' A matched row takes every same-named property of the sale line through a JSON
                ' round-trip. Rows with no matching sale line stay in the list.
                JsonConvert.PopulateObject(JsonConvert.SerializeObject(v), riga)
            End If
            riga.codcliente = fattura.codcliente
            riga.numdoc = fattura.numdoc
        Next
    End Sub

    ''' <summary>
    ''' Appends to the additional causale one line an article: description, unit and the summed
    ''' quantity.
    ''' </summary>
    Private Sub RiempiCausaleAggiuntivaConRiepilogoArticoli()
        ' Code, description and unit are grouped together, so one article in two units gives two
        ' lines; two "Viti PZ" lines of 3 and 5 give "Viti PZ 8".
        For Each g In venditaDaGestires.GroupBy(Function(x) NullotoVuoto(x.Codice) & vbTab & NullotoVuoto(x.Descrizione) & vbTab & NullotoVuoto(x.UM))
            causaleaggiuntivafe.Text &= IIf(causaleaggiuntivafe.Text <> "", vbNewLine, "") & g.First.Descrizione & " " & NullotoVuoto(g.First.UM) & " " & g.Sum(Function(x) x.Quantità)
        Next
    End Sub

    ''' <summary>
    ''' Stampa documento: saves the document (a new number moves its series in Progressivi1 on),
    ''' then makes the PDF (flagCreaPDF) and mails it (flagInvioEmail), or prints it, unless
    ''' SalvaNonStampa.
    ''' </summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        If Not ControlloDatiInput() Then Exit Sub
        nfattura_completo.Text = Nfattura.Text & IIf(lettera.Text <> "", "/" & lettera.Text, "")
        If FlagMemorizzaDocumenti Then
            ' Read before MemFattura, because the id field is overwritten with the saved id below.
            Dim nuovo As Boolean = CdblX(idfatturaDaRistampa.Text) = 0
            Dim id As Integer = MemFattura()
            If nuovo Then
                Dim namet As String = FlagProvenienza
                If namet = "IMMEDIATA" And Parametri!NumerazioneFattureunica.Value Then namet = "DIFFERITA"
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = Conn
                ' The ? markers are positional, so parameters must be appended in this order. The
                ' series only moves forward unless forzaprogressivo is checked: at 45, saving 42
                ' leaves 45, saving 46 sets 46; forced, 42 sets 42.
                cmd.CommandText = "update progressivi1 set numero=? where tipo=? and lettera=? and (magazzino=0 or magazzino=?) and (numero<? or ?)"
                cmd.Parameters.Append(cmd.CreateParameter("numero", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 8, CdblX(Nfattura.Text)))
                ' A size of at least 1 lets an empty value, such as no letter, still be declared.
                cmd.Parameters.Append(cmd.CreateParameter("tipo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(namet)), namet))
                cmd.Parameters.Append(cmd.CreateParameter("lettera", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(lettera.Text)), lettera.Text))
                cmd.Parameters.Append(cmd.CreateParameter("magazzino", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, MagazzinoMain))
                cmd.Parameters.Append(cmd.CreateParameter("numero2", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 8, CdblX(Nfattura.Text)))
                cmd.Parameters.Append(cmd.CreateParameter("forza", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, IIf(forzaprogressivo.Checked, 1, 0)))
                cmd.Execute()
            End If
            ' Storing the saved id makes a second click update the same document instead of
            ' counting it as new.
            idfatturaDaRistampa.Text = id
        End If
        If flagCreaPDF Then
            If Not IO.Directory.Exists(IO.Path.GetTempPath() & "pdf") Then IO.Directory.CreateDirectory(IO.Path.GetTempPath() & "pdf")
            ' 42 with letter A gives "Documento_00000042A_" followed by the adessorovescio()
            ' value.
            NomeFilePDFPubblico = IO.Path.Combine(IO.Path.GetTempPath() & "pdf", "Documento_" & giust(CdblX(Nfattura.Text), "0", 8) & lettera.Text.Replace("/", "").Replace("\", "") & "_" & adessorovescio() & ".pdf")
            creafatturapdfsharp()
            If flagInvioEmail Then
                Dim email As String = NullotoVuoto(PrimoCampoPrimoRecord("select indirizzoemail from clienti where codice=" & CdblX(idcliente.Text), Nothing))
                If ParametriObjB.inviotramiteoutlook Then
                    ' The subject is heading and full number, the body adds the date;
                    ' inviotramiteoutlook picks Outlook or the other mail routine.
                    InviaEmailoutlook2(email, dizione.Text & " n. " & nfattura_completo.Text, dizione.Text & " n. " & nfattura_completo.Text & " del " & datafattura.Text, NomeFilePDFPubblico)
                Else
                    InvioEmailFileMessaggio(email, dizione.Text & " n. " & nfattura_completo.Text, dizione.Text & " n. " & nfattura_completo.Text & " del " & datafattura.Text, Me, "", {NomeFilePDFPubblico}, True)
                End If
            End If
        End If
        If Not SalvaNonStampa Then
            If cmbstampanti.Text <> "" Then PrintDocument1.PrinterSettings.PrinterName = cmbstampanti.Text
            ' A blank or 0 copy count still prints once.
            PrintDocument1.PrinterSettings.Copies = Math.Max(1, CInt(CdblX(Ncopie.Text)))
            PrintDocument1.Print()
        End If
        ' A saved document closes the form unless a PDF was made, so PDF and mail runs leave it
        ' open.
        If FlagMemorizzaDocumenti And Not flagCreaPDF Then Close()
    End Sub

End Class
