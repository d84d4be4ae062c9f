Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Chiamate e assistenza tecnica sul database di prova in modalità demo.
''' </summary>
Public Class ChiamateTests

    ' Sotto 50000: i codici più alti non aggiornano la scheda (idcliente_TextChanged).
    Private Const CodiceCliente As Integer = 4918

    ''' <summary>
    ''' Each test starts with client 4918 created again, named CLIENTE CHIAMATE. The Italian culture
    ''' gives the dd/mm dates and comma decimals that the forms expect.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice=" & CodiceCliente)
        Conn.Execute("insert into clienti (codice,ragione) values (" & CodiceCliente & ",'CLIENTE CHIAMATE')")
    End Sub

    ''' <summary>
    ''' Deletes any earlier call with the same reason, then inserts a call for today, ending 30
    ''' minutes after it starts, e.g. "09:00" gives "09:30". The id is taken as max(id) right after
    ''' the insert.
    ''' </summary>
    Private Shared Function Chiamata(motivo As String, ora As String) As Integer
        Conn.Execute("delete from chiamate where motivo='" & motivo & "'")
        Conn.Execute("insert into chiamate (idcliente,datachiamata,dataappuntamento,orainizio,orafine,motivo) values (" & CodiceCliente & ",curdate(),curdate(),'" & ora & "','" & Format(TimeValue(ora).AddMinutes(30), "HH:mm") & "','" & motivo & "')")
        Return CInt(Valore("select max(id) from chiamate"))
    End Function

    <Fact>
    Public Sub HomeChiamateDalMenuMostraLaChiamataNellaGrigliaENelCalendario()
        Dim id = Chiamata("Caldaia in blocco", "09:00")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        Dim appuntamenti As New List(Of Calendar.Appointment)
        ConMaschera(Of frmchiamatehome)(
            Sub() menu.ToolStripMenuItem52.PerformClick(),
            Sub(h)
                ' Each grid row becomes "reason|id", so the assert can look for the new call by
                ' its id.
                For Each r As DataGridViewRow In h.griglia.Rows
                    righe.Add(r.Cells("Motivo").Value & "|" & r.Cells("id").Value)
                Next
                Dim args As New Calendar.ResolveAppointmentsEventArgs(Today, Today.AddDays(7))
                ' The ResolveAppointments handler is private, so it is invoked by reflection over
                ' a one-week range. The appointments it adds are collected from the same args.
                h.GetType.GetMethod("DayView1_ResolveAppointments", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(h, {h.DayView1, args})
                appuntamenti.AddRange(args.Appointments)
            End Sub)
        menu.Dispose()
        Assert.Contains("Caldaia in blocco|" & id, righe)
        Dim a = appuntamenti.Single(Function(x) x.Id = id)
        Assert.Equal("CLIENTE CHIAMATE Caldaia in blocco", a.Title)
        ' The appointment starts at 9:00 today and ends at 9:30, as set by Chiamata.
        Assert.Equal(Today.AddHours(9), a.StartDate)
        Assert.Equal(Today.AddHours(9.5), a.EndDate)
    End Sub

    <Fact>
    Public Sub SpostareLAppuntamentoNelCalendarioAggiornaLaChiamata()
        Dim id = Chiamata("Spostamento prova", "08:00")
        Dim h As New frmchiamatehome
        h.Show()
        ' Refresh makes the view lay itself out before the mouse coordinates below are used.
        h.DayView1.Refresh()
        ' La prima colonna è oggi, dalle 8:00 (mezz'ora = HalfHourHeight punti dopo l'intestazione)
        Dim giu = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim su = GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Half a slot below the 20-point header is the middle of the 8:00 half-hour, where the
        ' call stands, at x 50 in today's column.
        Dim y0 = 20 + h.DayView1.HalfHourHeight \ 2
        giu.Invoke(h.DayView1, {New MouseEventArgs(MouseButtons.Left, 1, 50, y0, 0)})
        Assert.Equal(id, h.DayView1.SelectedAppointment.Id)
        ' Releasing four half-hours lower moves the start from 8:00 to 10:00. The 30-minute length
        ' is kept, so the end becomes 10:30 on the same day.
        su.Invoke(h.DayView1, {New MouseEventArgs(MouseButtons.Left, 1, 50, y0 + 4 * h.DayView1.HalfHourHeight, 0)})
        h.Close()
        Assert.Equal("10:00", Valore("select orainizio from chiamate where id=" & id))
        Assert.Equal("10:30", Valore("select orafine from chiamate where id=" & id))
        Assert.Equal(Today, CDate(Valore("select dataappuntamento from chiamate where id=" & id)))
    End Sub

    <Fact>
    Public Sub NuovoAppuntamentoDalCalendarioApreLaSchedaSullOraScelta()
        Dim h As New frmchiamatehome
        h.Show()
        ' Clic sulla mezz'ora delle 14:00 di oggi (prima colonna), poi "Nuovo appuntamento" dal menu
        Dim y = 20 + 12 * h.DayView1.HalfHourHeight + 2
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(h.DayView1, {New MouseEventArgs(MouseButtons.Right, 1, 50, y, 0)})
        Dim valori As String = Nothing
        ConMaschera(Of frmchiamate)(
            Sub() h.NuovoAppuntamentoToolStripMenuItem.PerformClick(),
            Sub(f) valori = f.dataappuntamento.Text & " " & f.orainizio.Text & "-" & f.orafine.Text)
        h.Close()
        ' The new form must hold today's date and the 14:00 slot, with an end 30 minutes later.
        Assert.Equal(Today.ToShortDateString & " 14:00-14:30", valori)
    End Sub

    <Fact>
    Public Sub SchedaChiamataSalvaLaChiamataEGliApparecchiSpuntati()
        Conn.Execute("delete from apparecchi where idcliente=" & CodiceCliente)
        Conn.Execute("insert into apparecchi (idcliente,tipoapparecchio,Marca,modello) values (" & CodiceCliente & ",'Caldaia','Vaillant','EcoTec')")
        Dim idApparecchio = CInt(Valore("select max(id) from apparecchi"))
        Conn.Execute("delete from chiamate where motivo='Perdita acqua'")

        Dim f As New frmchiamate
        f.Show()
        ' Come l'utente: si passa al cliente, e la data (TestoG) lasciata torna in forma gg/mm/aa
        f.idcliente.Focus()
        ' Setting the client code loads the client's name and fills the appliance list, whose
        ' first item is checked next.
        f.idcliente.Text = CodiceCliente
        Assert.Contains("CLIENTE CHIAMATE", f.cliente_d.Text)
        Assert.Equal("Caldaia Vaillant EcoTec", f.apparecchi.Items(0))
        f.apparecchi.SetItemChecked(0, True)
        f.Motivo.Text = "Perdita acqua"
        f.dataappuntamento.Text = "15/01/2027"
        f.orainizio.Text = "14:00"
        f.orafine.Text = "15:00"
        ' Index 10 is stored as statochiamata "10", which shows as "Tecnico assegnato" when the
        ' call is read back.
        f.statochiamata.SelectedIndex = 10
        f.urgente.Checked = True
        f.Salvabutt.PerformClick()

        Dim id = CInt(Valore("select id from chiamate where motivo='Perdita acqua'"))
        Assert.Equal(Today, CDate(Valore("select datachiamata from chiamate where id=" & id)))
        Assert.Equal(New Date(2027, 1, 15), CDate(Valore("select dataappuntamento from chiamate where id=" & id)))
        Assert.Equal("10", Valore("select statochiamata from chiamate where id=" & id).ToString)
        Assert.True(CBool(Valore("select urgente from chiamate where id=" & id)))
        Assert.Equal(idApparecchio, CInt(Valore("select idapparecchio from chiamateapparecchi where idchiamata=" & id)))

        ' Riaperta, la scheda rilegge la chiamata e l'apparecchio spuntato
        Dim g As New frmchiamate
        ' Setting the id is enough to load the saved call into a form that is never shown.
        g.id.Text = id
        Assert.Equal("Perdita acqua", g.Motivo.Text)
        Assert.Equal("Tecnico assegnato", g.statochiamata.Text)
        Assert.True(g.apparecchi.GetItemChecked(0))
        g.Dispose()
    End Sub

    <Fact>
    Public Sub SchedaInterventoSalvaTestataERigheDiMateriale()
        Conn.Execute("delete from magazz where Codice='CHIAM01'")
        Conn.Execute("insert into magazz (Codice,Descrizione,Prezzo1,UM1,CodiceIva) values ('CHIAM01','Valvola gas',12.5,'PZ',22)")
        Conn.Execute("delete from tipointerventi where descrizione='Manutenzione prova'")
        Conn.Execute("insert into tipointerventi (descrizione) values ('Manutenzione prova')")
        Dim idTipo = CInt(Valore("select max(id) from tipointerventi"))

        Dim f As New frmchiamateintervento
        f.Show()
        ' Come l'utente: si passa al cliente, e la data (TestoG) lasciata torna in forma gg/mm/aa
        f.idcliente.Focus()
        f.idcliente.Text = CodiceCliente
        f.noteintervento.Text = "Sostituita valvola"
        ' The type is chosen by its text, and the saved header must hold that type's id.
        f.idtipointervento.SelectedItem = "Manutenzione prova"
        f.codice.Text = "CHIAM01"
        f.quantità.Text = "2"
        ' btn_ok adds the material row, taking its description from magazz before the header is
        ' saved.
        f.btn_ok.PerformClick()
        Assert.Equal("Valvola gas", f.griglia.Item("Descrizione", 0).Value)
        f.Salvabutt.PerformClick()

        Dim id = CInt(Valore("select max(id) from chiamateinterventi"))
        Assert.Equal("Sostituita valvola", Valore("select noteintervento from chiamateinterventi where id=" & id))
        Assert.Equal(idTipo, CInt(Valore("select idtipointervento from chiamateinterventi where id=" & id)))
        Assert.Equal(CodiceCliente, CInt(Valore("select idcliente from chiamateinterventi where id=" & id)))
        Assert.Equal(2D, CDec(Valore("select quantità from chiamateinterventidett where idchiamateinterventi=" & id & " and codice='CHIAM01'")))
        ' The unit price is taken from the article's Prezzo1, 12.5.
        Assert.Equal(12.5D, CDec(Valore("select prezzo_unitario from chiamateinterventidett where idchiamateinterventi=" & id)))
    End Sub

    <Fact>
    Public Sub FoglioViaggioSalvaTestataERigheDiMateriale()
        Conn.Execute("delete from magazz where Codice='CHIAM02'")
        Conn.Execute("insert into magazz (Codice,Descrizione,Prezzo1,UM1,CodiceIva) values ('CHIAM02','Tubo rame',3,'MT',22)")
        Conn.Execute("insert into automezzi (Descrizione,targa) values ('Furgone prova','AB123CD')")
        Dim idMezzo = CInt(Valore("select max(id) from automezzi"))

        Dim f As New frmchiamatefoglioviaggio
        f.Show()
        ' Come l'utente: si passa al cliente, e la data (TestoG) lasciata torna in forma gg/mm/aa
        f.idcliente.Focus()
        f.idcliente.Text = CodiceCliente
        ' Setting the vehicle id loads its description into automezzo_d.
        f.idautomezzo.Text = idMezzo
        Assert.Equal("Furgone prova", f.automezzo_d.Text)
        f.Numero.Text = "FV-918"
        f.kmpartenza.Text = "1200"
        f.kmrientro.Text = "1350"
        f.codice.Text = "CHIAM02"
        f.quantità.Text = "5"
        f.btn_ok.PerformClick()
        f.Salvabutt.PerformClick()

        Dim id = CInt(Valore("select max(id) from fogliviaggio"))
        Assert.Equal("FV-918", Valore("select Numero from fogliviaggio where id=" & id))
        Assert.Equal(Today, CDate(Valore("select data from fogliviaggio where id=" & id)))
        Assert.Equal(idMezzo, CInt(Valore("select idautomezzo from fogliviaggio where id=" & id)))
        ' The kilometers come back as entered: 1350 - 1200 = 150.
        Assert.Equal(150D, CDec(Valore("select kmrientro-kmpartenza from fogliviaggio where id=" & id)))
        Assert.Equal(5D, CDec(Valore("select quantità from fogliviaggiodett where idfogliviaggio=" & id & " and codice='CHIAM02'")))
    End Sub

    <Fact>
    Public Sub ApparecchioSalvaSoloConIlCliente()
        Conn.Execute("delete from apparecchi where matricola='MAT-918'")
        Dim f As New frmchiamateapparecchi
        f.Show()
        f.tipoapparecchio.Text = "Condizionatore"
        f.marca.Text = "Daikin"
        f.matricola.Text = "MAT-918"
        f.dataacquisto.Text = "01/02/2024"

        ' Senza cliente la scheda è incompleta e non si salva
        Dim messaggi = 0
        ' Salvabutt blocks on a modal message box, so a timer closes every open modal MessageBox
        ' every 100 ms and counts them. Exactly one must appear.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.GetType.Name.Contains("MessageBox")).ToList
                                   messaggi += 1
                                   m.Close()
                               Next
                           End Sub
        t.Start()
        f.Salvabutt.PerformClick()
        t.Dispose()
        Assert.Equal(1, messaggi)
        ' Without a client nothing is written to apparecchi.
        Assert.Null(Valore("select id from apparecchi where matricola='MAT-918'"))

        ' Once the client is set, the same form saves, keeping the fields typed earlier.
        f.idcliente.Text = CodiceCliente
        f.Salvabutt.PerformClick()
        Assert.Equal(CodiceCliente, CInt(Valore("select idcliente from apparecchi where matricola='MAT-918'")))
        Assert.Equal("Daikin", Valore("select Marca from apparecchi where matricola='MAT-918'"))
        Assert.Equal(New Date(2024, 2, 1), CDate(Valore("select dataacquisto from apparecchi where matricola='MAT-918'")))
    End Sub

    <Fact>
    Public Sub TecniciAutomezziETipiInterventoSalvanoNellaLoroTabella()
        Conn.Execute("delete from tecnici where Nominativo='Mario Tecnico'")
        Dim t As New frmchiamatetecnici
        t.Show()
        t.Nominativo.Text = "Mario Tecnico"
        t.Telefono.Text = "0471 123456"
        t.SalvaToolStripButton.PerformClick()
        Assert.Equal("0471 123456", Valore("select Telefono from tecnici where Nominativo='Mario Tecnico'"))
        ' Column 1 of the technicians grid shows the saved name.
        Assert.Contains("Mario Tecnico", t.Griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        t.Close()

        Conn.Execute("delete from automezzi where targa='ZZ918ZZ'")
        Dim a As New frmchiamateautomezzi
        a.Show()
        a.Descrizione.Text = "Auto tecnico"
        a.targa.Text = "ZZ918ZZ"
        a.SalvaToolStripButton.PerformClick()
        Assert.Equal("Auto tecnico", Valore("select Descrizione from automezzi where targa='ZZ918ZZ'"))
        a.Close()

        Conn.Execute("delete from tipointerventi where descrizione='Collaudo prova'")
        Dim ti As New frmchiamatetipointervento
        ti.Show()
        ti.Descrizione.Text = "Collaudo prova"
        ti.SalvaToolStripButton.PerformClick()
        Assert.NotNull(Valore("select id from tipointerventi where descrizione='Collaudo prova'"))
        ti.Close()
    End Sub

    <Fact>
    Public Sub AltraChiamataDelloStessoClienteNonTieneLeSpunteEUnIdSenzaChiamataNonSiBlocca()
        Conn.Execute("delete from apparecchi where idcliente=" & CodiceCliente)
        Conn.Execute("insert into apparecchi (idcliente,tipoapparecchio,Marca,modello) values (" & CodiceCliente & ",'Caldaia','Baxi','Luna')")
        Dim idA = Chiamata("Con apparecchio", "09:00")
        Dim idB = Chiamata("Senza apparecchio", "10:00")
        Conn.Execute("update chiamate set statochiamata=0 where id in (" & idA & "," & idB & ")")
        ' Only call A gets a checked appliance row, so moving from A to B must clear the check.
        Conn.Execute("insert into chiamateapparecchi (idchiamata,idapparecchio,attivo) values (" & idA & "," & Valore("select max(id) from apparecchi") & ",true)")

        Dim f As New frmchiamate
        f.id.Text = idA
        Assert.True(f.apparecchi.GetItemChecked(0))
        f.id.Text = idB
        Assert.False(f.apparecchi.GetItemChecked(0))
        ' Un id scritto cifra per cifra passa da numeri senza chiamata
        f.id.Text = idB & "99"
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UnGiornoDiUnAltraSettimanaNelCalendarioNeMostraGliAppuntamenti()
        Dim id = Chiamata("Settimana dopo", "11:00")
        Conn.Execute("update chiamate set dataappuntamento=date_add(curdate(), interval 10 day) where id=" & id)
        Dim h As New frmchiamatehome
        h.Show()
        ' The month calendar is found by name and moved ten days ahead, to where the call's
        ' appointment now is.
        CType(h.Controls.Find("monthCalendar1", True)(0), MonthCalendar).SetDate(Today.AddDays(10))
        Dim args As New Calendar.ResolveAppointmentsEventArgs(Today.AddDays(10), Today.AddDays(17))
        h.GetType.GetMethod("DayView1_ResolveAppointments", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(h, {h.DayView1, args})
        h.Close()
        Assert.Contains(id, args.Appointments.Select(Function(a) a.Id))
    End Sub

    <Fact>
    Public Sub RigaRiapertaEConfermataTieneGliSconti()
        Conn.Execute("delete from magazz where Codice='CHIAM03'")
        Conn.Execute("insert into magazz (Codice,Descrizione,Prezzo1,UM1,CodiceIva) values ('CHIAM03','Raccordo',4,'PZ',22)")

        Dim i As New frmchiamateintervento
        i.Show()
        i.codice.Text = "CHIAM03"
        i.quantità.Text = "1"
        i.sconto1.Text = "10"
        i.Sconto2.Text = "5"
        i.btn_ok.PerformClick()
        ' Putting the row's id into idriga and confirming again updates that row instead of adding
        ' a new one. Its discounts of 10 and 5 must still be saved.
        i.idriga.Text = i.griglia.Item("id", 0).Value
        i.btn_ok.PerformClick()
        Dim rigaI = i.griglia.Item("id", 0).Value
        i.Close()
        Assert.Equal(10D, CDec(Valore("select sconto1 from chiamateinterventidett where id=" & rigaI)))
        Assert.Equal(5D, CDec(Valore("select sconto2 from chiamateinterventidett where id=" & rigaI)))

        Dim v As New frmchiamatefoglioviaggio
        v.Show()
        v.codice.Text = "CHIAM03"
        v.quantità.Text = "1"
        v.sconto1.Text = "10"
        v.Sconto2.Text = "5"
        v.btn_ok.PerformClick()
        v.idriga.Text = v.griglia.Item("id", 0).Value
        v.btn_ok.PerformClick()
        Dim rigaV = v.griglia.Item("id", 0).Value
        v.Close()
        Assert.Equal(10D, CDec(Valore("select sconto1 from fogliviaggiodett where id=" & rigaV)))
        Assert.Equal(5D, CDec(Valore("select sconto2 from fogliviaggiodett where id=" & rigaV)))
    End Sub

    <Fact>
    Public Sub SchedaInterventoPrendeLaChiamataSceltaDallaLista()
        Conn.Execute("delete from chiamate where motivo='Chiamata guasti'")
        ' datachiamata differs from today, so the test can tell that the intervention copied it
        ' from the chosen call.
        Conn.Execute("insert into chiamate (idcliente,datachiamata,dataappuntamento,orainizio,orafine,motivo) values (" & CodiceCliente & ",'2026-03-12',curdate(),'10:00','10:30','Chiamata guasti')")
        Dim id = CInt(Valore("select max(id) from chiamate"))

        ' Chiamate > home, Nuovo intervento, cliente, un tasto in Id chiamata, doppio clic sulla chiamata
        Dim scelta As String = "", datachiamata As String = ""
        Dim menu As New frmmenu
        ConMaschera(Of frmchiamatehome)(Sub() menu.ToolStripMenuItem52.PerformClick(),
            Sub(h) ConMaschera(Of frmchiamateintervento)(Sub() Clic(h.Controls.Find("Button5", True)(0)),
                Sub(i)
                    i.idcliente.Text = CodiceCliente
                    ' F2 on the call id box opens the list through the protected OnKeyDown. A
                    ' double click on column 1 of row 0 picks the first call.
                    ConMaschera(Of FrmElenco)(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(i.idchiamata, {New KeyEventArgs(Keys.F2)}),
                        Sub(e) GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(e.griglia, {New DataGridViewCellEventArgs(1, 0)}))
                    scelta = i.idchiamata.Text
                    datachiamata = i.datachiamata.Text
                End Sub))
        menu.Dispose()
        Assert.Equal(CStr(id), scelta)
        Assert.Equal(New Date(2026, 3, 12), CDate(datachiamata))
    End Sub

    <Fact>
    Public Sub ListaFogliViaggioMostraIlNumero()
        Conn.Execute("delete from fogliviaggio where Numero='FV-3304'")
        ' The list must show the Numero of the inserted sheet, found through its id.
        Conn.Execute("insert into fogliviaggio (Numero,data,idcliente) values ('FV-3304',curdate()," & CodiceCliente & ")")
        Dim id = CInt(Valore("select max(id) from fogliviaggio"))

        ' Chiamate > home, Lista fogli viaggio
        Dim numero As Object = Nothing
        Dim menu As New frmmenu
        ConMaschera(Of frmchiamatehome)(Sub() menu.ToolStripMenuItem52.PerformClick(),
            Sub(h) ConMaschera(Of FrmElenco)(Sub() Clic(h.Controls.Find("Button12", True)(0)),
                Sub(e) numero = e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells("id").Value) = id).Cells("Numero").Value))
        menu.Dispose()
        Assert.Equal("FV-3304", numero)
    End Sub

    ' Il testo compatto del PDF che stampa manda alla stampante (la cartella WELVOVIK_STAMPANTE).
    Private Shared Function Stampato(stampa As Action) As String
        ' Any earlier folder is deleted, so the single PDF left there is the one produced by this
        ' print. Single fails if there is no PDF or more than one.
        Dim cartella = Path.Combine(Path.GetTempPath, "guasti10-stampante")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", cartella)
        stampa()
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", Nothing)
        Return TestoPdf(Directory.GetFiles(cartella, "*.pdf").Single, True)
    End Function

    ' L'elenco stampato (Piano di lavoro, 7 colonne) ha le intestazioni e nessun segnaposto.
    <Fact>
    Public Sub ElencoStampatoSenzaSegnaposto()
        Conn.Execute("delete from chiamate where motivo like 'GUASTI10%'")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo) values (curdate(),'09:00','10:00','GUASTI10 CALDAIA')")
        Dim menu As New frmmenu
        ' The menu calendar is set to today, so the daily plan includes the call inserted for
        ' today.
        menu.MonthCalendar1.SetDate(Today)
        Dim testo = Stampato(Sub() ConMaschera(Of FrmElenco)(Sub() menu.PianoDiLavoroGiornalieroToolStripMenuItem.PerformClick(), Sub(el) Clic(el.btn_stampa)))
        menu.Dispose()
        ' The compact text has no spaces, so the reason shows as GUASTI10CALDAIA. No "<<" must be
        ' left in the printed text.
        Assert.Contains("GUASTI10CALDAIA", testo)
        Assert.Contains("Motivo", testo)
        Assert.DoesNotContain("<<", testo)
    End Sub
End Class
