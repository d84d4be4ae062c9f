' Records a supplier receipt for the lines staged in the vendite table under tipooperazione 2 and
' the current Cassan/SottocassaCn, using a warehouse causale that supplies up to two warehouse
' legs, each with a sign. On confirmation it saves a Fattura header through Entity Framework and
' then walks the staged lines once per leg. For each line it updates stock, cost and prices in
' magazz, writes a FatturaDett detail row and, optionally, a storico movement, and can unload
' bill-of-materials components through FrmArticoloScaricoUscita. Afterwards it can open accounting
' and ledger forms and then parks the staged lines. Attachments live in documentiallegati and use
' the negative of IdentificativoPc as a placeholder owner until the header id exists. Writes go
' through both the shared ADODB Conn and a DBWelvovik context.
Imports Welvovik.Welvovik0
Imports System.Data.Entity.Migrations

''' <summary>
''' Dialog opened by a frmArticoloscarico; myform must be assigned before the form loads, because
''' Load and several handlers read the caller's totals and fields.
''' </summary>
Public Class FrmArticoloCaricoUscita
    ''' <summary>
    ''' Table tag written into and filtered on in every documentiallegati query here, and used as
    ''' the prefix of archived attachment file names.
    ''' </summary>
    Dim mytabella As String = "fatturedati"
    ''' <summary>
    ''' Caller whose Totaleeuro, Totaleivaesclusa, clienteattivo and operatore fields feed the
    ''' totals, the cost spread, the default supplier and the storico operator.
    ''' </summary>
    Public myform As frmArticoloscarico

    Private Sub FrmArticoloCaricoUscita_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F9 runs the same receipt routine as the button, passing the key event through as the
        ' event argument.
        If e.KeyCode = Keys.F9 Then
            btn_scarico_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Fills defaults from Parametri, guesses the supplier from the first staged article, prefers
    ''' the caller's active customer when one is set, and resets the placeholder attachments before
    ''' filling the grid.
    ''' </summary>
    Private Sub FrmArticoloScaricoDati_Load(sender As Object, e As EventArgs) Handles Me.Load
        RiempiAutocomplete(tipodocumento, "fatturedati", "tipodocumento")
        codiceiva.Text = Parametri!codiceivadefault.Value
        codmovimento.Text = IdCausaleAcquistoMain
        chk_partita.Checked = Parametri!PartitarioDaAcquisto.Value
        chk_creamovimento.Checked = Parametri!storicocarico.Value
        euro.Text = myform.Totaleeuro.Text
        Dim rOrdNome As New ADODB.Recordset
        Dim rsm As New ADODB.Recordset
        ' Only the first staged line (lowest idpos) is read; its article's codfornitore becomes
        ' the suggested supplier.
        rOrdNome.Open("select * from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rOrdNome.BOF = False Then
            rsm.Open("select * from magazz  where codice='" & Rp(NullotoVuoto(rOrdNome!codice)) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsm.BOF = False Then
                ' Assigning idanagrafica fires its TextChanged handler, which refreshes ragioneCli
                ' through IdClienteModifica.
                idanagrafica.Text = rsm!codfornitore
            End If
            rsm.Close()
        End If
        rOrdNome.Close()
        ' A nonzero active customer on the calling form overrides the supplier taken from the
        ' article record.
        If (CdblX(myform.clienteattivo.Text)) <> 0 Then idanagrafica.Text = myform.clienteattivo.Text
        ' The placeholder owner id is the negative PC id, so with IdentificativoPc 7 attachments
        ' are held under idprimario -7; rows left from an earlier unsaved session on this PC are
        ' removed so that only this session's rows get re-pointed on save.
        Conn.Execute("delete from documentiallegati where idprimario=" & IdentificativoPc * -1)
        RiempiGrigliaAllegati()

    End Sub
    ''' <summary>
    ''' Opens the registry card on the typed code when a clienti row with that code exists,
    ''' otherwise an empty card.
    ''' </summary>
    Private Sub btn_schedaCliente_Click(sender As Object, e As EventArgs) Handles btn_schedaCliente.Click
        Dim r As New ADODB.Recordset
        r.Open("select * from clienti where codice=" & CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If r.BOF = False Then
            Dim fr As New FrmAnagrafica
            fr.codice.Text = idanagrafica.Text
            fr.ShowDialog()
            fr.Dispose()
        Else
            Dim fr As New FrmAnagrafica
            fr.ShowDialog()
            fr.Dispose()
        End If
    End Sub
    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.Close()
    End Sub

    Private Sub codcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idanagrafica.KeyDown
        ' F2 opens the registry lookup for the field, passing "F" as the registry type.
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "F")
        End If
    End Sub

    Private Sub codcliente_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        ' Each edit of the supplier code refreshes the name shown in ragioneCli.
        IdClienteModifica(sender, ragioneCli)
    End Sub
    Private Sub codmovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles codmovimento.KeyDown
        ' F2 lists every causalimovimenti row ordered by id; the active control is stored in
        ' ActControl before the list opens.
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim myCampo As String = "causalimovimenti"
            Dim mywhere As String = ""
            Dim r As New ADODB.Recordset
            r.Open("select * from " & myCampo & mywhere & " order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim f As New FrmListaGen
            f.Text = "Elenco codici movimento"
            f.Lista.Rows.Clear()
            f.Lista.ColumnCount = 3
            f.Lista.Columns(0).HeaderText = "Codice"
            f.Lista.Columns(1).HeaderText = "Descrizione"
            ' Ck counts the rows added starting from -1, so the list form is shown only when at
            ' least one causale was found.
            Dim Ck As Integer = -1
            While r.EOF = False
                Ck += 1
                f.Lista.Rows.Add()
                f.Lista(0, Ck).Value = r!id
                f.Lista(1, Ck).Value = r!descrizione
                r.MoveNext()
            End While
            r.Close()
            If Ck > -1 Then
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub
    Private Sub codmovimento_TextChanged(sender As Object, e As EventArgs) Handles codmovimento.TextChanged
        ' Keeps the causale description in step with the typed code and clears it when no causale
        ' matches.
        Dim r As New ADODB.Recordset
        r.Open("select * from cAUSALImovimenti where id=" & CdblX(codmovimento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If r.BOF = False Then
            DescrizioneMovimento.Text = r!Descrizione
        Else
            DescrizioneMovimento.Text = ""
        End If
        r.Close()
    End Sub


    ''' <summary>
    ''' Main receipt routine. Steps run in this order: validation, saving the header, looping over
    ''' lines and legs, the stock check, accounting, the ledger, and parking the staged lines. Each
    ''' SaveChanges commits at once, so an exception part-way leaves earlier rows written and only
    ''' shows a message.
    ''' </summary>
    Public Sub btn_scarico_Click(sender As Object, e As EventArgs) Handles btn_scarico.Click
        Dim bsn As Boolean = False
        ' One Entity Framework context serves the whole receipt and is disposed when the routine
        ' ends; ADODB writes through Conn run beside it.
        Using mydb = New DBWelvovik
            ' mystr holds the description of the line being processed, so the error message names
            ' the line where the failure happened.
            Dim mystr As String = ""
            Try

                Dim rs As New ADODB.Recordset
                Dim rt As New ADODB.Recordset
                Dim rt1 As New ADODB.Recordset
                Dim rt2 As New ADODB.Recordset
                Dim rop As New ADODB.Recordset
                Dim costo As Decimal = 0
                ' The duplicate check runs only when a document date, a number and a nonzero
                ' supplier are all present; it matches incoming documents (tipomovimento 1) on
                ' supplier, date, number and type, and the user may still continue.
                If IsDate(datadoc.Text) And numerodoc.Text <> "" And CdblX(idanagrafica.Text) <> 0 Then
                    ' The str_to_date format '%d/%m/%Y' means datadoc must read as day/month/year,
                    ' for example 05/03/2024.
                    rs.Open("select * from fatturedati where tipomovimento=1 and codcliente=" & CdblX(idanagrafica.Text) & " and datadoc=str_to_date('" & Rp(datadoc.Text) & "','%d/%m/%Y') and numdoc='" & Rp(numerodoc.Text) & "'" & _
                            " and TipoDocumento='" & Rp(tipodocumento.Text) & "'", Conn, 3, 3)
                    If rs.BOF = False Then
                        If MsgBox("Documento già presente in archivio documenti ricevuti. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
                    End If
                    rs.Close()
                End If
                Dim mytipomov As String = "S"
                ' Indexes 1 and 2 hold the causale's two legs: warehouse number, sign and the
                ' storico id created for each. Index 0 is not used.
                Dim Arma(2) As Long
                Dim Arem(2) As Integer
                Dim idStoricoMagazzino(2) As Long

                Dim lascialista As Boolean = False
                ' A causale code that matches no causalimovimenti row stops the receipt before
                ' anything is written.
                rs.Open("select * from cAUSALImovimenti where ID=" & CdblX(codmovimento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs.BOF = True Then
                    MsgBox("Operazione non ammessa", MsgBoxStyle.Information)
                    Exit Sub
                End If
                lascialista = rs!lascialista
                mytipomov = rs!Tipomovimento
                ' The warehouse numbers select the columns esistenza1 to esistenza3.
                Arma(1) = rs!magazzino1
                ' A null second warehouse becomes 0, and the leg loop skips a warehouse of 0, so
                ' such a causale produces a single leg.
                Arma(2) = Nulloto0(rs!magazzino2)
                ' The first warehouse is forced into 1..3 so that the esistenzaN column name is
                ' valid; a value of 0 or 5 becomes 1.
                If (Arma(1) < 1 Or Arma(1) > 3) Then Arma(1) = 1
                ' Signs multiply quantities: a staged quantity of 5 with sign -1 changes stock by
                ' -5.
                Arem(1) = rs!segno1
                Arem(2) = rs!segno2
                rs.Close()
                ' Replace mode sets esistenza of the first warehouse to each staged quantity and
                ' stamps ultimadtac. It writes no document, detail or storico row and closes the
                ' form; a No answer also ends the routine.
                If Chk_Sostituiscigiacenza.Checked Then
                    If MsgBox("Attenzione, si è scelta la funzione di non aggiungere le quantità in carico ma di sostituire le quantità esistenti. Continuare?", vbQuestion + vbYesNo) = vbYes Then
                        rs.Open("select * from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        While rs.EOF = False
                            Conn.Execute("update magazz set esistenza" & Arma(1) & "=" & RValuta(rs!quantità) & ",ultimadtac=curdate() where codice='" & Rp(rs!Codice) & "'")
                            rs.MoveNext()
                        End While
                        rs.Close()
                        MsgBox("Operazione completata", MsgBoxStyle.Information)
                        Me.Close()
                        Exit Sub
                    End If
                    Exit Sub
                End If


                ' The missing-supplier prompt applies only when composites are not unloaded after
                ' the receipt.
                If ParametriObjB.ScaricaCompostiDopoCarico = False Then
                    If CdblX(idanagrafica.Text) = 0 Then
                        If MsgBox("Attenzione, codice fornitore non specificato. Continuare?", MsgBoxStyle.Question + vbYesNo) = vbNo Then Exit Sub
                    End If
                End If
                ' Confirmation is asked only when there are costs to spread, because they change
                ' every line's unit cost.
                If CdblX(speseripartite.Text) = 0 Then
                Else
                    If MsgBox("Attenzione, sono state specificate valori da ripartire. I costi dei singoli articoli verranno variati proporzionalmente. Continuare?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
                End If
                ' The movement date is required; focus returns to the field when it is missing.
                If IsDate(pdata(data.Text)) = False Then
                    MsgBox("Data obbligatoria", MsgBoxStyle.Critical)
                    data.Focus()
                    Exit Sub
                End If

                Dim rsm As New ADODB.Recordset

                ' Lines parked in sottocassa 99 by the previous completed receipt are cleared only
                ' now, when a new receipt starts.
                Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=99")
                ' Header of the received document; tipomovimento 1 is the same value the duplicate
                ' check filters on.
                Dim f As New Fattura
                f.codcliente = CdblX(idanagrafica.Text)
                f.dizione = tipodocumento.Text

                f.Fatturato = False
                f.numdoc = numerodoc.Text
                f.nfattura_completo = numerodoc.Text
                f.lettera = ""
                ' Without a valid document date, the movement date is used as the document date.
                f.Datadoc = IIf(IsDate(datadoc.Text) = True, Convert.ToDateTime(datadoc.Text), Convert.ToDateTime(data.Text))
                f.totalemerce = CdblX(euro.Text)
                ' The amount to pay is the document total when nonzero, otherwise the goods total
                ' shown in euro.
                f.NettoDaPagare = CDec(IIf(CdblX(totaledocumento.Text) <> 0, CdblX(totaledocumento.Text), CdblX(euro.Text)))
                f.Iva1 = CdblX(Imposta.Text)
                f.Imponibile1 = CdblX(Imponibile.Text)
                f.TipoDocumento = tipodocumento.Text
                f.tipomovimento = 1
                f.speseripartite = CdblX(speseripartite.Text)
                f.Spese = CdblX(spesenonripartite.Text)
                f.Trasporto = 0
                f.Annotazioni = Note.Text

                ' The header is saved before anything else so that its generated idnumber can link
                ' the attachments, the detail rows and the storico rows.
                mydb.Fatturas.Add(f)
                mydb.SaveChanges()
                Dim mywPrimario As Integer = f.idnumber
                ' Attachments added under the placeholder owner are moved to the new header.
                Conn.Execute("update documentiallegati set idprimario=" & mywPrimario & " where idprimario=" & IdentificativoPc * -1)
                Dim ArrotCosto As Decimal = 0
                Dim ArrotCostoOrig As Decimal = 0
                Dim costoanagrafica As Decimal = 0
                Dim w As String = ""



                ' Same filter as the ADODB queries on the staged lines, ordered by IdPos, loaded
                ' as Vendita entities.
                Dim Lista = mydb.Venditas.Where(Function(x) x.TipoOperazione = 2 And x.Cassan = Cassan And x.SottoCassaN = SottocassaCn).OrderBy(Function(x) x.IdPos).ToList
                Dim costounitarioIniziale As Single = 0
                Dim costounitarioFinale As Single = 0
                Dim esistenzaAttesa As Single = 0
                Dim mycodag As String = ""

                ' The expected stock after the receipt is recorded for the first line's article
                ' only. For example, esistenza1 10 plus quantity 4 with sign 1 gives 14, which is
                ' compared with the stored value after the loop.
                If Lista.Count > 0 Then
                    rsm.Open("select * from magazz where codice='" & Rp(Lista.Item(0).Codice) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rsm.BOF = False Then
                        mycodag = Lista.Item(0).Codice
                        esistenzaAttesa = rsm("esistenza" & Arma(1)).Value + Lista.Item(0).Quantità * Arem(1)
                    End If
                    rsm.Close()
                End If


                ' The progress bar advances once per staged line, not once per leg.
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = Lista.Count
                For Each myrowpos As Vendita In Lista
                    ProgressBar1.Value += 1
                    mystr = myrowpos.Descrizione
                    ' Storico ids are reset per line so that the cross-link update at the end of a
                    ' line only sees this line's legs.
                    idStoricoMagazzino(1) = 0
                    idStoricoMagazzino(2) = 0
                    ' Every staged line is processed once per leg, so with two legs magazz is
                    ' updated twice and two detail rows and two storico rows are written for the
                    ' same line.
                    For ky As Integer = 1 To 2
                        Dim importoriparto As Decimal = 0
                        If Arma(ky) = 0 Then Continue For
                        ' Net unit cost is (price - pfu) × Π(1 - discount/100) + pfu. The spread
                        ' share is speseripartite without default VAT, divided by the caller's
                        ' total excluding VAT and multiplied by that unit cost. For example, price
                        ' 10 with a 10% discount gives 9; spese 12.2 at VAT 22 gives 10, and
                        ' 10/100×9 = 0.9, so the cost is 9.9 rounded to NDecC decimals.
                        If (CdblX(myform.Totaleivaesclusa.Text)) <> 0 Then
                            'importo spese ripartite
                            costounitarioIniziale = ((myrowpos.Prezzo_Unitario - myrowpos.Pfuvalore) * (1 - (myrowpos.Sconto1 / 100)) * (1 - (myrowpos.Sconto2 / 100)) * (1 - (Nulloto0(myrowpos.Sconto3) / 100)) * (1 - (Nulloto0(myrowpos.Sconto4) / 100))) + Nulloto0(myrowpos.Pfuvalore)
                            importoriparto = (CdblX(speseripartite.Text) / (1 + (CercaCodiceIva(Parametri!codiceivadefault.Value) / 100))) / CdblX(myform.Totaleivaesclusa.Text) * costounitarioIniziale
                            'costo unitario con ripartizione
                            costounitarioFinale = Arrot(costounitarioIniziale + importoriparto, NDecC, 0)
                        Else
                            ' With a zero total excluding VAT nothing is spread, which also avoids
                            ' dividing by zero, and the final cost equals the net cost.
                            costounitarioIniziale = (myrowpos.Prezzo_Unitario - myrowpos.Pfuvalore) * (1 - (myrowpos.Sconto1 / 100)) * (1 - (myrowpos.Sconto2 / 100)) * (1 - (Nulloto0(myrowpos.Sconto3) / 100)) * (1 - (Nulloto0(myrowpos.Sconto4) / 100)) + Nulloto0(myrowpos.Pfuvalore)
                            costounitarioFinale = costounitarioIniziale
                        End If



                        ' The unit cost is carried on as a Single from here on for the cost and
                        ' price updates.
                        Dim costounitario As Single = 0
                        costounitario = costounitarioFinale


                        'Costo unitario in inventario
                        Dim costoinv As Decimal = Nulloto0(myrowpos.CostoInventario) * (1 - (myrowpos.Sconto1 / 100)) * (1 - (myrowpos.Sconto2 / 100)) * (1 - (Nulloto0(myrowpos.Sconto3) / 100)) * (1 - (Nulloto0(myrowpos.Sconto4) / 100))
                        ' w and costoanagrafica are reset per leg before the magazz record of the
                        ' line's article is read.
                        w = ""
                        costoanagrafica = 0
                        Dim mycodart As String = myrowpos.Codice.ToString
                        ' The article is loaded twice: as an EF entity (art) for cost and price
                        ' fields, and as an ADODB record (rt2) for the current stock and cost.
                        Dim art As Welvovik0.Magazz = mydb.Magazzs.Where(Function(x) x.Codice = mycodart).FirstOrDefault
                        ' rt2 is read after any previous leg's Conn.Execute, so on the second leg
                        ' it already shows the stock changed by the first.
                        rt2.Open("select * from magazz where codice='" & Rp(myrowpos.Codice) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rt2.BOF = False Then
                            Dim cpcomp As String = ""
                            w = NullotoVuoto(rt2!categoria)
                            costoanagrafica = rt2!Costo
                            Dim costoCarico As Single = 0
                            Dim costoAumentato As Single = 0
                            costoCarico = costounitario
                            ' Weighted average over the current stock: 10 units at cost 5 plus 10
                            ' received at 7 gives (70 + 50)/20 = 6. With zero or negative total
                            ' stock the new unit cost is used as it is.
                            If (rt2!esistenza1 + rt2!esistenza2 + Nulloto0(rt2!esistenza3)) > 0 Then
                                costoAumentato = ((costoCarico * myrowpos.Quantità) + rt2!costo * (rt2!esistenza1 + rt2!esistenza2 + Nulloto0(rt2!esistenza3))) / (myrowpos.Quantità + rt2!esistenza1 + rt2!esistenza2 + Nulloto0(rt2!esistenza3))
                            Else
                                costoAumentato = costounitario
                            End If

                            ' Lines with zero quantity change nothing in magazz or in the EF
                            ' article.
                            If myrowpos.Quantità <> 0 Then
                                If CdblX(idanagrafica.Text) <> 0 Then
                                    ' cpcomp gathers SET clauses, each starting with a comma;
                                    ' Mid(cpcomp, 2) strips the first comma when the statement is
                                    ' built below.
                                    If Parametri!NonAggiornareAnagraficadacarico.Value = 0 Then cpcomp = cpcomp & ", codfornitore =" & CdblX(idanagrafica.Text)
                                End If
                                If (chk_aggiungiQuantita.Checked) Then
                                    ' Stock of the leg's warehouse moves by quantity × sign; a
                                    ' line with a size also moves the matching magazztaglie row by
                                    ' the same amount.
                                    cpcomp = cpcomp & ",esistenza" & Arma(ky) & " = esistenza" & Arma(ky) & " + " & RValuta(myrowpos.Quantità * Arem(ky))
                                    If (myrowpos.Taglia.ToString <> "") Then
                                        Conn.Execute("update magazztaglie set quantita = quantita + " & RValuta(myrowpos.Quantità * Arem(ky)) & " where taglia='" & Rp(myrowpos.Taglia) & "' and idarticolo=" & myrowpos.IdArticolo)
                                    End If
                                End If
                                If IsDate(datadoc.Text) Then
                                    ' The document date goes into ultimadtac through the SQL
                                    ' update, while the document number goes into the EF article.
                                    cpcomp = cpcomp & ",ultimadtac = '" & DataToMySql(datadoc.Text) & "'"
                                    art.numdocac = numerodoc.Text
                                End If
                                ' The nonaggiornarecostoinanagrafica box turns off every cost,
                                ' price and list-price change below; the stock clauses above still
                                ' apply.
                                If nonaggiornarecostoinanagrafica.Checked = False Then
                                    If ParametriObj.NonAggiornareAnagraficadacarico = False Then
                                        ' Locked-markup pricing applies when the line carries
                                        ' BloccoRicarica and, if the "only on increase" option is
                                        ' on, when the incoming cost exceeds the current magazz
                                        ' cost.
                                        If myrowpos.BloccoRicarica = True And (ParametriObj.BloccoRicaricaSoloinAumento = False Or (ParametriObj.BloccoRicaricaSoloinAumento = True And costoCarico > rt2!Costo)) Then
                                            If costoCarico > 0 Then
                                                If art IsNot Nothing Then
                                                    ' When all three fixed markups are zero they are
                                                    ' first seeded from the integer part of the
                                                    ' calculated markups (33.7 becomes 33) and saved, so
                                                    ' that the price calculation has markups to keep.
                                                    If art.RicaricaFissa1 = 0 And art.RicaricaFissa2 = 0 And art.RicaricaFissa3 = 0 Then
                                                        art.RicaricaFissa1 = Int(art.RicaricaCalcolo1)
                                                        art.RicaricaFissa2 = Int(art.RicaricaCalcolo2)
                                                        art.RicaricaFissa3 = Int(art.RicaricaCalcolo3)
                                                        mydb.Magazzs.AddOrUpdate(art)
                                                        mydb.SaveChanges()
                                                    End If
                                                    ' CalcolaPrezziConRicaricaBloccata returns three
                                                    ' prices, mapped in order to Prezzo1, Prezzo2 and
                                                    ' Prezzo3.
                                                    Dim pz = Welvovik0.Magazz.CalcolaPrezziConRicaricaBloccata(art, costoCarico, ParametriObj.RicaricheFisseRange, ParametriObj.BloccoRicaricaSoloinAumento, ParametriObj.BloccoricaricaEscludi1)
                                                    art.Prezzo1 = pz.Item1
                                                    art.Prezzo2 = pz.Item2
                                                    art.Prezzo3 = pz.Item3
                                                End If
                                            End If
                                        End If
                                        ' The inventory cost is the line's CostoInventario with
                                        ' the same chain of discounts applied.
                                        art.CostoInventario = costoinv
                                        ' The parameter chooses between the weighted average cost
                                        ' and the last incoming cost.
                                        If ParametriObj.CostoMedioDaCarico = True Then
                                            art.Costo = costoAumentato
                                        Else
                                            art.Costo = costoCarico
                                        End If
                                        ' The condition is always true, so any nonzero price 1–3
                                        ' on the staged line replaces the article price, including
                                        ' a price just computed from locked markups.
                                        If True Or ParametriObj.BloccoRicarica = False Then
                                            If Nulloto0(myrowpos.Prezzo1) <> 0 Then art.Prezzo1 = myrowpos.Prezzo1.Value
                                            If Nulloto0(myrowpos.Prezzo2) <> 0 Then art.Prezzo2 = myrowpos.Prezzo2.Value
                                            If Nulloto0(myrowpos.Prezzo3) <> 0 Then art.Prezzo3 = myrowpos.Prezzo3.Value
                                        End If
                                        ' Prices 1 and 2 become the line's unit price plus VAT at
                                        ' the line's rate, rounded to NDecP; for example 10 at 22%
                                        ' gives 12.2. This overwrites the prices set just above.
                                        If ParametriObj.prezzialcostoincarico = True Then
                                            Dim AliquotaIVa = CercaCodiceIva(myrowpos.Aliquota.Value)
                                            art.Prezzo1 = Arrot(myrowpos.Prezzo_Unitario * (1 + (AliquotaIVa / 100)), NDecP, 0)
                                            art.Prezzo2 = Arrot(myrowpos.Prezzo_Unitario * (1 + (AliquotaIVa / 100)), NDecP, 0)
                                        End If
                                    End If
                                    ' The list price and the four discounts are copied from the
                                    ' line even when the Parametri option blocks registry updates.
                                    If ParametriObjB.dacaricoinprezzolistino = True Then
                                        art.prezzolistino = myrowpos.Prezzo_Unitario
                                        art.SCONTO1 = myrowpos.Sconto1
                                        art.SCONTO2 = myrowpos.Sconto2
                                        art.Sconto3 = myrowpos.Sconto3
                                        art.Sconto4 = myrowpos.Sconto4
                                    End If
                                End If
                                ' The per-unit spread share is stored on the article; with two
                                ' legs the second leg's value is the one saved last.
                                art.SpeseTrasporto = importoriparto
                                ' The EF save runs before the SQL update that applies the cpcomp
                                ' clauses to the same article.
                                mydb.Magazzs.AddOrUpdate(art)
                                mydb.SaveChanges()
                                cpcomp = "update magazz set " & Mid(cpcomp, 2) & " where codice='" & Rp(myrowpos.Codice) & "'"
                                Conn.Execute(cpcomp)
                                ' The new cost and supplier also go to every article sharing this
                                ' article's nonempty supplier article code.
                                If ParametriObj.ultimoprezzopraticatoacliente <> 0 Then Conn.Execute("update magazz set costo=" & RValuta(costoCarico) & ", codfornitore=" & RValuta(idanagrafica.Text) & " where CodArtFornitore<>'' and codartfornitore='" & Rp(rt2!codartfornitore) & "'")
                            End If
                        End If
                        '*************************************************************
                        'MODIFICO IL COSTO UNITARIO NEL FILE STORICO
                        '*************************************************************
                        Conn.Execute("update storico set costou=" & Replace(CdblX(costounitarioFinale), ",", ".") & " where codice='" & Rp(myrowpos.Codice) & "' and tipomov=1 and data>=str_to_date('" & Rp(data.Text) & "','%d/%m/%Y')")


                        'INSERIMENTO RECORD DETTAGLIO FATTURE ACQUISTO
                        Dim dettaglio As New FatturaDett
                        ' The detail row is a deep copy of the staged Vendita, tied to the header
                        ' through NumRecdati; its generated Idpos is kept to link the storico row.
                        dettaglio = Funzioni.CreateDeepCopy(Of FatturaDett)(myrowpos)
                        dettaglio.NumRecdati = mywPrimario
                        mydb.FatturaDetts.Add(dettaglio)
                        mydb.SaveChanges()
                        Dim myidprimario As Integer = dettaglio.Idpos

                        '*************************************************************
                        'INSERIMENTO RECORD DI STORICO
                        '*************************************************************
                        If chk_creamovimento.Checked Then
                            ' The storico movement records the leg's warehouse and sign, so each
                            ' leg of a two-warehouse causale gets its own row.
                            Dim st As New Storico
                            st.IdNumberFattura = mywPrimario
                            st.IdArticolo = myrowpos.IdArticolo
                            st.codice = myrowpos.Codice
                            st.descrizione = myrowpos.Descrizione
                            st.magazzino = Arma(ky)
                            st.segno = Arem(ky)
                            st.aliquotaivacarico = Nulloto0(myrowpos.Aliquota)
                            st.aliquotaiva = Nulloto0(myrowpos.Aliquota)
                            st.um = myrowpos.UM
                            ' The movement date falls back to today when the date field is not a
                            ' valid date.
                            If IsDate(data.Text) Then
                                st.data = Convert.ToDateTime(data.Text)
                            Else
                                st.data = Today.ToShortDateString
                            End If
                            If IsDate(datadoc.Text) Then
                                st.Datadoc = Convert.ToDateTime(datadoc.Text)
                            End If
                            If IsDate(ora.Text) Then
                                ' The time is attached to today's date, and dots become colons, so
                                ' "14.30" is stored as today at 14:30.
                                st.orario = Convert.ToDateTime(Today.ToShortDateString & " " & ora.Text.Replace(".", ":"))
                            End If
                            st.quantita = myrowpos.Quantità
                            st.quantita2 = myrowpos.Quantità2
                            ' prezzou is the final unit cost plus VAT at the line's rate.
                            st.prezzou = costounitarioFinale * (1 + (CercaCodiceIva(Nulloto0(myrowpos.Aliquota)) / 100))
                            st.Tipomov = CdblX(codmovimento.Text)
                            st.note = Note.Text
                            st.CodCliFor = Val(idanagrafica.Text)
                            ' The checkbox chooses whether storico keeps the cost with spread
                            ' costs added or the net cost without them.
                            If costorealeinstorico.Checked Then
                                st.costou = costounitarioFinale
                            Else
                                st.costou = costounitarioIniziale
                            End If

                            st.CostoInventario = costoinv
                            st.NOperazione = 0
                            st.numerodoc = numerodoc.Text
                            st.tipodocumento = tipodocumento.Text
                            st.Taglia = myrowpos.Taglia
                            st.Lotto = myrowpos.Lotto
                            st.SubLotto = myrowpos.SubLotto
                            st.datascadenza = myrowpos.datascadenza
                            ' A lot typed on the form replaces the line's lot, sublot and expiry
                            ' for every line; an invalid expiry date clears it.
                            If lotto.Text <> "" Then
                                st.Lotto = lotto.Text
                                st.SubLotto = SubLotto.Text
                                If IsDate(DataScadenza.Text) Then
                                    st.datascadenza = Convert.ToDateTime(DataScadenza.Text)
                                Else
                                    st.datascadenza = Nothing
                                End If
                            End If
                            st.lottoesaurito = 0
                            st.dittatrasportatrice = dittatrasportatrice.Text
                            st.codfornitoreda = myrowpos.CodFornitoreDa
                            st.NumeroSeriale = myrowpos.NumeroSeriale
                            ' The spread share per unit is the final cost minus the net cost.
                            st.SpeseTrasporto = costounitarioFinale - costounitarioIniziale
                            st.operatore = myform.operatore.Text
                            st.cassanstorico = Cassan
                            st.idfatturearticoli = myidprimario

                            ' Saving here produces Idnum, which is kept for the leg and handed to
                            ' the composite unload as its production reference.
                            mydb.Storicos.Add(st)
                            mydb.SaveChanges()
                            Dim myidNumStoryDefinitivo As Integer = st.Idnum
                            idStoricoMagazzino(ky) = myidNumStoryDefinitivo

                            ' For an article with bill-of-materials rows, the line is expanded
                            ' into grouped component lines and staged as tipooperazione 1 in
                            ' sottocassa 101. Each component takes the lot of its oldest storico
                            ' row not marked exhausted, ordered by data then Idnum.
                            If ParametriObjB.ScaricaCompostiDopoCarico Then
                                Dim cv As New ClassiVarie
                                If mydb.Compostos.Any(Function(x) x.IDARTICOLO = myrowpos.IdArticolo) Then
                                    Dim vc As New List(Of Vendita)
                                    vc.Add(myrowpos)

                                    Dim lvc = cv.TrasformaInComposti(New List(Of Vendita) From {myrowpos})
                                    lvc = cv.RaggruppaArticoli(lvc)
                                    ' Sottocassa 101 is emptied first so that only this article's
                                    ' components are unloaded.
                                    mydb.Database.ExecuteSqlCommand("delete from vendite where tipooperazione=1 and cassan=" & Cassan & " and  sottocassan=101")
                                    For Each rigacomp As Vendita In lvc
                                        Dim myidstoric = mydb.Storicos.Where(Function(x) x.IdArticolo = rigacomp.IdArticolo And x.lottoesaurito <> 1).OrderBy(Function(x) x.data).ThenBy(Function(x) x.Idnum).FirstOrDefault
                                        If Not (myidstoric Is Nothing) Then
                                            rigacomp.Lotto = myidstoric.Lotto
                                            rigacomp.SubLotto = myidstoric.SubLotto
                                            rigacomp.datascadenza = myidstoric.datascadenza
                                        End If
                                        rigacomp.TipoOperazione = 1
                                        rigacomp.Cassan = Cassan
                                        rigacomp.SottoCassaN = 101
                                    Next
                                    mydb.Venditas.AddRange(lvc)
                                    mydb.SaveChanges()
                                    ' The global Sottocassan is switched to 101 only while the
                                    ' unload form runs, then restored; the unload must run between
                                    ' these two assignments so that it reads the components just
                                    ' staged.
                                    Dim SottoCassaCaricoBaseSave As Integer = Sottocassan
                                    Sottocassan = 101

                                    Dim fm As New FrmArticoloScaricoUscita
                                    fm.myform = myform
                                    fm.IdStoricoProduzioneGaltebex = myidNumStoryDefinitivo
                                    fm.numerodoc.Text = numerodoc.Text
                                    ' The unload is run without showing the form, using causale 1
                                    ' with this receipt's number and dates.
                                    fm.codmovimento.Text = 1
                                    fm.data.Text = data.Text
                                    fm.datadoc.Text = datadoc.Text
                                    fm.tipodocumento.Text = "Distinta base"
                                    fm.NoScontrino = True
                                    fm.btn_scarico_Click(fm.btn_scarico, New System.EventArgs())
                                    fm.Dispose()
                                    Sottocassan = SottoCassaCaricoBaseSave
                                End If
                            End If
                            ' The two legs' storico rows point at each other; with a single leg
                            ' the partner id stays 0.
                            Conn.Execute("update storico set idstoricocollegato=" & idStoricoMagazzino(2) & " where idnum=" & idStoricoMagazzino(1))
                            Conn.Execute("update storico set idstoricocollegato=" & idStoricoMagazzino(1) & " where idnum=" & idStoricoMagazzino(2))
                        End If
                        rt2.Close()
                    Next
                    ' Once per staged line, the article's rows are removed from orders of tipo 1.
                    If ParametriObj.EliminaArticoloDaOrdineDopoCarico Then
                        Conn.Execute("delete ordinidett.* From ordinidett left join ordini on ordini.id=ordinidett.idordine where tipo=1 and codice='" & Rp(myrowpos.Codice) & "'")
                    End If
                    ' Only when a phytosanitary category is configured: an article with a
                    ' registration number in one of the two configured categories gets a register
                    ' row. RecordVuotoMysql supplies the row id, and a single update fills it as
                    ' movement type '2'.
                    If ParametriObjB.categoriafitosanitari <> "" Then
                        rt1.Open("select * from magazz where id=" & Nulloto0(myrowpos.IdArticolo), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rt1.BOF AndAlso (rt1!numeroregistrazione <> "" And (rt1!categoria = ParametriObjB.categoriafitosanitari Or rt1!categoria = ParametriObjB.categoriafitosanitari1)) Then
                            Dim idregistro As Long = RecordVuotoMysql("registrocaricoscaricofitofarmaci", Conn, "id", 0)
                            Dim sqlregistro As String = ""
                            sqlregistro = sqlregistro & ",idanagrafica=" & CdblX(idanagrafica.Text)
                            sqlregistro &= ",tipomov='2'"
                            sqlregistro = sqlregistro & ",idarticolo=" & myrowpos.IdArticolo
                            sqlregistro = sqlregistro & ",datacaricoscarico='" & DataToMySql(datadoc.Text) & "'"
                            sqlregistro = sqlregistro & ",quantitacarico=" & RValuta(myrowpos.Quantità)
                            sqlregistro = sqlregistro & ",tipodocumento='" & Rp(tipodocumento.Text) & "'"
                            sqlregistro = sqlregistro & ",datadocumento='" & DataToMySql(datadoc.Text) & " '"
                            sqlregistro = sqlregistro & ",numerodocumento='" & Rp(numerodoc.Text) & "'"
                            sqlregistro &= ",modulovendita=''"
                            Conn.Execute("update registrocaricoscaricofitofarmaci  set " & sqlregistro.Substring(1) & " where id=" & idregistro)
                        End If
                        rt1.Close()
                    End If
                Next
                ' A difference between the expected and the stored stock of the first article only
                ' raises a warning.
                If mycodag <> "" Then
                    rt1.Open("select * from magazz where codice='" & Rp(mycodag) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rt1.BOF = False Then
                        If esistenzaAttesa <> rt1.Fields("esistenza" & Arma(1)).Value Then MsgBox("Attenzionare quantità caricata in anagrafica", vbExclamation)
                    End If
                    rt1.Close()
                End If
                ' The purchase entry is prepared only with a nonzero taxable amount and a
                ' supplier, and only when the RegistrazioneDaFatturazione parameter is set.
                If CdblX(Imponibile.Text) <> 0 And Val(idanagrafica.Text) <> 0 Then
                    If Parametri!RegistrazioneDaFatturazione.Value Then
                        Dim fc As New FrmContRegistrazione
                        fc.DataRegistrazione.Text = data.Text
                        fc.Datadocumento.Text = datadoc.Text
                        fc.NumeroDocumento.Text = numerodoc.Text
                        ' A causale parameter of 0 falls back to causale 10.
                        fc.idcausale.Text = IIf(Parametri!Causalefatturaricevuta.Value = 0, 10, Parametri!Causalefatturaricevuta.Value)
                        ' Row 00 credits the supplier with the document total, while rows 01 and
                        ' 02 debit the taxable amount and the tax under the form's VAT code.
                        fc.TableLayoutPanel1.Controls("Sottoconto_00").Text = Val(idanagrafica.Text)
                        fc.TableLayoutPanel1.Controls("Importoavere_00").Text = CdblX(totaledocumento.Text)
                        fc.TableLayoutPanel1.Controls("Importodare_01").Text = CdblX(Imponibile.Text)
                        fc.TableLayoutPanel1.Controls("Importodare_02").Text = CdblX(Imposta.Text)

                        fc.TableLayoutPanel1.Controls("ci_01").Text = CdblX(codiceiva.Text)
                        fc.TableLayoutPanel1.Controls("ci_02").Text = CdblX(codiceiva.Text)
                        fc.note.Text = Note.Text
                        fc.ChiudiDopoSalva = True
                        ' The entry is either shown for review or saved directly through the
                        ' form's save handler, depending on a parameter.
                        If Parametri!ApriSchedaContabilitaDopoFattura.Value Then
                            fc.ShowDialog()
                        Else
                            fc.btn_salva_Click(sender, e)
                        End If
                        fc.Dispose()
                        ' A payment entry follows when the invoice is marked as paid; a causale
                        ' parameter of 0 falls back to 51.
                        If fatturapagata.Checked Then
                            fc = New FrmContRegistrazione
                            fc.DataRegistrazione.Text = data.Text
                            fc.Datadocumento.Text = datadoc.Text
                            fc.NumeroDocumento.Text = numerodoc.Text
                            fc.idcausale.Text = IIf(Parametri!CausalePagamentoFOrnitori.Value = 0, 51, Parametri!CausalePagamentoFOrnitori.Value)
                            Dim IDRIGAFORNITORI As Integer = 0
                            ' Among rows 00–02 the first whose Codice is "0201001" receives the
                            ' supplier and the total as debit.
                            For IdRiga As Integer = 0 To 2
                                Dim mycodice As String = fc.TableLayoutPanel1.Controls("Codice_" & IdRiga.ToString.PadLeft(2, "0")).Text
                                If mycodice = "0201001" Then
                                    If IdRiga = 0 Then IDRIGAFORNITORI = 1
                                    fc.TableLayoutPanel1.Controls("Sottoconto_" & IdRiga.ToString.PadLeft(2, "0")).Text = Val(idanagrafica.Text)
                                    fc.TableLayoutPanel1.Controls("ImportoDare_" & IdRiga.ToString.PadLeft(2, "0")).Text = CdblX(totaledocumento.Text)
                                    fc.TableLayoutPanel1.Controls("noter_" & IdRiga.ToString.PadLeft(2, "0")).Text = "Doc. del " & datadoc.Text & " n. " & numerodoc.Text
                                    Exit For
                                End If
                            Next
                            ' The credit goes to row 01 when the match was on row 00, and
                            ' otherwise to row 00. For example, a match on row 01 or no match at
                            ' all puts the credit on row 00.
                            fc.TableLayoutPanel1.Controls("ImportoAvere_" & IDRIGAFORNITORI.ToString.PadLeft(2, "0")).Text = CdblX(totaledocumento.Text)
                            fc.note.Text = Note.Text
                            fc.ChiudiDopoSalva = True
                            If Parametri!ApriSchedaContabilitaDopoFattura.Value Then
                                fc.ShowDialog()
                            Else
                                fc.btn_salva_Click(sender, e)
                            End If
                            fc.Dispose()
                        End If
                    End If
                End If
                ' The ledger entry is opened for a positive supplier code, using the document
                ' total when nonzero and the goods total otherwise.
                If chk_partita.Checked And Val(idanagrafica.Text) > 0 Then
                    Dim fc As New frmPartitarioDati
                    fc.iddocumento.Text = mywPrimario
                    fc.idcliente.Text = idanagrafica.Text
                    fc.TipoAnagrafica.Text = "F"
                    fc.data.Text = datadoc.Text
                    fc.Nfattura.Text = numerodoc.Text
                    If CdblX(totaledocumento.Text) <> 0 Then
                        fc.importodoc.Text = CdblX(totaledocumento.Text)
                    Else
                        fc.importodoc.Text = CdblX(euro.Text)
                    End If
                    fc.tipodocUMENTO.Text = tipodocumento.Text
                    fc.ShowDialog()
                    fc.Dispose()
                End If
                If bsn = True And ParametriObjB.ScaricaCompostiDopoCarico Then
                    Dim rv = (From r In mydb.Compostos Select r.IDARTICOLO Distinct).ToList
                    Dim cv As New ClassiVarie
                    Dim vc As List(Of Vendita) = Lista.Where(Function(x) rv.Contains(x.IdArticolo)).ToList
                    Dim lvc = cv.TrasformaInComposti(vc)
                    lvc = cv.RaggruppaArticoli(lvc)
                    mydb.Database.ExecuteSqlCommand("delete from vendite where tipooperazione=1 and cassan=" & Cassan & " and  sottocassan=101")
                    For Each rigacomp As Vendita In lvc
                        Dim myidstoric = mydb.Storicos.Where(Function(x) x.IdArticolo = rigacomp.IdArticolo And x.lottoesaurito <> 1).OrderBy(Function(x) x.data).ThenBy(Function(x) x.Idnum).FirstOrDefault
                        If Not (myidstoric Is Nothing) Then
                            rigacomp.Lotto = myidstoric.Lotto
                            rigacomp.SubLotto = myidstoric.SubLotto
                            rigacomp.datascadenza = myidstoric.datascadenza
                        End If
                        rigacomp.TipoOperazione = 1
                        rigacomp.Cassan = Cassan
                        rigacomp.SottoCassaN = 101
                    Next
                    mydb.Venditas.AddRange(lvc)
                    mydb.SaveChanges()
                    Dim SottoCassaCaricoBaseSave As Integer = Sottocassan
                    Sottocassan = 101

                    Dim fm As New FrmArticoloScaricoUscita
                    fm.myform = myform
                    fm.numerodoc.Text = numerodoc.Text
                    fm.codmovimento.Text = 1
                    fm.data.Text = data.Text
                    fm.datadoc.Text = datadoc.Text
                    fm.tipodocumento.Text = "Distinta base"
                    fm.NoScontrino = True
                    fm.btn_scarico_Click(fm.btn_scarico, New System.EventArgs())
                    fm.Dispose()
                    Sottocassan = SottoCassaCaricoBaseSave
                End If
                ' Unless the causale keeps the list, staged lines move to sottocassa 99, where the
                ' next receipt deletes them; otherwise they stay staged and only "Fatto" is shown.
                If Not lascialista Then
                    Conn.Execute("update vendite set sottocassan=99 where tipooperazione=2 and cassan=" & Cassan & " and  sottocassan=" & SottocassaCn)
                Else
                    MsgBox("Fatto", vbInformation)
                End If

                Me.Close()

                Exit Sub
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & mystr, MsgBoxStyle.Critical)
            End Try
        End Using
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Defaults for a new receipt: causale "2" (Load later overwrites it with
    ''' IdCausaleAcquistoMain), today's dates, and the time as its first five characters, for
    ''' example "09:05".
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        codmovimento.Text = "2"
        ' Setting data fires data_TextChanged, which copies it into datadoc before datadoc is set
        ' again on the next line.
        data.Text = Today
        datadoc.Text = Today.ToShortDateString
        ora.Text = Microsoft.VisualBasic.Left(Now.TimeOfDay.ToString, 5)
    End Sub
    Private Sub Imponibile_TextChanged(sender As Object, e As EventArgs) Handles Imposta.TextChanged, Imponibile.TextChanged
        ' The document total is the taxable amount plus the tax, recomputed whenever either one
        ' changes.
        totaledocumento.Text = CdblX(Imponibile.Text) + CdblX(Imposta.Text)
    End Sub

    Private Sub speseripartite_TextChanged(sender As Object, e As EventArgs) Handles speseripartite.TextChanged
        ' The goods total is the caller's total plus both kinds of extra costs; for example 100 +
        ' 5 + 15 gives 120.
        euro.Text = CdblX(myform.Totaleeuro.Text) + CdblX(spesenonripartite.Text) + CdblX(speseripartite.Text)
    End Sub

    Private Sub tipodocumento_KeyDown(sender As Object, e As KeyEventArgs) Handles tipodocumento.KeyDown
        ' F2 offers the JSON document-type list when it has entries, and otherwise the distinct
        ' types already used in fatturedati.
        If e.KeyCode = Keys.F2 Then
            Dim js As New TabelleJson 'lista causale e sottocausale
            If js.GetListaTipoDocumentoPartitario.Count > 0 Then
                js.TabellaInGriglia(js.GetListaTipoDocumentoPartitario, sender)
            Else
                TabellaDistinct(sender, "fatturedati", "tipodocumento", True, "", "")
            End If
        End If

    End Sub

    Private Sub tipodocumento_TextChanged(sender As Object, e As EventArgs) Handles tipodocumento.TextChanged
    End Sub

    Private Sub Totaledaripartite_TextChanged(sender As Object, e As EventArgs) Handles Totaledaripartire.TextChanged

    End Sub

    Private Sub euro_TextChanged(sender As Object, e As EventArgs) Handles euro.TextChanged
    End Sub

    Private Sub data_TextChanged(sender As Object, e As EventArgs) Handles data.TextChanged
        ' Editing the movement date overwrites the document date with the same text.
        datadoc.Text = data.Text
    End Sub

    Private Sub dittatrasportatrice_KeyDown(sender As Object, e As KeyEventArgs) Handles dittatrasportatrice.KeyDown
        ' F2 lists distinct values from storico for the carrier field.
        If e.KeyCode = Keys.F2 Then Call TabellaDistinct(sender, "storico", "", True, "", "")
    End Sub

    Private Sub dittatrasportatrice_TextChanged(sender As Object, e As EventArgs) Handles dittatrasportatrice.TextChanged
    End Sub

    Private Sub Elencoaccount_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles elencoaccount.ColumnWidthChanged
        ' Column widths are saved whenever the user resizes a column.
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Elencoaccount_KeyDown(sender As Object, e As KeyEventArgs) Handles elencoaccount.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The placeholder new row and an empty selection are ignored; the database row and the
            ' grid row are removed only after confirmation.
            If IsNothing(elencoaccount.CurrentRow) OrElse elencoaccount.CurrentRow.IsNewRow Then Exit Sub
            If MsgBox("Eliminare la riga corrente?", vbQuestion + vbYesNo) = vbYes Then
                Conn.Execute("Delete from documentiallegati where id=" & elencoaccount.CurrentRow.Cells("id").Value & " and tabellacollegata='" & mytabella & "'")
                elencoaccount.Rows.Remove(elencoaccount.CurrentRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited cell: it updates the documentiallegati row with that id, or adds a row when
    ''' none exists, writing the edited column by its grid column name.
    ''' </summary>
    Private Sub Elencoaccount_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellEndEdit
        Dim rs As New ADODB.Recordset
        Dim mynew As Boolean = False
        rs.Open("select * from documentiallegati where id=" & CdblX(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & mytabella & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF = True Then
            mynew = True
            rs.AddNew()
        End If
        Dim idPrimario As Long = CdblX(id.Text)
        ' Until the header exists the row is owned by the negative PC id, which the receipt later
        ' re-points to the header.
        If idPrimario = 0 Then idPrimario = IdentificativoPc * -1
        rs.Fields("idprimario").Value = idPrimario
        rs.Fields("tabellacollegata").Value = mytabella
        ' Dots are stored as commas, except in the description text.
        If Not IsNothing(elencoaccount.CurrentCell.Value) Then rs.Fields(elencoaccount.Columns(e.ColumnIndex).Name).Value = ValoreAllegato(elencoaccount.Columns(e.ColumnIndex).Name, elencoaccount.CurrentCell.Value.ToString)
        rs.Update()
        rs.Close()
        ' A grid id of 0 means the row was just inserted.
        If CdblX(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
            ' Takes the id generated by this connection's insert as the id of the row just added.
            rs.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            elencoaccount.CurrentRow.Cells("id").Value = rs!id
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the attachment grid from scratch with three columns and a hidden id, then loads
    ''' rows owned by the form id or the placeholder id, ordered by id.
    ''' </summary>
    Sub RiempiGrigliaAllegati()
        Dim ra As New ADODB.Recordset
        With elencoaccount
            .Rows.Clear()
            .ColumnCount = 0
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Columns.Add("id", "id")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("documentofile", "File")
            .Columns("id").Visible = False
            .Columns("documentofile").ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .AllowUserToDeleteRows = True
            .AllowUserToAddRows = True
            .Columns("id").ReadOnly = True
        End With
        ' Saved column widths are applied after the columns are recreated, since the rebuild
        ' resets them.
        LeggilarghezzaColonne(elencoaccount)
        Dim s1 As String = "select * from documentiallegati"
        s1 &= " where (idprimario=" & CdblX(id.Text) & " or idprimario=" & IdentificativoPc * -1 & ")"
        s1 &= " and tabellacollegata='" & mytabella & "'"
        s1 &= " order by  id"
        ra.Open(s1, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim ck As Integer = -1
        With ra
            While .EOF = False
                elencoaccount.Rows.Add()
                ck += 1
                elencoaccount.Item("id", ck).Value = .Fields("id").Value
                elencoaccount.Item("descrizione", ck).Value = .Fields("Descrizione").Value
                elencoaccount.Item("documentofile", ck).Value = .Fields("documentofile").Value
                .MoveNext()
            End While
        End With
        ra.Close()

    End Sub


    ''' <summary>
    ''' Double-clicking the file cell opens the archived file when one is set and present. Otherwise
    ''' it copies a chosen file into PercorsoArchivio\docum, named as tag_id_name with the id
    ''' formatted by giust to width 5 with "0".
    ''' </summary>
    Private Sub Elencoaccount_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellDoubleClick
        Dim mytabella As String = Me.mytabella
        If elencoaccount.Columns(elencoaccount.CurrentCell.ColumnIndex).Name.ToUpper = "DOCUMENTOFILE" Then
            ' Rows not yet saved (id 0) cannot take a file, since the id is part of the archived
            ' name.
            If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then Exit Sub
            If IO.Directory.Exists(PercorsoArchivio & "\docum") = False Then IO.Directory.CreateDirectory(PercorsoArchivio & "\docum")

            If IsNothing(elencoaccount.CurrentCell.Value) = False AndAlso elencoaccount.CurrentCell.Value.ToString <> "" Then
                If IO.File.Exists(PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value) Then
                    Process.Start(PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value)
                End If
            Else
                If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                Dim myfile As String = OpenFileDialog1.FileName
                Dim mynomeonly As String = OpenFileDialog1.SafeFileName
                If Not IO.File.Exists(myfile) Then Exit Sub
                If Val(elencoaccount.CurrentRow.Cells("id").Value) <> 0 Then
                    Dim y1 As String = mytabella & "_" & giust(Val(elencoaccount.CurrentRow.Cells("id").Value), "0", 5) & "_" & mynomeonly
                    ' A file already archived under the same name is deleted first so that the
                    ' copy does not collide with it.
                    If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & y1) Then
                        My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & y1)
                    End If
                    My.Computer.FileSystem.CopyFile(myfile, PercorsoArchivio & "\docum\" & y1)
                    Conn.Execute("update documentiallegati set documentofile='" & Rp(y1) & "' where id=" & Val(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & mytabella & "'")
                    elencoaccount.CurrentCell.Value = y1
                End If
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Each dropped file gets a new attachment row owned by the form id or the placeholder. The new
    ''' row's id names the archived copy, and the grid is reloaded once at the end.
    ''' </summary>
    Private Sub elencoaccount_DragDrop(sender As Object, e As DragEventArgs) Handles elencoaccount.DragDrop
        Dim myfile As String()

        ' file droppati
        myfile = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        For Each myf In myfile
            ' A missing file or a folder is skipped before any row is added for it.
            If Not IO.File.Exists(myf) Then Continue For
            Dim mynew As Boolean = False
            Dim rs As New ADODB.Recordset
            Dim idAllegato As Object
            rs.Open("select * from documentiallegati", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            mynew = True
            rs.AddNew()
            Dim idPrimario As Long = CdblX(id.Text)
            If idPrimario = 0 Then idPrimario = IdentificativoPc * -1
            rs.Fields("idprimario").Value = idPrimario
            rs.Fields("tabellacollegata").Value = mytabella
            rs.Update()
            rs.Close()
            ' Takes the id generated by this connection's insert as the id of the row just added.
            rs.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            idAllegato = rs!id
            rs.Close()
            If IO.Directory.Exists(PercorsoArchivio & "\docum") = False Then IO.Directory.CreateDirectory(PercorsoArchivio & "\docum")
            Dim myfileNomeOnly As String = System.IO.Path.GetFileName(myf)
            Dim y1 As String = mytabella & "_" & giust(idAllegato, "0", 5) & "_" & myfileNomeOnly
            If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & y1) Then
                My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & y1)
            End If
            My.Computer.FileSystem.CopyFile(myf, PercorsoArchivio & "\docum\" & y1)
            Conn.Execute("update documentiallegati set documentofile='" & Rp(y1) & "' where id=" & idAllegato & " and tabellacollegata='" & mytabella & "'")
        Next
        RiempiGrigliaAllegati()
    End Sub

    Private Sub elencoaccount_DragEnter(sender As Object, e As DragEventArgs) Handles elencoaccount.DragEnter
        ' Only file drops are accepted, as copies; anything else shows no drop effect.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub spesenonripartite_TextChanged(sender As Object, e As EventArgs) Handles spesenonripartite.TextChanged
        ' Same goods-total rule as for the spread costs, so editing either cost field keeps euro
        ' consistent.
        euro.Text = CdblX(myform.Totaleeuro.Text) + CdblX(spesenonripartite.Text) + CdblX(speseripartite.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Derives the spread costs so that the goods total matches Totaledaripartire. For example,
        ' 120 - 100 - 5 gives 15, and the spreadable-cost handler then sets euro to 100 + 5 + 15 =
        ' 120.
        speseripartite.Text = CdblX(Totaledaripartire.Text) - CdblX(myform.Totaleeuro.Text) - CdblX(spesenonripartite.Text)
    End Sub
End Class
