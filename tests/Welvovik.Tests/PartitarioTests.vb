Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Partitario, scadenzario e solleciti sul database di prova: anagrafiche 91601–91609.
''' </summary>
<Collection("Partitario")>
Public Class PartitarioTests

    Public Sub New()
        ' The it-IT culture fixes how the typed day/month texts are parsed and how amounts are
        ' formatted with SFormato in the expected values.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        ' Payments are removed before their partite: the subquery finds them through
        ' partitarioclienti, which must still hold those rows. Afterwards only client 91601 exists
        ' in the range, so 91609 is known to be missing.
        Conn.Execute("delete from partitarioclientipag where idpartita in (select idnum from partitarioclienti where codcliente between 91601 and 91609)")
        Conn.Execute("delete from partitarioclienti where codcliente between 91601 and 91609")
        Conn.Execute("delete from clienti where codice between 91601 and 91609")
        Conn.Execute("delete from pagamento where codice=916")
        Conn.Execute("delete from emailinviate where codcliente between 91601 and 91609")
        Conn.Execute("insert into clienti (codice, tipo, ragione, citta) values (91601,'C','CLIENTE PARTITARIO','MILANO')")
    End Sub

    ''' <summary>
    ''' Adds a one-rata invoice partita for 91601, with totale equal to totaledoc and a fixed due
    ''' date. Its id is read back as the highest idnum for the client. When pagato is not zero, one
    ''' non-cheque payment of that amount is added.
    ''' </summary>
    Private Shared Function NuovaPartita(totale As Decimal, numdoc As String, Optional pagato As Decimal = 0) As Integer
        Conn.Execute("insert into partitarioclienti (codcliente, tipo, data, scadenza, numdoc, tipodocumento, totaledoc, totale, nrata, note) values (91601,'C','2026-03-10','2026-04-10','" & numdoc & "','FATTURA'," & totale & "," & totale & ",'1','')")
        Dim id = CInt(Valore("select max(idnum) from partitarioclienti where codcliente=91601"))
        If pagato <> 0 Then Conn.Execute("insert into partitarioclientipag (idpartita, data, importo, assegno) values (" & id & ",'2026-03-20'," & pagato & ",0)")
        Return id
    End Function

    ''' <summary>
    ''' Calls a control's protected On… method by reflection, matched on the exact runtime type of
    ''' e. For example, a KeyEventArgs selects OnKeyDown(KeyEventArgs), which acts like a user
    ''' keystroke without real input.
    ''' </summary>
    Private Shared Sub Evento(c As Control, nome As String, e As EventArgs)
        c.GetType().GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Runs the action that opens a modal T, hands the open form to leggi, then closes it. Message
    ''' boxes that come up meanwhile are closed and their texts collected in Messaggi.
    ''' </summary>
    Private Shared Messaggi As New List(Of String)
    ''' <summary>
    ''' The WinForms timer only ticks while a message loop runs, which is the nested loop of the
    ''' modal form or message box opened by azione. On each tick, open message boxes are answered
    ''' Yes and their text is read from the private msgbox_text field; a missing field gives an
    ''' empty string. The first visible T is handed to leggi exactly once, then closed, which lets
    ''' azione return. If T never opens, leggi never runs and the result is Nothing. When calls are
    ''' nested, the outer fatto is already True, so the outer timer only clears message boxes.
    ''' </summary>
    Private Shared Function Modale(Of T As Form)(azione As Action, leggi As Func(Of T, Object)) As Object
        Dim letto As Object = Nothing
        Dim fatto As Boolean = False
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name.Contains("MessageBox")).ToList
                                       Messaggi.Add(Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
                                       m.DialogResult = DialogResult.Yes
                                   Next
                                   If fatto Then Exit Sub
                                   Dim aperta = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If aperta Is Nothing Then Exit Sub
                                   fatto = True
                                   letto = leggi(aperta)
                                   aperta.Close()
                               End Sub
        timer.Start()
        azione()
        timer.Dispose()
        Return letto
    End Function

    ''' <summary>A form that never opens: Modale(Of Mai) only closes the message boxes.</summary>
    Private Class Mai
        Inherits Form
    End Class

    ''' <summary>
    ''' Show runs the form's Load first, then the client code is set. The form stays modeless, so
    ''' its buttons can open the modal grid inside Modale.
    ''' </summary>
    Private Shared Function Partitario() As Frmpartitario
        Dim f As New Frmpartitario
        f.Show()
        f.codcli.Text = "91601"
        Return f
    End Function

    ''' <summary>
    ''' In the grid, the row whose idpagamento reads 0 is the partita itself; its payment rows carry
    ''' their own id there. First throws if the partita is not listed.
    ''' </summary>
    Private Shared Function Riga(g As Frmpartitariogriglia, idnum As Integer) As DataGridViewRow
        Return g.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnum").Value) = idnum AndAlso CdblX(r.Cells("idpagamento").Value) = 0)
    End Function

    <Fact>
    Public Sub ConsultazioneMostraIlResto()
        ' 100 invoiced and 40 paid leave a rest of 60. The cell holds formatted text, so it is
        ' compared with Format(60, SFormato).
        Dim id = NuovaPartita(100, "P/1", 40)
        Dim menu As New frmmenu
        ' Two nested modals: the menu opens Frmpartitario, and inside it Ok opens the grid, whose
        ' row is read before both close.
        Dim resto = Modale(Of Frmpartitario)(Sub() menu.PartitarioConsultazioneToolStripMenuItem.PerformClick(),
            Function(f)
                f.codcli.Text = "91601"
                Return Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(), Function(g) Riga(g, id).Cells("resto").Value)
            End Function)
        menu.Dispose()
        Assert.Equal(Format(60D, SFormato), resto)
    End Sub

    <Fact>
    Public Sub PartiteChiuseEscluseSenzaFiltro()
        ' A partita paid 50 of 50 is closed. Without the PartiteChiuse filter the grid never
        ' opens, so leggi does not run and the result stays Nothing.
        NuovaPartita(50, "P/2", 50)
        Dim f = Partitario()
        Dim aperta = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(), Function(g) True)
        f.PartiteChiuse.Checked = True
        Dim chiusa = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(), Function(g) True)
        f.Dispose()
        Assert.Null(aperta)
        Assert.Equal(True, chiusa)
    End Sub

    ' Un errore nelle righe (qui un pagamento senza importo) mostra il messaggio invece di fermare il programma.
    <Fact>
    Public Sub ErroreNelleRigheMostraIlMessaggio()
        Dim id = NuovaPartita(100, "P/14")
        ' A payment with a null amount has to produce a collected message instead of an open grid.
        Conn.Execute("insert into partitarioclientipag (idpartita, data, importo, assegno) values (" & id & ",'2026-03-20',null,0)")
        Messaggi.Clear()
        Dim f = Partitario()
        Dim aperta = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(), Function(g) True)
        f.Dispose()
        Assert.Null(aperta)
        Assert.NotEmpty(Messaggi)
    End Sub

    ' Una partita senza scadenza è elencata anche con l'evidenziazione delle scadute.
    <Fact>
    Public Sub PartitaSenzaScadenzaConEvidenziaScadute()
        Dim id = NuovaPartita(60, "P/15")
        Conn.Execute("update partitarioclienti set scadenza=null where idnum=" & id)
        ' EvidenziaPartiteScadute is switched on in memory so the listing takes the highlighting
        ' path while one partita has no due date.
        ParametriObjB.EvidenziaPartiteScadute = True
        Dim f = Partitario()
        Dim numdoc = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(), Function(g) Riga(g, id).Cells("numdoc").Value)
        f.Dispose()
        Assert.Equal("P/15", numdoc)
    End Sub

    ' Fra le partite scadute non c'è quella senza scadenza, e le altre sono elencate.
    <Fact>
    Public Sub PartiteScaduteSenzaQuellaSenzaScadenza()
        ' P/16 loses its due date, while P/17 keeps the fixed date from NuovaPartita. With
        ' PartiteScadute checked, only P/17 may be listed. Rows with an empty numdoc are dropped
        ' before comparing.
        Dim senza = NuovaPartita(60, "P/16")
        Conn.Execute("update partitarioclienti set scadenza=null where idnum=" & senza)
        NuovaPartita(40, "P/17")
        Dim f = Partitario()
        f.PartiteScadute.Checked = True
        Dim righe = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g) g.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("numdoc").Value)).Where(Function(x) x <> "").ToList)
        f.Dispose()
        Assert.Equal({"P/17"}, righe)
    End Sub

    <Fact>
    Public Sub NuovaVoceCreaUnaRigaPerRata()
        ' Payment 916 splits into 3 rate. Saving 100 gives 33.33 + 33.33 + 33.34: the leftover
        ' cent goes to the third rata. The second rata falls two months after the document date.
        Conn.Execute("insert into pagamento (codice, descrizione, nrate, scadenzagg, decorrenza, frequenza, tiposcadenza1) values (916,'RATE PROVA',3,30,60,30,0)")
        Dim menu As New frmmenu
        Modale(Of frmPartitarioDati)(Sub() menu.PartitarioNuovaVoceToolStripMenuItem1.PerformClick(),
            Function(d)
                d.idcliente.Text = "91601" : d.TipoAnagrafica.Text = "C" : d.data.Text = "10/03/2026"
                d.Nfattura.Text = "NV/1" : d.tipodocUMENTO.Text = "FATTURA" : d.importodoc.Text = "100"
                d.codpagamento.Text = "916"
                d.btn_salva.PerformClick()
                Return Nothing
            End Function)
        menu.Dispose()
        Assert.Equal(3L, CLng(Valore("select count(*) from partitarioclienti where codcliente=91601 and numdoc='NV/1'")))
        Assert.Equal(33.34D, CDec(Valore("select totale from partitarioclienti where codcliente=91601 and numdoc='NV/1' and nrata='3'")))
        Assert.Equal(New Date(2026, 5, 10), CDate(Valore("select scadenza from partitarioclienti where codcliente=91601 and numdoc='NV/1' and nrata='2'")))
    End Sub

    <Fact>
    Public Sub CodiceInesistenteNonSalva()
        ' Client 91609 was deleted in the constructor. The only modal loop is the refusal message
        ' box, so Modale(Of Mai) just collects and closes it.
        Messaggi.Clear()
        Dim d As New frmPartitarioDati
        d.Show()
        d.idcliente.Text = "91609" : d.importodoc.Text = "10" : d.Nfattura.Text = "NV/9"
        Modale(Of Mai)(Sub() d.btn_salva.PerformClick(), Function(x) Nothing)
        d.Dispose()
        Assert.Contains(Messaggi, Function(m) m.Contains("codice cliente inesistente"))
        Assert.Equal(0L, CLng(Valore("select count(*) from partitarioclienti where numdoc='NV/9'")))
    End Sub

    <Fact>
    Public Sub F3ChiudeLaPartitaConUnPagamento()
        ' 80 invoiced and 30 paid. F3 on the partita row records the missing 50, so the payments
        ' add up to 80 and the shown rest becomes 0.
        Dim id = NuovaPartita(80, "P/3", 30)
        Dim f = Partitario()
        Dim resto = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                g.griglia.CurrentCell = Riga(g, id).Cells("numdoc")
                Evento(g.griglia, "OnKeyDown", New KeyEventArgs(Keys.F3))
                Return Riga(g, id).Cells("resto").Value
            End Function)
        f.Dispose()
        Assert.Equal(Format(0D, SFormato), resto)
        Assert.Equal(80D, CDec(Valore("select sum(importo) from partitarioclientipag where idpartita=" & id)))
    End Sub

    <Fact>
    Public Sub CancSullAllegatoLoTogliedallaPartita()
        Dim id = NuovaPartita(70, "P/8")
        Conn.Execute("update partitarioclienti set documentofile='fattura_p8.pdf' where idnum=" & id)
        Dim f = Partitario()
        Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                g.griglia.CurrentCell = Riga(g, id).Cells("documentofile")
                ' Delete on the documentofile cell asks for confirmation. The inner Modale(Of Mai)
                ' answers Yes, and the field is then read back as empty.
                Modale(Of Mai)(Sub() Evento(g.griglia, "OnKeyDown", New KeyEventArgs(Keys.Delete)), Function(x) Nothing)
                Return Nothing
            End Function)
        f.Dispose()
        Assert.Equal("", Valore("select documentofile from partitarioclienti where idnum=" & id).ToString)
    End Sub

    ' In modalità modifica "Elimina righe selezionate" cancella la partita della riga scelta.
    <Fact>
    Public Sub EliminaRigheInModalitaModifica()
        Dim id = NuovaPartita(70, "P/18")
        Dim f = Partitario()
        Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                ' Deleting needs edit mode. Clearing the selection first leaves only the partita
                ' row of P/18 selected.
                g.AttivaModalitàModificaToolStripMenuItem.PerformClick()
                g.griglia.ClearSelection()
                Riga(g, id).Cells("numdoc").Selected = True
                Modale(Of Mai)(Sub() g.EliminaRigheSelezionateToolStripMenuItem.PerformClick(), Function(x) Nothing)
                Return Nothing
            End Function)
        f.Dispose()
        Assert.Equal(0L, CLng(Valore("select count(*) from partitarioclienti where idnum=" & id)))
    End Sub

    ' Su una riga di pagamento "Elimina righe selezionate" cancella il pagamento e lascia la partita.
    <Fact>
    Public Sub EliminaRigaDiPagamentoLasciaLaPartita()
        Dim id = NuovaPartita(70, "P/19", 30)
        Dim f = Partitario()
        Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                g.AttivaModalitàModificaToolStripMenuItem.PerformClick()
                g.griglia.ClearSelection()
                ' The constructor removed every other partita of 91601, so the first row with a
                ' non-zero idpagamento is the only payment of P/19.
                g.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idpagamento").Value) <> 0).Cells("numdoc").Selected = True
                Modale(Of Mai)(Sub() g.EliminaRigheSelezionateToolStripMenuItem.PerformClick(), Function(x) Nothing)
                Return Nothing
            End Function)
        f.Dispose()
        Assert.Equal(1L, CLng(Valore("select count(*) from partitarioclienti where idnum=" & id)))
        Assert.Equal(0L, CLng(Valore("select count(*) from partitarioclientipag where idpartita=" & id)))
    End Sub

    <Fact>
    Public Sub ModificaScadenzaDalDoppioClic()
        Dim id = NuovaPartita(70, "P/4")
        Dim f = Partitario()
        Dim nota = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                Dim r = Riga(g, id)
                g.griglia.CurrentCell = r.Cells("numdoc")
                ' The double-click is raised on the numdoc cell and opens frmpartitarioModRiga
                ' modally. Button2 saves the new due date and note, which must show in the grid
                ' row and in the database.
                Modale(Of frmpartitarioModRiga)(Sub() Evento(g.griglia, "OnCellDoubleClick", New DataGridViewCellEventArgs(r.Cells("numdoc").ColumnIndex, r.Index)),
                    Function(m)
                        m.scadenza.Text = "30/06/2026" : m.Note.Text = "SCADENZA SPOSTATA"
                        m.Button2.PerformClick()
                        Return Nothing
                    End Function)
                Return r.Cells("note").Value
            End Function)
        f.Dispose()
        Assert.Equal("SCADENZA SPOSTATA", nota)
        Assert.Equal(New Date(2026, 6, 30), CDate(Valore("select scadenza from partitarioclienti where idnum=" & id)))
    End Sub

    <Fact>
    Public Sub SollecitoElencaLePartiteEFaIlPdf()
        Dim id = NuovaPartita(90, "P/5")
        Dim pdf = Path.Combine(Path.GetTempPath(), "sollecito_prova.pdf")
        ' The fixed file is removed first, so File.Exists afterwards proves this run created it.
        ' The private CreaPDFSollecito is called by reflection with the path, and its result must
        ' print as True.
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim f = Partitario()
        Dim letto = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                g.griglia.CurrentCell = Riga(g, id).Cells("numdoc")
                Return Modale(Of frmpartitariosollecitopdf)(Sub() g.StampaSollecitoToolStripMenuItem1.PerformClick(),
                    Function(s)
                        Dim creato = s.GetType().GetMethod("CreaPDFSollecito", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, {pdf})
                        Return s.intestazionecliente.Text & "|" & creato.ToString
                    End Function)
            End Function)
        f.Dispose()
        Assert.Contains("CLIENTE PARTITARIO", letto)
        Assert.EndsWith("|True", letto)
        Assert.True(File.Exists(pdf))
    End Sub

    <Fact>
    Public Sub SollecitoDallUltimaPartitaTotalizzaTutteQuelleDelCliente()
        ' Two partite of 100 and 20. The current cell goes on whichever is lower in the grid, and
        ' the reminder's "Totale" row must still show 120 for the whole client.
        Dim ids = {NuovaPartita(100, "P/12"), NuovaPartita(20, "P/13")}
        Dim f = Partitario()
        Dim totale = Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                g.griglia.CurrentCell = ids.Select(Function(x) Riga(g, x)).OrderBy(Function(r) r.Index).Last.Cells("numdoc")
                Return Modale(Of frmpartitariosollecitopdf)(Sub() g.StampaSollecitoToolStripMenuItem1.PerformClick(),
                    Function(s) s.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Totale").Cells(5).Value)
            End Function)
        f.Dispose()
        Assert.Equal(Format(120D, SFormato), totale)
    End Sub

    <Fact>
    Public Sub ScadenzarioAssegniESchedaAssegno()
        Dim id = NuovaPartita(60, "P/6")
        ' A cheque payment (assegno=1) with its own due date, so it is listed in the cheque
        ' schedule opened from menu item 45.
        Conn.Execute("insert into partitarioclientipag (idpartita, data, importo, assegno, datascadenza) values (" & id & ",'2026-03-20',60,1,'2026-04-30')")
        Dim idpag = CInt(Valore("select max(id) from partitarioclientipag where idpartita=" & id))
        Dim menu As New frmmenu
        Dim importo = Modale(Of frmcontassegnipart)(Sub() menu.ToolStripMenuItem45.PerformClick(),
            Function(s)
                Dim r = s.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CdblX(x.Cells("idpagamento").Value) = idpag)
                s.griglia.CurrentCell = r.Cells("Cliente")
                ' Button1 on the selected cheque opens frmpartitariopagam for that payment. Saving
                ' writes the bank onto the same partitarioclientipag row.
                Modale(Of frmpartitariopagam)(Sub() s.Button1.PerformClick(),
                    Function(p)
                        p.banca.Text = "BANCA PROVA"
                        p.btn_salva.PerformClick()
                        Return Nothing
                    End Function)
                Return r.Cells("Importo").Value
            End Function)
        menu.Dispose()
        Assert.Equal(Format(60D, SFormato), importo)
        Assert.Equal("BANCA PROVA", Valore("select banca from partitarioclientipag where id=" & idpag))
    End Sub

    <Fact>
    Public Sub RiassuntivoMostraIlRestoDelCliente()
        NuovaPartita(100, "P/7", 40)
        Dim f = Partitario()
        ' The summary form's first row must hold client 91601 with rest 60 (100 minus 40). The
        ' rest text is trimmed before the comparison.
        Dim resto = Modale(Of FrmElenco)(Sub() f.Button2.PerformClick(), Function(e) Trim(e.griglia("Resto", 0).Value) & "|" & e.griglia("codice", 0).Value)
        f.Dispose()
        Assert.Equal(Format(60D, SFormato) & "|91601", resto)
    End Sub

    <Fact>
    Public Sub AssegniDalPartitarioConfermaVersamento()
        Dim id = NuovaPartita(55, "P/8")
        Conn.Execute("insert into partitarioclientipag (idpartita, data, importo, assegno, datascadenza) values (" & id & ",'2026-03-21',55,1,'2026-05-31')")
        Dim idpag = CInt(Valore("select max(id) from partitarioclientipag where idpartita=" & id))
        Dim f = Partitario()
        Modale(Of frmcontassegnipart)(Sub() f.Button6.PerformClick(),
            Function(s)
                s.griglia.ClearSelection()
                ' Only the cheque row is selected. Saving with a deposit date and bank must update
                ' that payment, and the confirmation box is closed by the inner Modale(Of Mai).
                s.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CdblX(x.Cells("idpagamento").Value) = idpag).Selected = True
                s.dataversamento.Text = "02/06/2026" : s.banca.Text = "BANCA VERSAMENTO"
                Modale(Of Mai)(Sub() s.btn_salva.PerformClick(), Function(x) Nothing)
                Return Nothing
            End Function)
        f.Dispose()
        Assert.Equal(New Date(2026, 6, 2), CDate(Valore("select dataversamento from partitarioclientipag where id=" & idpag)))
        Assert.Equal("BANCA VERSAMENTO", Valore("select banca from partitarioclientipag where id=" & idpag))
    End Sub

    <Fact>
    Public Sub ListaEmailInviateDelCliente()
        ' One logged e-mail with esito 1. The list form must show exactly its address, the grid's
        ' new row excluded.
        Conn.Execute("insert into emailinviate (data, codcliente, indirizzoemail, subject, esito) values ('2026-03-22',91601,'cliente@prova.it','SOLLECITO PROVA',1)")
        Dim f = Partitario()
        Dim righe = Modale(Of FrmElenco)(Sub() f.ListaEmailInviateToolStripMenuItem.PerformClick(),
            Function(e) e.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("IndirizzoEmail").Value)).ToList)
        f.Dispose()
        Assert.Equal({"cliente@prova.it"}, righe)
    End Sub

    ''' <summary>Un server SMTP locale che accetta un messaggio e ne restituisce il testo.</summary>
    Private Shared Function ServerSmtp(ByRef porta As Integer) As System.Threading.Tasks.Task(Of String)
        ' The port is assigned through ByRef before the task starts, so the caller can configure
        ' the program before anything is sent. The listener stops after one message.
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        porta = CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port
        Return System.Threading.Tasks.Task.Run(Function()
                                                   Dim testo = RiceviMessaggio(ascolto)
                                                   ascolto.Stop()
                                                   Return testo
                                               End Function)
    End Function

    <Fact>
    Public Sub SollecitoPerTuttiInviaLEmailACliente()
        Dim id = NuovaPartita(75, "P/9")
        Conn.Execute("update clienti set indirizzoemail='cliente@prova.it' where codice=91601")
        Dim porta As Integer
        Dim posta = ServerSmtp(porta)
        ' The credentials are set on ParametriObj in memory only, pointing the program at the
        ' local server on the chosen port.
        ParametriObj.MailCredenziali = "{""Mittente"":""ditta@prova.it"",""From"":""ditta@prova.it"",""SmtpClient"":""127.0.0.1"",""Port"":" & porta & ",""EnableSsl"":false}"
        Dim f = Partitario()
        Modale(Of Frmpartitariogriglia)(Sub() f.btn_Ok.PerformClick(),
            Function(g)
                ' ToolStripMenuItem4 sends the reminder by e-mail to the client's stored address.
                ' One emailinviate row with esito 1 is expected afterwards.
                g.ToolStripMenuItem4.PerformClick()
                Return Nothing
            End Function)
        f.Dispose()
        Assert.True(posta.Wait(10000))
        Assert.Contains("cliente@prova.it", posta.Result)
        Assert.Equal(1L, CLng(Valore("select count(*) from emailinviate where codcliente=91601 and esito=1")))
    End Sub

    <Fact>
    Public Sub EstrattoContoDareAvereESaldo()
        NuovaPartita(100, "P/10", 40)
        Dim f = Partitario()
        ' The running balance of the last row that has one must be 100 minus 40.
        Dim saldo = Modale(Of FrmElenco)(Sub() f.Button5.PerformClick(),
            Function(e) e.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Saldo prog.").Value)).Where(Function(x) x <> "").Last)
        f.Dispose()
        Assert.Equal(Format(60D, SFormato), saldo)
    End Sub

    <Fact>
    Public Sub RegistroIvaTotali()
        Conn.Execute("delete from registroiva where codclifor=91601")
        ' A taxable 100 with a tax of 22 must total 122 in the last grid row of the VAT register
        ' for type C.
        Conn.Execute("insert into registroiva (codclifor, tipo, data, numero, lettera, civa, imponibile, imposta) values (91601,'C','2026-03-10','7','A','22',100,22)")
        Dim f = Partitario()
        f.tipoanagrafica.Text = "C"
        Dim totale = Modale(Of FrmElenco)(Sub() f.Button4.PerformClick(), Function(e) e.griglia("Totale", e.griglia.Rows.Count - 1).Value)
        f.Dispose()
        Assert.Equal(Format(122D, SFormato), totale)
    End Sub

    <Fact>
    Public Sub ScadenzeDellaHomeApronoIlPartitario()
        ' Due date and date are curdate(), so the partita is due on the current day, whenever the
        ' test runs.
        Conn.Execute("insert into partitarioclienti (codcliente, tipo, data, scadenza, numdoc, tipodocumento, totaledoc, totale, nrata, note) values (91601,'C',curdate(),curdate(),'P/11','FATTURA',30,30,'1','')")
        Dim menu As New frmmenu
        ParametriPerPCObj.listascadenza = True
        VediScad = True
        ' listascadenza and VediScad make activation fill grigliascadenze. The amount there uses
        ' SFormatoF, not SFormato.
        Evento(menu, "OnActivated", EventArgs.Empty)
        Dim g = menu.grigliascadenze
        Dim i = Enumerable.Range(0, g.RowCount).First(Function(x) CStr(g("Cliente", x).Value) = "CLIENTE PARTITARIO")
        Assert.Equal(Format(30D, SFormatoF), g("Importo", i).Value)
        ' Double-clicking the client cell has to open Frmpartitario modally with that client's
        ' code already filled in.
        Dim codcli = Modale(Of Frmpartitario)(Sub() Evento(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(g.Columns("Cliente").Index, i)), Function(f) f.codcli.Text)
        menu.Dispose()
        Assert.Equal("91601", codcli)
    End Sub

    ' Alla seconda attivazione del menu (dopo un dialogo) le scadenze restano a sinistra del calendario.
    <Fact>
    Public Sub ScadenzeRestanoAllaSecondaAttivazione()
        Conn.Execute("insert into partitarioclienti (codcliente, tipo, data, scadenza, numdoc, tipodocumento, totaledoc, totale, nrata, note) values (91601,'C',curdate(),curdate(),'P/12','FATTURA',30,30,'1','')")
        Dim menu As New frmmenu
        ParametriPerPCObj.listascadenza = True
        VediScad = True
        Evento(menu, "OnActivated", EventArgs.Empty)
        ' The second activation must not empty the grid or move it. Its right edge must still
        ' touch DayView1's left edge.
        Evento(menu, "OnActivated", EventArgs.Empty)
        Dim g = menu.grigliascadenze
        Assert.True(g.RowCount > 0)
        Assert.Equal(g.Location.X + g.Width, menu.DayView1.Left)
        menu.Dispose()
    End Sub

    ' Dettaglio con lo scadenzario assegni vuoto (né clienti né fornitori): nessuna riga, nessun errore.
    <Fact>
    Public Sub AssegniSenzaRigheDettaglioNonSiFerma()
        Dim menu As New frmmenu
        Dim righe = Modale(Of frmcontassegnipart)(Sub() menu.ToolStripMenuItem45.PerformClick(),
            Function(s)
                ' With both filters off, Button1 must give zero rows without raising an error.
                s.chk_clienti.Checked = False
                s.chk_fornitori.Checked = False
                s.Button1.PerformClick()
                Return s.griglia.RowCount
            End Function)
        menu.Dispose()
        Assert.Equal(0, righe)
    End Sub

    ' Aprire il partitario non cancella partite né documenti di un cliente (qui il 942).
    <Fact>
    Public Sub AperturaNonCancellaPartiteEDocumenti()
        ' The fixed ids are removed before inserting, so a rerun after a failed assertion does not
        ' clash with leftover rows. The deletes at the end run only when the assertions pass.
        Conn.Execute("delete from partitarioclienti where idnum=105562")
        Conn.Execute("delete from fatturedati where idnumber=94824")
        Conn.Execute("insert into partitarioclienti (idnum, codcliente, tipo, data, scadenza, numdoc, tipodocumento, totaledoc, totale, nrata, note) values (105562, 942,'C','2026-03-10','2026-04-10','7','FATTURA',50,50,'1','')")
        Conn.Execute("insert into fatturedati (idnumber, codcliente, numdoc, datadoc, tipodocumento) values (94824, 942, '7', '2026-03-10', 'IMMEDIATA')")
        ' Only opening and closing is done; the form is filled with client 91601, not 942. Both
        ' rows of client 942 must still exist afterwards.
        Partitario().Close()
        Assert.Equal(1, CInt(Valore("select count(*) from partitarioclienti where codcliente=942 and idnum=105562")))
        Assert.Equal(1, CInt(Valore("select count(*) from fatturedati where codcliente=942 and idnumber=94824")))
        Conn.Execute("delete from partitarioclienti where idnum=105562")
        Conn.Execute("delete from fatturedati where idnumber=94824")
    End Sub
End Class
