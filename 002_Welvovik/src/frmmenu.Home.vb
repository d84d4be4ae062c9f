Imports Calendar

Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the home screen in a fixed order: header texts, planning, movement or stock grid,
    ''' chart, then the timers and the two background workers.
    ''' </summary>
    Private Sub frmmenu_Load(sender As Object, e As EventArgs) Handles Me.Load
        LabelTitolo.Text = ParametriObj.RagioneSoc
        Me.Text = My.Application.Info.Title & " - " & nomeutente
        lbl_dataora.Text = Format(Now, "dd/MM/yyyy HH:mm")

        ' The day view must get its start date before RiempiAppuntamenti runs, because that query
        ' reads its range from StartDate and DaysToShow.
        DayView1.StartDate = MonthCalendar1.SelectionStart
        RiempiAppuntamenti()

        ' A value of 0 in nascondilistamovimenti shows the latest warehouse movements. Any other
        ' value fills the grid with the minimum-stock list instead.
        If Parametri!nascondilistamovimenti.Value = 0 Then Call RiempiGriglia() Else Call RiempiScortaminima()
        If ParametriObj.nascondigraficohome = False Then Call CreaGrafico()

        ' 60000 ms is one minute. Each tick refreshes the clock label and checks the once-a-day
        ' procedures, so the first check comes one minute after loading.
        TimerProcedureGionaliere.Interval = 60000
        TimerProcedureGionaliere.Start()

        ' Con la chat in home la griglia mostra i messaggi, riletti dal chatTimer.
        If ParametriObjB.VisualizzaChatHome Then
            RiempiChatHome()
            chatTimer.Interval = 60000
            chatTimer.Start()
        End If

        ' The listener starts only when this PC has its own parameters, they enable it, and the
        ' JSON server port is numeric. The port is passed to the worker as its argument.
        If ParametriPerPCObj IsNot Nothing AndAlso ParametriPerPCObj.AbilitaTCPListener <> 0 AndAlso IsNumeric(ParametriObj.PortaServerJson) Then
            ' Cancellation support lets the listener be stopped later through CancelAsync.
            BackgroundWorkerTCPListner.WorkerSupportsCancellation = True
            BackgroundWorkerTCPListner.RunWorkerAsync(CInt(ParametriObj.PortaServerJson))
        End If

        ' Gestione Prestashop dinamica: il negozio riceve prezzi e quantità, col campo prezzo del pannello.
        If ParametriObj.gestioneprestashopdinamica <> 0 AndAlso LeggiValoredefault("campoprezzo", 0) <> "" Then
            ' The name of the price column reaches BackgroundWorkerUploadPrestashop_DoWork as
            ' e.Argument. That method reads this column of magazz as the gross price.
            BackgroundWorkerUploadPrestashop.RunWorkerAsync(LeggiValoredefault("campoprezzo", 0))
        End If
    End Sub

    Private Sub frmmenu_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, DayView1.MouseMove
        ' Moving the mouse over the form or the planning counts as activity only when inactivity
        ' control is enabled.
        If ParametriObjB.ControlloInattivita Then InactivityMonitor.ResetInactivityTime()
    End Sub

    ''' <summary>
    ''' Ogni minuto aggiorna data e ora; le procedure giornaliere partono una volta al giorno.
    ''' </summary>
    Private Sub TimerProcedureGionaliere_Tick(sender As Object, e As EventArgs) Handles TimerProcedureGionaliere.Tick
        lbl_dataora.Text = Format(Now, "dd/MM/yyyy HH:mm")
        ' The key pairs the procedure name with today's date. After midnight the stored entry no
        ' longer matches, so ScontrinoVincente runs once per calendar day, on the first tick of
        ' that day. The entry is added before the call, so a failure inside it is not retried on
        ' later ticks of the same day.
        If Not ProcedureATempoGiaAvviate.Contains(("ScontrinoVincente", Today)) Then
            ProcedureATempoGiaAvviate.Add(("ScontrinoVincente", Today))
            Call New ClassiVarie().ScontrinoVincente()
        End If
    End Sub

    ''' <summary>
    ''' Scadenze del partitario clienti fino a sette giorni da oggi con importo ancora da incassare.
    ''' </summary>
    Private Sub RiempiScadenza()
        ' Rows and columns are rebuilt on every call. Removing all columns first lets the refill
        ' after the partitario dialog add them again without duplicates.
        grigliascadenze.Rows.Clear()
        grigliascadenze.ColumnCount = 0
        grigliascadenze.Columns.Add("idnum", "idnum")
        grigliascadenze.Columns.Add("codcliente", "codcliente")
        grigliascadenze.Columns.Add("Scadenza", "Scadenza")
        grigliascadenze.Columns.Add("Cliente", "Cliente")
        grigliascadenze.Columns.Add("Importo", "Importo")
        ' The hidden columns carry keys. CellDoubleClick reads codcliente to open the customer's
        ' partitario.
        grigliascadenze.Columns("idnum").Visible = False
        grigliascadenze.Columns("codcliente").Visible = False
        grigliascadenze.Columns("Importo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Saved widths can only be applied once the columns exist. ScriviLarghezzaColonne stores
        ' them again whenever a width changes.
        Call LeggilarghezzaColonne(grigliascadenze)

        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' residuo is the entry total minus the payments linked by idpartita. ifnull makes an
            ' entry with no payments count its full total. The cut at 0.005 hides entries that are
            ' paid off to within half a cent. For example, a total of 120 with payments of 50
            ' shows 70, while payments of 50 and 70 hide it. The date bound also keeps every
            ' overdue entry.
            Dim sql As String = "select p.idnum, p.codcliente, p.scadenza, c.ragione, p.totale - ifnull((select sum(importo) from partitarioclientipag where idpartita=p.idnum),0) as residuo " &
                "from partitarioclienti p left join clienti c on c.codice=p.codcliente " &
                "where p.scadenza<=@finoa having residuo>0.005 order by p.scadenza"
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@finoa", Today.AddDays(7))
                Using rd = cmd.ExecuteReader()
                    Do While rd.Read()
                        Dim i = grigliascadenze.Rows.Add()
                        grigliascadenze("idnum", i).Value = rd("idnum")
                        grigliascadenze("codcliente", i).Value = rd("codcliente")
                        grigliascadenze("Scadenza", i).Value = Format(rd("scadenza"), "dd/MM/yyyy")
                        grigliascadenze("Cliente", i).Value = rd("ragione").ToString
                        grigliascadenze("Importo", i).Value = Format(rd("residuo"), SFormatoF)
                        ' Only entries already past due turn red. Those due today or within the
                        ' next seven days keep the default colour.
                        If CDate(rd("scadenza")) < Today Then grigliascadenze.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    Loop
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Lista degli ultimi movimenti di magazzino (storico), dal più recente.
    ''' </summary>
    Private Sub RiempiGriglia()
        griglia.Rows.Clear()
        griglia.ColumnCount = 0
        griglia.Columns.Add("idnum", "idnum")
        griglia.Columns.Add("Data", "Data")
        griglia.Columns.Add("Descrizione", "Descrizione")
        griglia.Columns.Add("Quantita", "Quantità")
        griglia.Columns.Add("Prezzo", "Prezzo")
        griglia.Columns("idnum").Visible = False
        griglia.Columns("Quantita").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        griglia.Columns("Prezzo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Call LeggilarghezzaColonne(griglia)

        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' Newest dates come first, and idnum breaks ties within the same day. The limit keeps
            ' the list to 200 rows.
            Using cmd As New MySqlCommand("select idnum, data, descrizione, quantita, prezzou from storico order by data desc, idnum desc limit @righe", cn)
                cmd.Parameters.AddWithValue("@righe", 200)
                Using rd = cmd.ExecuteReader()
                    Do While rd.Read()
                        Dim i = griglia.Rows.Add()
                        griglia("idnum", i).Value = rd("idnum")
                        griglia("Data", i).Value = Format(rd("data"), "dd/MM/yyyy")
                        griglia("Descrizione", i).Value = rd("descrizione").ToString
                        griglia("Quantita", i).Value = Nulloto0(rd("quantita"))
                        griglia("Prezzo", i).Value = Format(Nulloto0(rd("prezzou")), SFormato)
                    Loop
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Appuntamenti (chiamate con data appuntamento) dei giorni mostrati dal calendario.
    ''' </summary>
    Private Sub RiempiAppuntamenti()
        ' The list is emptied so a reload replaces the appointments instead of adding to them.
        ' ResolveAppointments later filters this same list.
        m_Appointments.Clear()
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' The left join keeps calls with no matching customer; their ragione becomes an empty
            ' string. The range is half-open. With StartDate on the 10th and DaysToShow 5, it
            ' covers the 10th up to the end of the 14th.
            Dim sql As String = "select chiamate.id as chiamate_id, dataappuntamento, orainizio, orafine, ragione, motivo " &
                "from chiamate left join clienti on clienti.codice=chiamate.idcliente " &
                "where dataappuntamento>=@dal and dataappuntamento<@al order by dataappuntamento"
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@dal", DayView1.StartDate)
                cmd.Parameters.AddWithValue("@al", DayView1.StartDate.AddDays(DayView1.DaysToShow))
                Using rd = cmd.ExecuteReader()
                    Do While rd.Read()
                        Dim a As New Appointment
                        Dim giorno As Date = CDate(rd("dataappuntamento"))
                        a.StartDate = giorno
                        ' orainizio is text. When it parses as a time, that time of day is added
                        ' to the appointment day, so "09:30" gives 09:30 on that day. Otherwise
                        ' the appointment starts at midnight.
                        If IsDate(rd("orainizio").ToString) Then a.StartDate = giorno.Add(CDate(rd("orainizio").ToString).TimeOfDay)
                        ' The end defaults to 30 minutes after the start, so 09:30 with no orafine
                        ' ends at 10:00. A parsable orafine replaces this default.
                        a.EndDate = a.StartDate.AddMinutes(30)
                        If IsDate(rd("orafine").ToString) Then a.EndDate = giorno.Add(CDate(rd("orafine").ToString).TimeOfDay)
                        a.Title = rd("ragione").ToString & " " & rd("motivo").ToString
                        ' The call id travels with the appointment. SelectionChanged copies it
                        ' into idchiamata, and AppoinmentMove uses it in its update.
                        a.Id = rd("chiamate_id")
                        m_Appointments.Add(a)
                    Loop
                End Using
            End Using
        End Using
        ' Refresh makes the view ask for its appointments again through ResolveAppointments.
        DayView1.Refresh()
    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        DayView1.StartDate = e.Start
        RiempiAppuntamenti()
    End Sub

    Private Sub DayView1_ResolveAppointments(sender As Object, args As ResolveAppointmentsEventArgs) Handles DayView1.ResolveAppointments
        Dim resolved As New List(Of Appointment)
        For Each item As Appointment In m_Appointments
            ' Only the start time is tested, with both bounds included. An appointment that starts
            ' before args.StartDate is not returned, even if it ends inside the range.
            If item.StartDate >= args.StartDate And item.StartDate <= args.EndDate Then
                resolved.Add(item)
            End If
        Next
        args.Appointments = resolved
    End Sub

    Private Sub DayView1_SelectionChanged(sender As Object, e As EventArgs) Handles DayView1.SelectionChanged
        ' Resetting to 0 first means that an empty selection makes the next double click create a
        ' new call.
        idchiamata = 0
        If IsNothing(DayView1.SelectedAppointment) = False Then idchiamata = DayView1.SelectedAppointment.Id
    End Sub

    ''' <summary>
    ''' Doppio clic: apre la chiamata selezionata, oppure una nuova all'ora cliccata.
    ''' </summary>
    Private Sub DayView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DayView1.MouseDoubleClick
        Dim f As New frmchiamate
        ' The clicked position becomes a date and time. It is used only when no appointment is
        ' selected.
        Dim ora As Date = DayView1.GetTimeAt(e.X, e.Y)
        If idchiamata <> 0 Then
            ' For an existing call only the id is filled in; the date and time fields are left to
            ' the dialog.
            f.id.Text = idchiamata
        Else
            f.dataappuntamento.Text = ora.ToShortDateString
            f.orainizio.Text = FormatoOra(ora)
            ' A new call gets a 30-minute slot, matching the default length used by
            ' RiempiAppuntamenti.
            f.orafine.Text = FormatoOra(ora.AddMinutes(30))
        End If
        f.ShowDialog()
        f.Dispose()
        ' Reloading after the dialog closes shows any call that was saved, changed or moved there.
        RiempiAppuntamenti()
    End Sub

    Private Sub DayView1_AppoinmentMove(sender As Object, e As AppointmentEventArgs) Handles DayView1.AppoinmentMove
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' After a drag, the day is taken from the new start. Both times go through FormatoOra,
            ' the same text form that NewAppointment writes.
            Using cmd As New MySqlCommand("update chiamate set orainizio=@inizio, orafine=@fine, dataappuntamento=@data where id=@id", cn)
                cmd.Parameters.AddWithValue("@inizio", FormatoOra(e.Appointment.StartDate))
                cmd.Parameters.AddWithValue("@fine", FormatoOra(e.Appointment.EndDate))
                cmd.Parameters.AddWithValue("@data", e.Appointment.StartDate.Date)
                cmd.Parameters.AddWithValue("@id", e.Appointment.Id)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub grigliascadenze_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliascadenze.CellDoubleClick
        ' Header clicks have RowIndex -1 and open nothing.
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New Frmpartitario
        f.codcli.Text = grigliascadenze("codcliente", e.RowIndex).Value
        f.ShowDialog()
        f.Dispose()
        ' Refilling after the dialog shows payments entered there, since residuo is computed
        ' again.
        RiempiScadenza()
    End Sub

    Private Sub grigliascadenze_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grigliascadenze.ColumnWidthChanged
        ' Widths are saved on every change, so LeggilarghezzaColonne restores the last layout on
        ' the next fill.
        Call ScriviLarghezzaColonne(grigliascadenze)
    End Sub

    Private Sub Chart2_Click(sender As Object, e As EventArgs) Handles Chart2.Click
        Call CreaGrafico()
    End Sub

    Private Sub DayView1_Click(sender As Object, e As EventArgs) Handles DayView1.Click

    End Sub

    Private Sub DayView1_DoubleClick(sender As Object, e As EventArgs) Handles DayView1.DoubleClick

    End Sub

    ''' <summary>
    ''' Un appuntamento scritto nel planning diventa una chiamata con quella data, ora e motivo.
    ''' </summary>
    Private Sub DayView1_NewAppointment(sender As Object, args As NewAppointmentEventArgs) Handles DayView1.NewAppointment
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' A call written in the planning stores its date, start, end and title as motivo.
            ' datachiamata and orachiamata record the moment it was created. No customer is set,
            ' so the planning shows only the motivo.
            Using cmd As New MySqlCommand("insert into chiamate (dataappuntamento, orainizio, orafine, motivo, datachiamata, orachiamata) values (@data, @inizio, @fine, @motivo, @oggi, @ora)", cn)
                cmd.Parameters.AddWithValue("@data", args.StartDate.Date)
                cmd.Parameters.AddWithValue("@inizio", FormatoOra(args.StartDate))
                cmd.Parameters.AddWithValue("@fine", FormatoOra(args.EndDate))
                cmd.Parameters.AddWithValue("@motivo", args.Title)
                cmd.Parameters.AddWithValue("@oggi", Today)
                cmd.Parameters.AddWithValue("@ora", FormatoOra(Now))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Reloading reads the new row back with its database id. Later moves and double clicks
        ' then refer to that call.
        RiempiAppuntamenti()
    End Sub

    Private Sub grigliascadenze_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliascadenze.CellContentClick

    End Sub

    Private Sub griglia_MouseClick(sender As Object, e As MouseEventArgs) Handles griglia.MouseClick

    End Sub

    Private Sub griglia_MouseDown(sender As Object, e As MouseEventArgs) Handles griglia.MouseDown

    End Sub

    Private Sub LabelTitolo_Click(sender As Object, e As EventArgs) Handles LabelTitolo.Click

    End Sub

    Private Sub lbl_dataora_Click(sender As Object, e As EventArgs) Handles lbl_dataora.Click

    End Sub

    Private Sub ProgressBar1_Click(sender As Object, e As EventArgs) Handles ProgressBar1.Click

    End Sub

    Private Sub frmmenu_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

    End Sub

    ' Voci che aprono solo il loro sottomenu.
    Private Sub ServizioToolStrip_Click(sender As Object, e As EventArgs) Handles ServizioToolStrip.Click, ToolStripMenuItem10.Click, ToolStripMenuItem15.Click, ToolStripMenuItem34.Click, ToolStripMenuItem46.Click

    End Sub

End Class
