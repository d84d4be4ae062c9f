Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Comandi dei menu della lista di scarico e carico, dalla lista come la apre il
''' programma: frmmenu → Scarico-Emissione doc. (o Carico) → frmArticoloscarico → comando.
''' Articoli SCACOM*, causale 90011 (vendita), aliquota 90022.
''' </summary>
<Collection("Vendita")>
Public Class ScaricoComandiTests

    ''' <summary>
    ''' Every test starts from the same data: this till's sale rows and the SCACOM articles and
    ''' history are deleted, along with causal 90011 and VAT code 90022, and then these are
    ''' recreated.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Sottocassan = 1
        SottocassaCn = 1
        TipoUtente = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'SCACOM%'")
        Conn.Execute("delete from magazz where codice like 'SCACOM%'")
        Conn.Execute("delete from causalimovimenti where id=90011")
        Conn.Execute("delete from tab_iva where codice=90022")
        ' Causal 90011 is an outgoing movement ('S') on store 1 with sign -1 and tipovendita 1.
        ' That flag is what the day-total query in the card payment test filters on.
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1, tipovendita) values (90011, 'VENDITA', 'S', 1, -1, 1)")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (90022, 'IVA 22', 22)")
        ' SCACOM1 has prezzo1 5, prezzo2 4 and cost 3, and SCACOM2 has 8, 7 and 6, both with stock
        ' 10. The price, markup and stock assertions below are computed from these values.
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, costo, codiceiva) values ('SCACOM1', 'ARTICOLO UNO', 'PZ', 10, 5, 4, 3, 90022), ('SCACOM2', 'ARTICOLO DUE', 'PZ', 10, 8, 7, 6, 90022)")
    End Sub

    ''' <summary>
    ''' Looks up the magazz id of an article by its code.
    ''' </summary>
    Private Shared Function Id(codice As String) As Integer
        Return CInt(Valore("select id from magazz where codice='" & codice & "'"))
    End Function

    ''' <summary>
    ''' Adds a row to this till's list with sottocassan 1 and VAT code 90022. Tests pass tipo 1 for
    ''' the outgoing list and 2 for the incoming list. An unknown code such as SCACOM9 gets
    ''' idarticolo 0 through the If fallback when the lookup yields Nothing.
    ''' </summary>
    Private Shared Sub Riga(tipo As Integer, codice As String, quantita As Decimal, prezzo As Decimal)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (" &
                     tipo & "," & Cassan & ",1," & CInt(If(Valore("select id from magazz where codice='" & codice & "'"), 0)) & ",'" & codice & "','RIGA " & codice & "','PZ'," & RValuta(quantita) & "," & RValuta(prezzo) & ",90022,'')")
    End Sub

    ' Apre la lista dal menu del programma (Scarico-Emissione doc. o Carico) e vi esegue fai.
    Private Shared Sub DallaLista(carico As Boolean, fai As Action(Of frmArticoloscarico))
        ' The list is opened from the main menu. ToolStripButton2 opens it for incoming goods and
        ' ToolStripButton4 for outgoing goods. The menu form is disposed once the list has been
        ' handled.
        Dim menu As New frmmenu
        ConMaschera(Of frmArticoloscarico)(Sub() If carico Then menu.ToolStripButton2.PerformClick() Else menu.ToolStripButton4.PerformClick(), fai)
        menu.Dispose()
    End Sub

    ' Esegue l'azione rispondendo con testo alla finestra di InputBox che apre (e chiudendo i messaggi).
    Private Shared Function ConRisposta(testo As String, azione As Action) As List(Of String)
        ' A 150 ms timer scans the open forms for a visible modal one that is not a message box
        ' and has a TextBox and a button whose text contains "OK". It types testo into that box
        ' and clicks OK. Forms lacking either control are skipped.
        Dim timer As New Timer With {.Interval = 150}
        AddHandler timer.Tick, Sub()
                                   ' ToList takes a copy, because clicking OK closes the form and
                                   ' changes Application.OpenForms during the loop.
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList
                                       If Not f.Visible OrElse Not f.Modal OrElse f.GetType.Name.Contains("MessageBox") Then Continue For
                                       Dim campo = f.Controls.OfType(Of TextBox).FirstOrDefault
                                       Dim ok = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Contains("OK"))
                                       If campo Is Nothing OrElse ok Is Nothing Then Continue For
                                       campo.Text = testo
                                       ok.PerformClick()
                                   Next
                               End Sub
        timer.Start()
        Try
            ' The message texts gathered by ConMessaggi are returned. The timer is disposed in
            ' Finally, so it cannot answer input boxes opened later.
            Return ConMessaggi(azione)
        Finally
            timer.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Reads the unit price stored for a code in this till's list, which is where the list commands
    ''' write their changes.
    ''' </summary>
    Private Shared Function Prezzo(codice As String) As Decimal
        Return CDec(Valore("select prezzo_unitario from vendite where cassan=" & Cassan & " and codice='" & codice & "'"))
    End Function

    <Fact>
    Public Sub TrasformaPrezzoAPrezzo2PoiAumentaDellIva()
        ' Both rows start at 9. Switching to prezzo2 must give the anagrafica values 4 and 7.
        Riga(1, "SCACOM1", 1, 9)
        Riga(1, "SCACOM2", 1, 9)
        DallaLista(False, Sub(f)
                              ConMessaggi(Sub() f.APrezzo2ToolStripMenuItem.PerformClick())
                              Assert.Equal(4D, Prezzo("SCACOM1"))
                              Assert.Equal(7D, Prezzo("SCACOM2"))
                              ConMessaggi(Sub() f.AumentaDellivaToolStripMenuItem.PerformClick())
                              ' Adding 22% VAT gives 4 × 1.22 = 4.88 and 7 × 1.22 = 8.54, so the
                              ' displayed total is 13.42 in the SFormato format.
                              Assert.Equal(Format(4 * 1.22D + 7 * 1.22D, SFormato), f.Totaleeuro.Text)
                          End Sub)
        Assert.Equal(4.88D, Prezzo("SCACOM1"))
    End Sub

    <Fact>
    Public Sub PromozioneRossaAgliArticoliDellaLista()
        ' Only SCACOM1 is in the list, so the promotion type 2 command must mark SCACOM1 and leave
        ' SCACOM2 at type 0.
        Riga(1, "SCACOM1", 1, 5)
        DallaLista(False, Sub(f)
                              ConMessaggi(Sub() f.PortaAPromozioneTipo2ToolStripMenuItem.PerformClick())
                              Assert.True(f.PortaAPromozioneTipo2ToolStripMenuItem.Checked)
                              Assert.False(f.PortaAPromozioneTipo0ToolStripMenuItem.Checked)
                          End Sub)
        Assert.Equal(2, CInt(Valore("select tipopromozione from magazz where codice='SCACOM1'")))
        Assert.Equal(0, CInt(Valore("select tipopromozione from magazz where codice='SCACOM2'")))
    End Sub

    <Fact>
    Public Sub RaggruppaPoiEliminaUltimaRiga()
        ' Four rows: SCACOM1 at 5 twice (quantities 1 and 2), SCACOM2 at 8, and SCACOM1 at 4.
        ' Grouping merges only rows with the same code and price, which leaves 3 rows. The last
        ' one is then removed.
        Riga(1, "SCACOM1", 1, 5)
        Riga(1, "SCACOM2", 1, 8)
        Riga(1, "SCACOM1", 2, 5)
        Riga(1, "SCACOM1", 1, 4)
        DallaLista(False, Sub(f)
                              ConMessaggi(Sub() f.RaggruppaArticoliToolStripMenuItem.PerformClick())
                              Assert.Equal(3, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                              f.EliminaUltimaRigaToolStripMenuItem.PerformClick()
                              Assert.Equal(2, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                          End Sub)
        ' SCACOM1 a 5: 1 + 2 in una riga; l'ultima (SCACOM1 a 4) è tolta
        Assert.Equal(3D, CDec(Valore("select `quantità` from vendite where cassan=" & Cassan & " and codice='SCACOM1' and prezzo_unitario=5")))
        ' Two rows are left: SCACOM1 at 5 with quantity 3, and SCACOM2.
        Assert.Equal(2, CInt(Valore("select count(*) from vendite where cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub PagamentoConCartaChiudeLaVenditaEDaIlTotaleDelGiorno()
        ' Today's sales total is taken before the sale so the check does not depend on earlier
        ' history. Nulloto0 turns an empty sum into 0.
        Dim prima As Decimal = CDec(Nulloto0(Valore("select sum(prezzou*quantita) from storico left join causalimovimenti on causalimovimenti.id=storico.tipomov where data=curdate() and tipovendita")))
        ' 2 × 5 adds 10 to the day total, and the expected total is prima + 10.
        Riga(1, "SCACOM1", 2, 5)
        Dim testi As New List(Of String)
        DallaLista(False, Sub(f)
                              ConMaschera(Of FrmArticoloScaricoUscita)(Sub() f.TipoPagamento3TCartaElettronicaToolStripMenuItem.PerformClick(),
                                  Sub(u)
                                      ' The electronic card payment is closed with causal 90011,
                                      ' whose tipovendita flag puts the sale into the day total.
                                      u.codmovimento.Text = "90011"
                                      ConMessaggi(Sub() Clic(u.btn_scarico))
                                  End Sub)
                              testi = ConMessaggi(Sub() f.TotaleDelGiornoToolStripMenuItem.PerformClick())
                          End Sub)
        Assert.Equal("Carta elettronica", CStr(Valore("select tipopagamento from storico where codice='SCACOM1'")))
        Assert.Contains(Format(prima + 10D, SFormato), String.Join("|", testi))
    End Sub

    <Fact>
    Public Sub PrecontoAlRegistratore()
        Riga(1, "SCACOM1", 2, 5)
        Dim inviato As String = ""
        ' The text sent to the register for a 2 × 5 row must carry the PRECONTO header, the row
        ' description and the amount 10.
        DallaLista(False, Sub(f) inviato = DalRegistratore(Sub() f.PrecontoToolStripMenuItem.PerformClick()))
        Assert.Contains("PRECONTO", inviato)
        Assert.Contains("RIGA SCACOM1", inviato)
        Assert.Contains(Format(10D, SFormato), inviato)
    End Sub

    <Fact>
    Public Sub ChiudiColonnaRestaChiusaFinoAResetColonne()
        Riga(1, "SCACOM1", 1, 5)
        ' The hidden column must survive closing and reopening the list. Each DallaLista call
        ' opens a new list from the menu, so only saved settings carry over.
        DallaLista(False, Sub(f)
                              f.griglia.CurrentCell = f.griglia.Rows(0).Cells("descrizione")
                              f.ChiudiColonnaToolStripMenuItem.PerformClick()
                          End Sub)
        DallaLista(False, Sub(f)
                              Assert.False(f.griglia.Columns("descrizione").Visible)
                              f.ResetColonneToolStripMenuItem.PerformClick()
                          End Sub)
        DallaLista(False, Sub(f) Assert.True(f.griglia.Columns("descrizione").Visible))
    End Sub

    <Fact>
    Public Sub CreaAnagraficaDaListaCarico()
        ' SCACOM9 is not in magazz, so the row has idarticolo 0 and cost 2.5. Creating the
        ' anagrafica must store that cost and link the row to the new id.
        Riga(2, "SCACOM9", 4, 2.5D)
        DallaLista(True, Sub(f) ConMessaggi(Sub() f.CreaAnagraficaDaListaCaricoToolStripMenuItem.PerformClick(), DialogResult.Yes))
        Assert.Equal(2.5D, CDec(Valore("select costo from magazz where codice='SCACOM9'")))
        Assert.Equal(Id("SCACOM9"), CInt(Valore("select idarticolo from vendite where cassan=" & Cassan & " and codice='SCACOM9'")))
    End Sub

    <Fact>
    Public Sub NuovaAnagraficaArticoloEFatturaDdtFineMese()
        DallaLista(False, Sub(f)
                              ConMaschera(Of FrmArticolo)(Sub() f.NuovaAnagraficaArticoloToolStripMenuItem.PerformClick(),
                                  Sub(a)
                                      a.Codice.Text = "SCACOM5"
                                      a.Descrizione.Text = "ARTICOLO NUOVO"
                                      a.btn_salva.PerformClick()
                                  End Sub)
                              ' The active customer is handed to the month-end invoice form. It is
                              ' cleared before the list closes, so later openings start without a
                              ' customer.
                              f.clienteattivo.Text = "90201"
                              Dim cliente As String = ""
                              ConMaschera(Of frmfatturaddt)(Sub() f.FatturaDDTFineMeseToolStripMenuItem.PerformClick(), Sub(d) cliente = d.idcliente.Text)
                              f.clienteattivo.Text = ""
                              Assert.Equal("90201", cliente)
                          End Sub)
        Assert.Equal("ARTICOLO NUOVO", CStr(Valore("select descrizione from magazz where codice='SCACOM5'")))
    End Sub

    <Fact>
    Public Sub ImpostazioniRestanoAllaRiapertura()
        ' Both settings start at 0, so one click of each option turns it on. They are reset at the
        ' end, so the next run starts from the same state.
        Conn.Execute("update parametriperpc set listaarticolistop=0, usacoloriingriglia=0 where identificativopc=" & IdentificativoPc)
        DallaLista(False, Sub(f)
                              f.ListaArticoliStop.PerformClick()
                              f.toolusacoloriingriglia.PerformClick()
                          End Sub)
        Assert.Equal(1, CInt(Valore("select listaarticolistop from parametriperpc where identificativopc=" & IdentificativoPc)))
        DallaLista(False, Sub(f)
                              Assert.True(f.ListaArticoliStop.Checked)
                              Assert.True(f.toolusacoloriingriglia.Checked)
                          End Sub)
        Conn.Execute("update parametriperpc set listaarticolistop=0, usacoloriingriglia=0 where identificativopc=" & IdentificativoPc)
    End Sub
    <Fact>
    Public Sub AumentaDiUnaPercentualeERapportoConLaRicaricaMedia()
        ' SCACOM1 costa 3: a 6,10 iva 22% inclusa (5 netti) dopo +10% fa 6,71 (5,50 netti), ricarica 83,33%
        Riga(1, "SCACOM1", 1, 6.1D)
        Dim testi As New List(Of String)
        DallaLista(False, Sub(f)
                              ' ConRisposta types 10 into the percentage input box, so 6.10
                              ' becomes 6.10 × 1.10 = 6.71.
                              ConRisposta("10", Sub() f.AumentaDiUnaPercentualeToolStripMenuItem.PerformClick())
                              testi = ConMessaggi(Sub() f.RapportoToolStripMenuItem.PerformClick())
                          End Sub)
        Assert.Equal(6.71D, Prezzo("SCACOM1"))
        Assert.Contains("83,33%", String.Join("|", testi))
    End Sub

    <Fact>
    Public Sub TrasformaInComponentiDaDistintaBase()
        ' One SCACOM1 is made of two SCACOM2. Three SCACOM1 must be replaced by a single SCACOM2
        ' row with quantity 3 × 2 = 6.
        Conn.Execute("delete from composti where idarticolo=" & Id("SCACOM1"))
        Conn.Execute("insert into composti (idarticolo, idparte, `quantità`) values (" & Id("SCACOM1") & "," & Id("SCACOM2") & ",2)")
        Riga(1, "SCACOM1", 3, 5)
        DallaLista(False, Sub(f) ConMessaggi(Sub() f.RegistroOlioToolStripMenuItem.PerformClick()))
        ' The bill of materials is deleted before the assertions, so a failing assertion still
        ' leaves no extra composti row.
        Conn.Execute("delete from composti where idarticolo=" & Id("SCACOM1"))
        Assert.Equal(0, CInt(Valore("select count(*) from vendite where cassan=" & Cassan & " and codice='SCACOM1'")))
        Assert.Equal(6D, CDec(Valore("select `quantità` from vendite where cassan=" & Cassan & " and codice='SCACOM2'")))
    End Sub

    <Fact>
    Public Sub PremioFidelityTogliePuntiDallaCarta()
        Conn.Execute("delete from fidelity where barcode='SCACOMFID'")
        ' The card holds 50 points with none used.
        Conn.Execute("insert into fidelity (data, barcode, importo, punti, puntiutilizzati) values (curdate(), 'SCACOMFID', 50, 50, 0)")
        Dim testi As New List(Of String)
        DallaLista(False, Sub(f)
                              f.fidelity.Text = "SCACOMFID"
                              ' Asking for 80 points exceeds the 50 available and must only
                              ' produce the "insufficient points" message. The second request for
                              ' 20 goes through, leaving 50 − 20 = 30.
                              testi = ConRisposta("80", Sub() f.FidelitySottrazionePuntiToolStripMenuItem.PerformClick())
                              ConRisposta("20", Sub() f.FidelitySottrazionePuntiToolStripMenuItem.PerformClick())
                              Assert.Equal("Punti fidelity: 30", f.crai_label.Text)
                              f.fidelity.Text = ""
                          End Sub)
        Assert.Contains("Punti insufficienti: disponibili 50", String.Join("|", testi))
        Assert.Equal(20, CInt(Valore("select sum(puntiutilizzati) from fidelity where barcode='SCACOMFID'")))
        Conn.Execute("delete from fidelity where barcode='SCACOMFID'")
    End Sub
    <Fact>
    Public Sub CaricoTieneSoloLeRigheConCostoDiversoDallAnagrafica()
        ' SCACOM1 costa 3 e arriva a 3, SCACOM2 costa 6 e arriva a 9
        Riga(2, "SCACOM1", 1, 3)
        ' SCACOM1 arrives at its own cost of 3 and must be dropped, while SCACOM2 arrives at 9
        ' against a cost of 6 and must stay. The Yes answer confirms the deletion.
        Riga(2, "SCACOM2", 1, 9)
        DallaLista(True, Sub(f) ConMessaggi(Sub() f.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem.PerformClick(), DialogResult.Yes))
        Assert.Equal("SCACOM2", CStr(Valore("select group_concat(codice) from vendite where cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub AggiungiABollettaEsistenteNeRifaITotali()
        Conn.Execute("delete from clienti where codice=90514")
        Conn.Execute("insert into clienti (codice, ragione) values (90514, 'CLIENTE SCACOM')")
        Conn.Execute("delete from partitarioclienti where codcliente=90514")
        ' Setting the counter to 40 makes the first saved delivery note number 41. Any note 41
        ' from this year is deleted first, so the number is free.
        Conn.Execute("update progressivi1 set numero=40 where tipo='BOLLETTA'")
        Conn.Execute("delete from fatturedati where tipodocumento='BOLLETTA' and numdoc='41' and year(datadoc)=year(curdate())")
        ' The first note holds SCACOM1 at 6.10. SCACOM2 is then added to the list as 2 × 6.10.
        Riga(1, "SCACOM1", 1, 6.1D)
        Dim righe As Integer, totale As String = ""
        DallaLista(False, Sub(f)
                              ConMaschera(Of frmBolletta)(Sub() Clic(f.btn_bolletta),
                                  Sub(b)
                                      b.idcliente.Text = "90514"
                                      b.idcausale.Text = "90011"
                                      ConMessaggi(Sub() Clic(b.btn_salvanonstampa))
                                  End Sub)
                              Riga(1, "SCACOM2", 2, 6.1D)
                              ' ConRisposta types 41 into the input box asking for the existing
                              ' note. The reopened note must show both rows and a total of 6.10 +
                              ' 12.20 = 18.30.
                              ConRisposta("41", Sub() ConMaschera(Of frmBolletta)(Sub() f.AggiungiABollettaEsistenteToolStripMenuItem.PerformClick(),
                                  Sub(b)
                                      righe = b.venditaDaGestires.Count
                                      totale = b.totalefattura.Text
                                      ConMessaggi(Sub() Clic(b.btn_salvanonstampa))
                                  End Sub))
                          End Sub)
        Dim id = CInt(Valore("select idnumber from fatturedati where tipodocumento='BOLLETTA' and numdoc='41' and codcliente=90514"))
        Assert.Equal(2, righe)
        Assert.Equal("18,30", totale)
        ' 18,30 ivato al 22%: imponibile 15,00 (era 5,00 con la sola prima riga)
        Assert.Equal(15D, CDec(Valore("select imponibile1 from fatturedati where idnumber=" & id)))
        Assert.Equal(2L, CLng(Valore("select count(*) from fatturearticoli where numrecdati=" & id)))
        ' Stock 10 minus the 2 SCACOM2 added to the note gives 8. That movement must be in the
        ' history linked to the note.
        Assert.Equal(8D, CDec(Valore("select esistenza1 from magazz where codice='SCACOM2'")))
        Assert.Equal(1L, CLng(Valore("select count(*) from storico where codice='SCACOM2' and idnumberfattura=" & id)))
        ' After both saves, no rows are left in this till's list for sottocassan 1.
        Assert.Equal(0L, CLng(Valore("select count(*) from vendite where cassan=" & Cassan & " and sottocassan=1")))
    End Sub
End Class
