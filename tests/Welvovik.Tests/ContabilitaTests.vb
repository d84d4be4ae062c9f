Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Contabilità: giornale, registrazioni, causali, piano dei conti, mastrino,
''' riepiloghi, saldi, primanota semplice e protocollo sul database di prova in modalità demo.
''' </summary>
<Collection("Contabilita")>
Public Class ContabilitaTests

    ''' <summary>
    ''' Causale 901 and its two accounts are rebuilt for every test, and every registration of that
    ''' causale is removed. Counts and progressive balances such as 30+20=50 therefore see only the
    ''' movements the test itself writes.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        ' Causale 901 di prova: cassa in dare, ricavi in avere.
        Conn.Execute("delete from contcausali where id=901")
        Conn.Execute("delete from contcausalidett where idcausale=901")
        Conn.Execute("delete from contpiano where codice in ('9901001','9901002')")
        Conn.Execute("insert into contcausali (id,descrizione,registro) values (901,'INCASSO PROVA','V')")
        Conn.Execute("insert into contcausalidett (idcausale,codice,sezione) values (901,'9901001','D'),(901,'9901002','A')")
        Conn.Execute("insert into contpiano (codice,descrizione,sezionebilancio) values ('9901001','CASSA PROVA','P'),('9901002','RICAVI PROVA','E')")
        ' Detail rows are removed by account code, while headers are removed by causale.
        Conn.Execute("delete from contregistrazionidett where codice in ('9901001','9901002')")
        Conn.Execute("delete from contregistrazioni where idcausale=901")
    End Sub

    ''' <summary>
    ''' Counts the message boxes closed while azione runs. The timer ticks on the UI thread inside
    ''' their modal loop, so a box shown by azione is found among the open forms and answered with
    ''' risposta. The tests expect 1 when exactly one warning or confirmation is shown.
    ''' </summary>
    Private Shared Function ConMessaggi(azione As Action, Optional risposta As DialogResult = DialogResult.OK) As Integer
        Dim chiusi As Integer = 0
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' ToList copies the open forms first, because closing a box changes
                               ' Application.OpenForms during the loop.
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   If f.GetType.Name.Contains("MessageBox") Then
                                       chiusi += 1
                                       ' Setting DialogResult on a modal form closes it and
                                       ' returns that result to the code that showed it.
                                       f.DialogResult = risposta
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            ' Disposing in Finally stops the timer even when azione throws, so it does not answer
            ' boxes of later tests.
            t.Dispose()
        End Try
        Return chiusi
    End Function

    ''' <summary>Registra come fanno i documenti: form nascosto, causale, importi, btn_salva_Click.</summary>
    Private Shared Function Registra(data As String, importo As Decimal, Optional note As String = "") As Long
        ' The form is never shown; only its controls and its save handler are used.
        Dim f As New FrmContRegistrazione
        f.DataRegistrazione.Text = data
        ' Assigning the causale fills the row accounts: 9901001 on row 00 and 9901002 on row 01.
        f.idcausale.Text = 901
        ' Dare on row 00 and avere on row 01 get the same amount, so the registration balances to
        ' a saldo of 0.
        f.TableLayoutPanel1.Controls("ImportoDare_00").Text = importo
        f.TableLayoutPanel1.Controls("Importoavere_01").Text = importo
        f.note.Text = note
        f.btn_salva_Click(Nothing, Nothing)
        ' The saved id is read back from the form after btn_salva_Click.
        Dim id As Long = CLng(f.id.Text)
        f.Dispose()
        Return id
    End Function

    ' I comandi del menu e del giornale aprono le loro maschere.
    <Fact>
    Public Sub MenuEGiornaleApronoLeMaschereDellaContabilita()
        ' The test logs in as admin before it opens the menu.
        Assert.True(New frmLogin().Accedi("admin", "admin"))
        Dim m As New frmmenu
        ' Each expected array lists the forms the command opens, in the order given.
        Assert.Equal({"frmcontricerca"}, MaschereAperte(Sub() m.PrimanotaPDToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmcontabilitaRic"}, MaschereAperte(Sub() m.PrimanotaToolStripMenuItem1.PerformClick()))
        Assert.Equal({"frmcontabilitaRic"}, MaschereAperte(Sub() m.ToolStripButton9.PerformClick()))
        Assert.Equal({"frmProtocolloRicerca"}, MaschereAperte(Sub() m.ToolStripMenuItem79.PerformClick()))
        m.Dispose()
        Dim g As New frmcontricerca
        g.Show()
        Assert.Equal({"frmContPiano"}, MaschereAperte(Sub() g.PianoDeiContiToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmclientiestrattoconto"}, MaschereAperte(Sub() g.MastrinoToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmContRiepilogo"}, MaschereAperte(Sub() g.ToolStripMenuItem5.PerformClick()))
        Assert.Equal({"FrmContRegistrazione"}, MaschereAperte(Sub() g.Button1.PerformClick()))
        Assert.Equal({"FrmCambioPassword"}, MaschereAperte(Sub() g.CambioPasswordToolStripMenuItem.PerformClick()))
        ' Parametri goes through frmlogin1 before FrmParametri.
        Assert.Equal({"frmlogin1", "FrmParametri"}, MaschereAperte(Sub() g.ParametriFatturaToolStripMenuItem.PerformClick()))
        ' La chiusura contabile passa dalla password dell'amministratore, poi chiede conferma.
        Assert.Equal({"frmlogin1", "MessageBoxForm"}, MaschereAperte(Sub() g.ChiusuraContabileToolStripMenuItem.PerformClick()))
        g.Close()
    End Sub

    ' La causale riempie i conti delle righe, il salvataggio scrive testata e righe.
    <Fact>
    Public Sub RegistrazioneSalvaTestataERigheDallaCausale()
        Dim f As New FrmContRegistrazione
        ' A date in the current year.
        f.DataRegistrazione.Text = "15/03/" & Today.Year
        f.idcausale.Text = 901
        Assert.Equal("INCASSO PROVA", f.causale.Text)
        Assert.Equal("9901001", f.TableLayoutPanel1.Controls("codice_00").Text)
        Assert.Equal("9901002", f.TableLayoutPanel1.Controls("Codice_01").Text)
        ' 122 in dare minus 122 in avere gives the saldo of 0 checked next.
        f.TableLayoutPanel1.Controls("ImportoDare_00").Text = "122"
        f.TableLayoutPanel1.Controls("ImportoAvere_01").Text = "122"
        Assert.Equal(0, CDbl(f.saldo.Text))
        f.btn_salva_Click(Nothing, Nothing)
        ' The constructor removed earlier registrations of causale 901, so max(id) is the one just
        ' saved.
        Dim id As Long = CLng(Valore("select max(id) from contregistrazioni where idcausale=901"))
        ' The registro "V" comes from causale 901.
        Assert.Equal("V", Valore("select registro from contregistrazioni where id=" & id).ToString)
        Assert.Equal(122D, CDec(Valore("select importodare from contregistrazionidett where idregistrazione=" & id & " and codice='9901001'")))
        Assert.Equal(122D, CDec(Valore("select importoavere from contregistrazionidett where idregistrazione=" & id & " and codice='9901002'")))
        ' Exactly two detail rows, one per causale row.
        Assert.Equal(2, CInt(Valore("select count(*) from contregistrazionidett where idregistrazione=" & id)))
        f.Dispose()
    End Sub

    ' Riaperta per id, la registrazione mostra le sue righe; risalvata non le duplica.
    <Fact>
    Public Sub RegistrazioneRiapertaERisalvataNonDuplicaLeRighe()
        ' Registra saves 50 on both sides. Assigning the id then reloads that registration into a
        ' new form.
        Dim id = Registra("16/03/" & Today.Year, 50)
        Dim f As New FrmContRegistrazione
        f.id.Text = id
        Assert.Equal("9901001", f.TableLayoutPanel1.Controls("Codice_00").Text)
        Assert.Equal(50, CDbl(f.TableLayoutPanel1.Controls("ImportoDare_00").Text))
        f.TableLayoutPanel1.Controls("ImportoDare_00").Text = "60"
        f.TableLayoutPanel1.Controls("ImportoAvere_01").Text = "60"
        f.btn_salva_Click(Nothing, Nothing)
        ' There are still 2 rows after the second save, so saving replaces the rows instead of
        ' appending to them.
        Assert.Equal(2, CInt(Valore("select count(*) from contregistrazionidett where idregistrazione=" & id)))
        ' The sum is 60, not 50+60=110, which confirms the old amounts are gone.
        Assert.Equal(60D, CDec(Valore("select sum(importodare) from contregistrazionidett where idregistrazione=" & id)))
        f.Dispose()
    End Sub

    ' Leggi XML: una fattura elettronica che comincia con la dichiarazione XML, letta così com'è
    ' (XmlDaP7mOpenSSL), riempie fornitore, data, numero, totale e riepilogo.
    <Fact>
    Public Sub LeggiXmlConDichiarazioneRiempieLaRegistrazione()
        ' The supplier's partitaiva equals the IdCodice in the XML; SottoConto_00 is expected to
        ' become this client code.
        Conn.Execute("delete from clienti where codice=99020")
        Conn.Execute("insert into clienti (codice,ragione,partitaiva) values (99020,'FORNITORE XML PROVA','09876543210')")
        Dim percorso = Path.Combine(Path.GetTempPath(), "contprova-fattura.xml")
        ' The file opens with the XML declaration. The test reads back the total 122, the
        ' imponibile 100 and the imposta 22 from it.
        File.WriteAllText(percorso, "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
            "<p:FatturaElettronica versione=""FPR12"" xmlns:p=""http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"">" &
            "<FatturaElettronicaHeader><CedentePrestatore><DatiAnagrafici><IdFiscaleIVA><IdPaese>IT</IdPaese><IdCodice>09876543210</IdCodice></IdFiscaleIVA>" &
            "<Anagrafica><Denominazione>FORNITORE XML PROVA</Denominazione></Anagrafica></DatiAnagrafici></CedentePrestatore></FatturaElettronicaHeader>" &
            "<FatturaElettronicaBody><DatiGenerali><DatiGeneraliDocumento><TipoDocumento>TD01</TipoDocumento><Data>2024-03-15</Data><Numero>FT12</Numero>" &
            "<ImportoTotaleDocumento>122.00</ImportoTotaleDocumento></DatiGeneraliDocumento></DatiGenerali>" &
            "<DatiBeniServizi><DatiRiepilogo><AliquotaIVA>22.00</AliquotaIVA><ImponibileImporto>100.00</ImponibileImporto><Imposta>22.00</Imposta></DatiRiepilogo></DatiBeniServizi>" &
            "</FatturaElettronicaBody></p:FatturaElettronica>")
        ' The flag takes effect only once Parametri is read again on the next line.
        Conn.Execute("update parametrigenerali set XmlDaP7mOpenSSL=1")
        ApriArchivioDiProva() ' rilegge Parametri
        Dim f As New FrmContRegistrazione
        Try
            f.Show()
            ' Button9 opens OpenFileDialog1, and ConFile chooses the written file.
            ConFile(f.OpenFileDialog1, percorso, Sub() Clic(f.Button9))
            Assert.Equal("99020", f.TableLayoutPanel1.Controls("SottoConto_00").Text)
            Assert.Equal("15/03/2024", f.Datadocumento.Text)
            Assert.Equal("FT12", f.NumeroDocumento.Text)
            ' The supplier takes 122 in avere on row 00, while rows 01 and 02 hold 100 and 22 in
            ' dare, so 100+22 balances 122.
            Assert.Equal(122, CDbl(f.TableLayoutPanel1.Controls("ImportoAvere_00").Text))
            Assert.Equal(100, CDbl(f.TableLayoutPanel1.Controls("ImportoDare_01").Text))
            Assert.Equal(22, CDbl(f.TableLayoutPanel1.Controls("ImportoDare_02").Text))
        Finally
            f.Dispose()
            ' In Finally, the flag is reset and the supplier deleted even when an assert fails.
            Conn.Execute("update parametrigenerali set XmlDaP7mOpenSSL=0")
            Conn.Execute("delete from clienti where codice=99020")
        End Try
    End Sub

    ' Senza causale non si salva nulla.
    <Fact>
    Public Sub RegistrazioneSenzaCausaleNonSalva()
        Dim prima = CInt(Valore("select count(*) from contregistrazioni"))
        Dim f As New FrmContRegistrazione
        f.Show()
        f.DataRegistrazione.Text = Today.ToShortDateString
        ' Saving with a date but no causale shows exactly one message.
        Assert.Equal(1, ConMessaggi(Sub() f.btn_salva_Click(Nothing, Nothing)))
        ' The total count is unchanged, so no header was written.
        Assert.Equal(prima, CInt(Valore("select count(*) from contregistrazioni")))
        f.Dispose()
    End Sub

    ' Il giornale mostra le righe filtrate per conto con il saldo progressivo.
    <Fact>
    Public Sub GiornaleFiltraPerContoConSaldoProgressivo()
        ' Two February movements of 30 and 20 are recorded in dare on 9901001.
        Registra("10/02/" & Today.Year, 30)
        Registra("11/02/" & Today.Year, 20)
        Dim f As New frmcontricerca
        f.Show()
        f.dalladata.Text = "01/02/" & Today.Year
        f.alladata.Text = "28/02/" & Today.Year
        f.codice.Text = "9901001"
        ' Typing the account code fills its description from the piano dei conti.
        Assert.Equal("CASSA PROVA", f.descrizione.Text)
        f.Aggiorna.PerformClick()
        Assert.Equal(2, f.griglia.Rows.Count)
        ' The second row's progressive saldo is 30+20=50.
        Assert.Equal(50, CDbl(f.griglia.Rows(1).Cells("saldo").Value))
        f.Close()
    End Sub

    ' La causale salvata dal suo archivio.
    <Fact>
    Public Sub CausaleSalvaDescrizioneERegistro()
        ' The causale is deleted before and after, so the test can rerun.
        Conn.Execute("delete from contcausali where id=902")
        Dim f As New frmcontcausali
        f.Show()
        f.idcausale.Text = "902"
        f.descrizione.Text = "PAGAMENTO PROVA"
        f.registro.Text = "A"
        f.btn_salva.PerformClick()
        Assert.Equal("PAGAMENTO PROVA", Valore("select descrizione from contcausali where id=902").ToString)
        f.Close()
        Conn.Execute("delete from contcausali where id=902")
    End Sub

    ' Un codice senza causale non lascia in griglia le righe della causale di prima.
    <Fact>
    Public Sub CausaleSenzaCodiceNonMostraLeRigheDiPrima()
        Conn.Execute("delete from contcausali where id=911")
        Conn.Execute("insert into contcausali (id,descrizione,registro) values (911,'GUASTI11 CAUSALE','V')")
        Conn.Execute("insert into contcausalidett (idcausale,codice,sezione) values (911,'9901001','D')")
        Dim f As New frmcontcausali
        f.Show()
        ' Loading 911 first fills the grid with its detail row.
        f.idcausale.Text = "911"
        ' 9119 has no causale, so the grid must be emptied rather than keep the rows of 911.
        f.idcausale.Text = "9119"
        ' The user's new row is not counted.
        Dim righe = f.grigliadett.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
        f.Close()
        Assert.Equal(0, righe)
    End Sub

    ' Piano dei conti modificato in griglia, riepilogo di verifica e mastrino.
    <Fact>
    Public Sub PianoRiepilogoEMastrino()
        Dim p As New frmContPiano
        p.Show()
        ' The filter 99010 matches only 9901001 and 9901002.
        p.filtro.Text = "99010"
        ' One row is subtracted for the grid's new row.
        Assert.Equal(2, p.Griglia.Rows.Count - 1)
        ' Editing the cell writes straight to contpiano, and the description is stored in upper
        ' case.
        p.Griglia.Rows(0).Cells("descrizione").Value = "cassa centrale prova"
        Assert.Equal("CASSA CENTRALE PROVA", Valore("select descrizione from contpiano where codice='9901001'").ToString)
        p.Close()

        ' 70 in April: dare on cassa, avere on ricavi.
        Registra("05/04/" & Today.Year, 70)
        Dim r As New frmContRiepilogo
        r.Show()
        r.dalladata.Text = "01/04/" & Today.Year
        r.alladata.Text = "30/04/" & Today.Year
        r.Aggiorna.PerformClick()
        ' First throws if the ricavi account is missing from the riepilogo.
        Dim riga = r.Griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("codice").Value) = "9901002")
        ' Ricavi has 0 dare and 70 avere, so the saldo is 0-70 = -70.
        Assert.Equal(-70, CDbl(riga.Cells("saldo").Value))
        r.Close()

        Dim m As New frmclientiestrattoconto
        m.Show()
        m.dalladata.Text = "01/04/" & Today.Year
        m.alladata.Text = "30/04/" & Today.Year
        m.codice.Text = "9901001"
        m.Aggiorna.PerformClick()
        ' The constructor removed earlier movements, so the April registration is the only row.
        Assert.Equal(1, m.Griglia.Rows.Count)
        Assert.Equal("INCASSO PROVA", m.Griglia.Rows(0).Cells("causale").Value)
        Assert.Equal(70, CDbl(m.Griglia.Rows(0).Cells("saldo").Value))
        m.Close()
    End Sub

    ' Il mastrino di un conto con più avere che dare mostra il saldo in avere, positivo.
    <Fact>
    Public Sub MastrinoSaldoInAverePositivo()
        ' The date is in the accounting year that Mastrino reads.
        Registra("06/05/" & MyAnnoContabile, 70)
        Dim saldo As Object = Nothing
        ' Mastrino opens a FrmElenco. The row whose third cell is "Saldo" holds the saldo in its
        ' eighth cell.
        ConMaschera(Of FrmElenco)(Sub() Mastrino("9901002", "", "", ""),
            Sub(m) saldo = m.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "Saldo").Cells(7).Value)
        ' 9901002 has 70 in avere and nothing in dare, yet the saldo is shown as 70, not -70.
        Assert.Equal(70D, CDec(saldo))
    End Sub

    ' SqlRemoto restituisce la risposta del servizio con le lettere accentate.
    <Fact>
    Public Sub SqlRemotoLeggeLeLettereAccentate()
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint.
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        ' The fake service reads a single request of at most 4096 bytes and answers with a UTF-8
        ' body containing accented letters. The response has no Content-Length, so the body ends
        ' when the connection closes.
        Dim servizio = Tasks.Task.Run(Sub()
                                          Using c = ascolto.AcceptTcpClient(), flusso = c.GetStream()
                                              Dim domanda(4095) As Byte
                                              flusso.Read(domanda, 0, domanda.Length)
                                              Dim risposta = Text.Encoding.UTF8.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & vbCrLf & "Città;Perché")
                                              flusso.Write(risposta, 0, risposta.Length)
                                          End Using
                                      End Sub)
        Dim letto = SqlRemoto("http://127.0.0.1:" & CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port & "/sql.asp", "archivio.mdb", "select * from clienti")
        ' The test waits up to 5 seconds for the service task before stopping the listener.
        servizio.Wait(5000)
        ascolto.Stop()
        Assert.Equal("Città;Perché", letto)
    End Sub

    ' La ricostruzione saldi riporta sul piano dei conti i totali dell'anno contabile.
    <Fact>
    Public Sub RicostruzioneSaldiAggiornaIlPiano()
        ' 40 in the accounting year, which the rebuild sums.
        Registra("06/05/" & MyAnnoContabile, 40)
        Dim f As New frmcontricerca
        f.Show()
        ' The rebuild ends with exactly one message.
        Assert.Equal(1, ConMessaggi(Sub() f.RicostruzioneSaldiToolStripMenuItem.PerformClick()))
        ' Cassa gets 40 in saldodare, and ricavi 40 in saldoavere.
        Assert.Equal(40D, CDec(Valore("select saldodare from contpiano where codice='9901001'")))
        Assert.Equal(40D, CDec(Valore("select saldoavere from contpiano where codice='9901002'")))
        f.Close()
    End Sub

    ' L'estratto conto via email chiede un sottoconto.
    <Fact>
    Public Sub EmailEstrattoContoSenzaSottocontoAvvisa()
        Dim f As New frmcontricerca
        f.Show()
        ' An empty sottoconto must produce exactly one warning and no email.
        f.sottoconto.Text = ""
        Assert.Equal(1, ConMessaggi(Sub() f.ToolStripMenuItem7.PerformClick()))
        f.Close()
    End Sub

    ' La primanota semplice salvata compare nella ricerca.
    <Fact>
    Public Sub PrimanotaSempliceSalvaECompareInRicerca()
        ' The row is deleted by its conto before the test, so exactly one row is found afterwards.
        Conn.Execute("delete from contabilità where conto='BANCA PROVA'")
        Dim f As New FrmContabilita
        f.Show()
        f.conto.Text = "BANCA PROVA"
        f.data.Text = "03/06/" & Today.Year
        f.Entrata.Text = "15"
        f.Causale.Text = "VERSAMENTO"
        f.btn_salva.PerformClick()
        f.Close()
        Dim r As New frmcontabilitaRic
        r.Show()
        r.conto.Text = "BANCA PROVA"
        r.Aggiorna.PerformClick()
        ' Only the row just saved has conto BANCA PROVA.
        Assert.Equal(1, r.Griglia.Rows.Count)
        Assert.Equal("VERSAMENTO", r.Griglia.Rows(0).Cells("causale").Value)
        r.Close()
    End Sub

    ' Il protocollo salvato prende il progressivo dell'anno e compare nella ricerca.
    <Fact>
    Public Sub ProtocolloSalvaEdECercabile()
        Conn.Execute("delete from protocollo where oggetto='OGGETTO PROVA CONTABILITA'")
        Dim f As New FrmProtocollo
        f.Show()
        f.Oggetto.Text = "OGGETTO PROVA CONTABILITA"
        f.btn_salva.PerformClick()
        f.Close()
        ' Only the presence of a progressivo is checked, not its value.
        Assert.NotNull(Valore("select progressivo from protocollo where oggetto='OGGETTO PROVA CONTABILITA'"))
        Dim r As New frmProtocolloRicerca
        r.Show()
        ' A partial oggetto is enough to find the protocol.
        r.Oggetto.Text = "OGGETTO PROVA"
        r.RiempiGriglia()
        Assert.True(r.Griglia.Rows.Cast(Of DataGridViewRow).Any(Function(x) CStr(x.Cells("Oggetto").Value) = "OGGETTO PROVA CONTABILITA"))
        r.Close()
    End Sub

    ' Assegni riempie le righe con i versamenti confermati; Partitario apre il sottoconto.
    <Fact>
    Public Sub RegistrazioneAssegniEPartitarioDelSottoconto()
        ' Payments are removed before their partite because they point to them through idpartita;
        ' the client goes last.
        Conn.Execute("delete from partitarioclientipag where idpartita in (select idnum from partitarioclienti where codcliente=91701)")
        Conn.Execute("delete from partitarioclienti where codcliente=91701")
        Conn.Execute("delete from clienti where codice=91701")
        Conn.Execute("insert into clienti (codice, tipo, ragione) values (91701,'C','CLIENTE ASSEGNI')")
        Conn.Execute("insert into partitarioclienti (codcliente, tipo, data, scadenza, numdoc, tipodocumento, totaledoc, totale, nrata, note) values (91701,'C','2026-03-10','2026-04-10','A/1','FATTURA',45,45,'1','')")
        ' max(idnum) ties the payment, marked as an assegno, to the partita just inserted.
        Conn.Execute("insert into partitarioclientipag (idpartita, data, importo, assegno, datascadenza) select max(idnum),'2026-03-20',45,1,'2026-04-30' from partitarioclienti where codcliente=91701")
        Dim idpag = CLng(Valore("select max(id) from partitarioclientipag where importo=45 and assegno=1"))
        Dim f As New FrmContRegistrazione
        f.Show()
        f.idcausale.Text = 901
        Dim fatto As Boolean = False
        ' The timer waits for a visible frmcontassegnipart. It selects only the test payment by
        ' idpagamento, fills the date and bank, and saves.
        Dim ta As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler ta.Tick, Sub()
                                Dim a = Application.OpenForms.OfType(Of frmcontassegnipart).FirstOrDefault(Function(x) x.Visible)
                                ' fatto makes the timer act once, even if the form is still
                                ' visible on the next tick.
                                If fatto Or a Is Nothing Then Exit Sub
                                fatto = True
                                a.griglia.ClearSelection()
                                a.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CdblX(x.Cells("idpagamento").Value) = idpag).Selected = True
                                a.dataversamento.Text = "05/05/2026" : a.banca.Text = "BANCA PROVA"
                                a.btn_salva.PerformClick()
                            End Sub
        ta.Start()
        ' Button5 opens the assegni form, and one message is expected while it runs.
        Assert.Equal(1, ConMessaggi(Sub() f.Button5.PerformClick()))
        ta.Dispose()
        ' The confirmed 45 fills dare on row 00 and avere on row 01.
        Assert.Equal(45, CDbl(f.TableLayoutPanel1.Controls("ImportoAvere_01").Text))
        Assert.Equal(45, CDbl(f.TableLayoutPanel1.Controls("ImportoDare_00").Text))
        Assert.Equal("9901002", f.TableLayoutPanel1.Controls("Codice_01").Text)
        ' Setting the client as sottoconto of row 01 makes the save open the partitario for that
        ' client.
        f.TableLayoutPanel1.Controls("SottoConto_01").Text = "91701"
        Dim codcli As String = Nothing
        ' The timer closes every Frmpartitario and records the client code it was opened with.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each p In Application.OpenForms.OfType(Of Frmpartitario).ToList
                                   codcli = p.codcli.Text
                                   p.Close()
                               Next
                           End Sub
        t.Start()
        f.btnSalva.PerformClick()
        t.Dispose()
        f.Dispose()
        Assert.Equal("91701", codcli)
    End Sub

    ''' <summary>Esegue l'azione che apre un FrmElenco modale e ne legge la griglia prima di chiuderlo.</summary>
    Private Shared Function Elenco(azione As Action, leggi As Func(Of DataGridView, Object)) As Object
        ' letto stays Nothing until the first visible FrmElenco is read. The form is then closed
        ' so azione can return.
        Dim letto As Object = Nothing
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.OfType(Of FrmElenco).FirstOrDefault(Function(x) x.Visible)
                               If f Is Nothing Or letto IsNot Nothing Then Exit Sub
                               letto = leggi(f.griglia)
                               f.Close()
                           End Sub
        t.Start()
        ' azione returns only after the modal elenco has been closed by the timer.
        azione()
        t.Dispose()
        Return letto
    End Function

    ' Conteggio Iva somma i conti iva, il Bilancino i mastri (codice …000) dello stato patrimoniale.
    <Fact>
    Public Sub ConteggioIvaEBilancino()
        ' Marks cassa as a VAT account, so Conteggio Iva lists its 30 in dare.
        Conn.Execute("update contpiano set contoiva=1 where codice='9901001'")
        Conn.Execute("delete from contpiano where codice='9903000'")
        ' 9903000 is a mastro of stato patrimoniale (sezione P).
        Conn.Execute("insert into contpiano (codice,descrizione,sezionebilancio) values ('9903000','ATTIVO PROVA','P')")
        Registra("12/03/" & MyAnnoContabile, 30)
        Dim f As New frmcontricerca
        f.Show()
        Dim iva = Elenco(Sub() f.Button4.PerformClick(),
            Function(g) g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("codice").Value) = "9901001").Cells("dare").Value)
        ' Values are compared as strings formatted with SFormato.
        Assert.Equal(Format(30D, SFormato), iva)
        Dim id = CLng(Valore("select max(id) from contregistrazioni where idcausale=901"))
        ' Moving the dare row to 9903001 puts the 30 under mastro 9903000, which shares the prefix
        ' 9903.
        Conn.Execute("update contregistrazionidett set codice='9903001' where idregistrazione=" & id & " and codice='9901001'")
        Dim attivo = Elenco(Sub() f.BilancinoToolStripMenuItem.PerformClick(),
            Function(g) g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("attivita").Value) = "ATTIVO PROVA").Cells("dare").Value)
        Assert.Equal(Format(30D, SFormato), attivo)
        ' The moved row is removed by hand because the constructor deletes only 9901001 and
        ' 9901002.
        Conn.Execute("delete from contregistrazionidett where codice='9903001'")
        f.Close()
    End Sub

    ' Il codice scritto per primo in una riga nuova del piano dei conti è salvato.
    <Fact>
    Public Sub PianoDeiContiSalvaIlCodiceDellaRigaNuova()
        ' Deleting by code or by description makes the test rerunnable either way.
        Conn.Execute("delete from contpiano where codice='9909001' or descrizione='CONTO GUASTI'")
        Dim menu As New frmmenu
        ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(g) ConMaschera(Of frmContPiano)(Sub() g.PianoDeiContiToolStripMenuItem.PerformClick(),
                Sub(p)
                    With p.Griglia
                        ' The code is typed first, in the grid's new row.
                        .CurrentCell = .Rows(.NewRowIndex).Cells("codice")
                        .BeginEdit(True)
                        .EditingControl.Text = "9909001"
                        ' Moving the current cell commits the code before the description is
                        ' typed.
                        .CurrentCell = .Rows(.CurrentCell.RowIndex).Cells("descrizione")
                        .BeginEdit(True)
                        .EditingControl.Text = "conto guasti"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        ' The description is stored in upper case.
        Assert.Equal("9909001", Valore("select codice from contpiano where descrizione='CONTO GUASTI'"))
    End Sub

    ' La descrizione scritta in una riga nuova degli allegati del protocollo è salvata.
    <Fact>
    Public Sub ProtocolloSalvaLaDescrizioneDellAllegato()
        Conn.Execute("delete from documentiallegati where descrizione='ALLEGATO GUASTI'")
        Dim menu As New frmmenu
        ConMaschera(Of frmProtocolloRicerca)(Sub() menu.ToolStripMenuItem79.PerformClick(),
            Sub(r) ConMaschera(Of FrmProtocollo)(Sub() r.Button2.PerformClick(),
                Sub(p)
                    ' The new row is in the allegati grid of the protocol.
                    With p.elencoaccount
                        .CurrentCell = .Rows(.NewRowIndex).Cells("descrizione")
                        .BeginEdit(True)
                        .EditingControl.Text = "ALLEGATO GUASTI"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        Assert.Equal("ALLEGATO GUASTI", Valore("select Descrizione from documentiallegati where descrizione='ALLEGATO GUASTI'"))
    End Sub

    ' Il conto scritto nella riga nuova di una causale contabile è salvato.
    <Fact>
    Public Sub CausaleContabileSalvaLaRigaNuova()
        Conn.Execute("delete from contcausali where id=910")
        Conn.Execute("delete from contcausalidett where idcausale=910")
        Conn.Execute("insert into contcausali (id,descrizione,registro) values (910,'GUASTI10 CAUSALE','V')")
        Dim menu As New frmmenu
        ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(r) ConMaschera(Of frmcontcausali)(Sub() r.CausaliContabilitàToolStripMenuItem.PerformClick(),
                Sub(c)
                    ' Loading causale 910 first makes the new row belong to it.
                    c.idcausale.Text = "910"
                    With c.grigliadett
                        .CurrentCell = .Rows(.NewRowIndex).Cells("codice")
                        .BeginEdit(True)
                        .EditingControl.Text = "9910001"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        ' Causale 910 had no rows before, so the only row is the new one.
        Assert.Equal("9910001", Valore("select codice from contcausalidett where idcausale=910"))
    End Sub
End Class
