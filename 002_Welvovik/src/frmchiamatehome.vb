' Runs a calls-and-appointments home screen: a week-wide DayView shows appointments from the
' chiamate table, and a grid lists calls from the DayView start date onward. RiempiDayView
' rebuilds the in-memory m_Appointments list, and the DayView pulls from it through
' ResolveAppointments, so the database, the list and the view are kept in step only when
' RiempiDayView runs. SelectionChanged copies the selected appointment's id into idchiamata, which
' the move, double-click and edit handlers then read. Loading the form or picking a date in
' monthCalendar1 sets DayView1.StartDate first, because both fill routines read it. Other buttons
' open detail forms or FrmElenco lists, modally.
Imports Calendar

Public Class frmchiamatehome

    ''' <summary>
    ''' Holds every appointment the DayView can show; RiempiDayView clears and refills it, so items
    ''' added only here are lost on the next reload.
    ''' </summary>
    Dim m_Appointments As List(Of Appointment) = New List(Of Appointment)
    Dim gg As New Calendar.Appointment

    ''' <summary>
    ''' Shared by button7 and Button3, both of which list the same calls in FrmElenco. The query and
    ''' columns match RiempiChiamate, and Flag tells FrmElenco which kind of list it holds.
    ''' </summary>
    Private Sub button7_Click(sender As Object, e As EventArgs) Handles button7.Click, Button3.Click
        Dim rs As New ADODB.Recordset
        Dim Form1 As New FrmElenco
        Form1.Flag = "FRMCHIAMATE" 'qui in base al pulsante cliccato carichiamo nella griglia chiamate,interventi o fogli viaggio
        With Form1.griglia

            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("Datachiamata", "Data chiamata")
            .Columns.Add("Dataappuntamento", "Data appuntamento")
            .Columns.Add("Orainizio", "Ora inizio")
            .Columns.Add("Orafine", "Ora fine")
            .Columns.Add("Cliente", "cliente")
            .Columns.Add("Motivo", "Motivo")
            .Columns("id").Visible = False
            Dim strSQL As String = ""
            strSQL = "select *,chiamate.id as chiamate_id "
            strSQL += " from chiamate left join clienti on clienti.codice=chiamate.idcliente "
            strSQL += "where dataappuntamento is not null"
            strSQL += " and (datachiamata>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " or dataappuntamento>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " )"
            strSQL += " order by datachiamata"

            rs.Open(strSQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' i follows Rows.Add, starting at -1 so the first added row is index 0; this holds
            ' because ColumnCount = 0 left the grid with no rows.
            Dim i As Integer = -1
            While rs.EOF = False
                .Rows.Add()
                i = i + 1
                .Item("id", i).Value = rs.Fields("chiamate_id").Value
                .Item("Datachiamata", i).Value = mylibreria.FormatoData(rs.Fields("datachiamata").Value)
                .Item("Dataappuntamento", i).Value = mylibreria.FormatoData(rs.Fields("dataappuntamento").Value)
                .Item("Orainizio", i).Value = rs.Fields("orainizio").Value
                .Item("Orafine", i).Value = rs.Fields("orafine").Value
                .Item("Cliente", i).Value = rs.Fields("ragione").Value.ToString
                .Item("Motivo", i).Value = rs.Fields("motivo").Value.ToString
                rs.MoveNext()
            End While
            rs.Close()
            ' The recordset is closed before the modal list opens, and the list form is disposed
            ' once it closes.
            Form1.ShowDialog()
            Form1.Dispose()
        End With
    End Sub



    ''' <summary>
    ''' Changes only the in-memory colour of the selected appointment; nothing is written to the
    ''' database, so RiempiDayView resets it.
    ''' </summary>
    Private Sub button1_Click(sender As Object, e As EventArgs) Handles button1.Click
        If IsNothing(DayView1.SelectedAppointment) = False Then
            Me.ColorDialog1.Color = DayView1.SelectedAppointment.Color
            If Me.ColorDialog1.ShowDialog() = vbOK Then
                DayView1.SelectedAppointment.Color = Me.ColorDialog1.Color
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds an unsaved appointment covering the current DayView selection, with a red border;
    ''' Invalidate forces a repaint so it shows up.
    ''' </summary>
    Private Sub button2_Click(sender As Object, e As EventArgs) Handles button2.Click

        Dim app As New Appointment
        app.StartDate = DayView1.SelectionStart
        app.EndDate = DayView1.SelectionEnd
        app.BorderColor = Color.Red

        m_Appointments.Add(app)
        DayView1.Invalidate()

    End Sub

    ''' <summary>
    ''' StartDate is set before both fills, since their queries filter on it.
    ''' </summary>
    Private Sub monthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles monthCalendar1.DateChanged
        DayView1.StartDate = monthCalendar1.SelectionStart
        RiempiDayView()
        RiempiChiamate()
    End Sub

    ''' <summary>
    ''' Rebuilds the calls grid from scratch: calls that have an appointment date, where the call
    ''' date or the appointment date falls on or after the DayView start date, with no upper bound,
    ''' oldest call first.
    ''' </summary>
    Private Sub RiempiChiamate()
        Dim rs As New ADODB.Recordset
        With griglia

            ' The current cell is cleared before the columns are removed, so no selected cell
            ' refers to a column that is about to go.
            .CurrentCell = Nothing
            .ColumnCount = 0
            .Rows.Clear()
            .Columns.Add("id", "id")
            .Columns.Add("Datachiamata", "Data chiamata")
            .Columns.Add("Dataappuntamento", "Data appuntamento")
            .Columns.Add("Orainizio", "Ora inizio")
            .Columns.Add("Orafine", "Ora fine")
            .Columns.Add("Cliente", "cliente")
            .Columns.Add("Motivo", "Motivo")
            ' id is added first and hidden; griglia_CellContentClick reads it as Cells(0).
            .Columns("id").Visible = False
            Dim strSQL As String = ""
            strSQL = "select *,chiamate.id as chiamate_id "
            strSQL += " from chiamate left join clienti on clienti.codice=chiamate.idcliente "
            strSQL += "where dataappuntamento is not null"
            ' The date is joined into the SQL as text and parsed with '%d/%m/%Y', so the current
            ' culture's date string must be in day/month/year order.
            strSQL += " and (datachiamata>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " or dataappuntamento>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " )"
            strSQL += " order by datachiamata"

            rs.Open(strSQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim i As Integer = -1
            While rs.EOF = False
                .Rows.Add()
                i = i + 1
                .Item("id", i).Value = rs.Fields("chiamate_id").Value
                .Item("Datachiamata", i).Value = mylibreria.FormatoData(rs.Fields("datachiamata").Value)
                .Item("Dataappuntamento", i).Value = mylibreria.FormatoData(rs.Fields("dataappuntamento").Value)
                .Item("Orainizio", i).Value = rs.Fields("orainizio").Value
                .Item("Orafine", i).Value = rs.Fields("orafine").Value
                .Item("Cliente", i).Value = rs.Fields("ragione").Value.ToString
                .Item("Motivo", i).Value = rs.Fields("motivo").Value.ToString
                rs.MoveNext()
            End While
            rs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Opens the call form already filled for the clicked slot: its date, its time as start, and 30
    ''' minutes later as end, so a click at 14:00 gives 14:00 to 14:30. The id of the selected
    ''' appointment, if any, is passed too, and after the form closes only the day view is reloaded.
    ''' </summary>
    Private Sub DayView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DayView1.MouseDoubleClick
        Dim f As New frmchiamate
        f.dataappuntamento.Text = CDate(DayView1.GetTimeAt(e.X, e.Y).ToString).ToShortDateString
        f.orainizio.Text = CDate(DayView1.GetTimeAt(e.X, e.Y).ToString).ToShortTimeString
        f.orafine.Text = DateAdd(DateInterval.Minute, 30, DayView1.GetTimeAt(e.X, e.Y)).ToShortTimeString
        f.id.Text = Me.idchiamata.Text
        f.ShowDialog()
        f.Dispose()
        RiempiDayView()

    End Sub
    Private Sub DayView1_MouseMove(sender As Object, e As MouseEventArgs) Handles DayView1.MouseMove
        label2.Text = DayView1.GetTimeAt(e.X, e.Y).ToString()
    End Sub

    ''' <summary>
    ''' Keeps an appointment that was typed directly into the DayView in the in-memory list only; it
    ''' is not written to the chiamate table.
    ''' </summary>
    Private Sub DayView1_NewAppointment(sender As Object, args As NewAppointmentEventArgs) Handles DayView1.NewAppointment

        Dim a As New Appointment

        a.StartDate = args.StartDate
        a.EndDate = args.EndDate
        a.Title = args.Title

        m_Appointments.Add(a)

    End Sub

    ''' <summary>
    ''' Writes the new times and date of a dragged appointment to the chiamate row whose id is in
    ''' idchiamata, so it relies on the moved appointment being the selected one.
    ''' </summary>
    Private Sub DayView1_AppoinmentMove(sender As Object, e As AppointmentEventArgs) Handles DayView1.AppoinmentMove
        Dim rs As New ADODB.Recordset
        ' FormatoOra gives hours and minutes as HH:MM, so a start of 9:05 is stored as "09:05".
        Conn.Execute("update chiamate set orainizio='" & FormatoOra(e.Appointment.StartDate) & "' where id=" & mylibreria.CdblX(idchiamata.Text))
        Conn.Execute("update chiamate set orafine='" & FormatoOra(e.Appointment.EndDate) & "' where id=" & mylibreria.CdblX(idchiamata.Text))

        ' The date comes from StartDate only, so an appointment dragged across midnight keeps the
        ' date on which it starts.
        Conn.Execute("update chiamate set dataappuntamento=str_to_date('" & e.Appointment.StartDate.ToShortDateString & "','%d/%m/%Y') " & " where id=" & mylibreria.CdblX(idchiamata.Text))
    End Sub

    ''' <summary>
    ''' Answers the DayView's request for the appointments in its visible range. Only StartDate is
    ''' checked, inclusively at both ends, so an appointment that starts before args.StartDate is
    ''' not returned even if it ends inside the range.
    ''' </summary>
    Private Sub DayView1_ResolveAppointments(sender As Object, args As ResolveAppointmentsEventArgs) Handles DayView1.ResolveAppointments

        Dim resolved As New List(Of Appointment)

        For Each item As Appointment In m_Appointments
            If item.StartDate >= args.StartDate And item.StartDate <= args.EndDate Then
                resolved.Add(item)
            End If
        Next
        args.Appointments = resolved

    End Sub

    ''' <summary>
    ''' idchiamata is emptied first so that clicking empty space leaves no stale id for the move and
    ''' edit handlers.
    ''' </summary>
    Private Sub DayView1_SelectionChanged(sender As Object, e As EventArgs) Handles DayView1.SelectionChanged
        idchiamata.Text = ""
        If IsNothing(DayView1.SelectedAppointment) = False Then
            ' Id was set from chiamate_id in RiempiDayView, so this is the primary key of the
            ' call.
            idchiamata.Text = DayView1.SelectedAppointment.Id
        End If


    End Sub

    Private Sub frmchiamatehome_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DayView1.StartDate = Me.monthCalendar1.SelectionStart

        RiempiDayView()
        RiempiChiamate()
    End Sub

    ''' <summary>
    ''' Reloads m_Appointments from calls whose appointment date lies from DayView1.StartDate to
    ''' seven days later, both inclusive; for a start of 3/5 the range is 3/5 to 10/5, eight
    ''' calendar days.
    ''' </summary>
    Private Sub RiempiDayView()
        Dim rs As New ADODB.Recordset
        m_Appointments.Clear()

        Dim strSQL As String = ""
        strSQL = "select *,chiamate.id as chiamate_id  "
        strSQL += "from chiamate left join clienti on clienti.codice=chiamate.idcliente "
        strSQL += "where dataappuntamento is not null"
        strSQL += " and dataappuntamento>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
        strSQL += " and dataappuntamento<=str_to_date('" & DateAdd(DateInterval.Day, 7, DayView1.StartDate) & "','%d/%m/%Y')"

        strSQL += " order by dataappuntamento"

        rs.Open(strSQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rs.EOF = False
            Dim a As New Appointment
            ' Start and end are built by joining the appointment date and the time text with a
            ' space and letting the string convert to Date, so both times share the appointment's
            ' day.
            a.StartDate = rs.Fields("dataappuntamento").Value & " " & rs.Fields("orainizio").Value
            a.EndDate = rs.Fields("dataappuntamento").Value & " " & rs.Fields("orafine").Value
            a.Title = rs.Fields("ragione").Value.ToString & " " & rs.Fields("MOTIVO").Value
            a.Id = rs.Fields("chiamate_id").Value
            m_Appointments.Add(a)

            rs.MoveNext()
        End While
        rs.Close()
        ' Refresh repaints the view so it asks for appointments again from the rebuilt list.
        DayView1.Refresh()
    End Sub
    ''' <summary>
    ''' Turns a Date into an HH:MM string, each part padded to two characters with "0" by
    ''' mylibreria.giust, for the orainizio and orafine columns.
    ''' </summary>
    Private Function FormatoOra(ByVal data As Date) As String

        Dim res As String
        If IsDate(data) Then
            res = mylibreria.giust(data.Hour, "0", 2) & ":" & mylibreria.giust(data.Minute, "0", 2)
        End If
        Return res


    End Function


    ''' <summary>
    ''' Opens an empty call form; the day view and grid are not reloaded afterwards.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim f As frmchiamate
        f = New frmchiamate
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim f As frmchiamateapparecchi
        f = New frmchiamateapparecchi
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim f As frmchiamatetecnici
        f = New frmchiamatetecnici
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim f As frmchiamatetipointervento
        f = New frmchiamatetipointervento
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim f As frmchiamateintervento
        f = New frmchiamateintervento
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the call form for the clicked row, using the hidden id in column 0, and skips rows
    ''' whose id converts to 0.
    ''' </summary>
    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick
        If Not IsNothing(griglia.CurrentRow) Then
            If mylibreria.CdblX(griglia.CurrentRow.Cells(0).Value) <> 0 Then
                Dim f As frmchiamate
                f = New frmchiamate
                f.id.Text = mylibreria.CdblX(griglia.CurrentRow.Cells(0).Value)
                f.ShowDialog()
                f.Dispose()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Lists interventions in FrmElenco from DayView1.StartDate onward, joining clients for the
    ''' name and tipointerventi for the type description.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim rs As New ADODB.Recordset
        Dim Form1 As New FrmElenco
        Form1.Flag = "FRMCHIAMATEINTERVENTI" 'qui in base al pulsante cliccato carichiamo nella griglia chiamate,interventi o fogli viaggio
        With Form1.griglia

            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("Data", "Data")
            .Columns.Add("Cliente", "cliente")
            .Columns.Add("tipoIntervento", "Tipo intervento")
            .Columns.Add("NoteIntervento", "Note intervento")
            .Columns("id").Visible = False
            Dim strSQL As String = ""
            strSQL = "select *,chiamateinterventi.id as chiamateinterventi_id "
            strSQL += " from (chiamateinterventi "
            strSQL += " left join clienti on clienti.codice=chiamateinterventi.idcliente) "
            strSQL += " left join tipointerventi on tipointerventi.id=chiamateinterventi.idtipointervento"
            ' "where true" lets every condition that follows start with " and".
            strSQL += " where true"
            strSQL += " and (data>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " or data>=str_to_date('" & DayView1.StartDate & "','%d/%m/%Y')"
            strSQL += " )"
            strSQL += " order by data"

            rs.Open(strSQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim i As Integer = -1
            While rs.EOF = False
                .Rows.Add()
                i = i + 1
                .Item("id", i).Value = rs.Fields("chiamateinterventi_id").Value
                .Item("Data", i).Value = mylibreria.FormatoData(rs.Fields("data").Value)
                .Item("Cliente", i).Value = rs.Fields("ragione").Value.ToString
                .Item("tipoIntervento", i).Value = rs.Fields("descrizione").Value.ToString
                .Item("NoteIntervento", i).Value = rs.Fields("NoteIntervento").Value.ToString
                rs.MoveNext()
            End While
            rs.Close()
            Form1.ShowDialog()
            Form1.Dispose()
        End With
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim f As frmchiamatefoglioviaggio
        f = New frmchiamatefoglioviaggio
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Lists every travel sheet in FrmElenco by date, with no date filter, joining clients for the
    ''' name.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Dim rs As New ADODB.Recordset
        Dim Form1 As New FrmElenco
        Form1.Flag = "FRMFOGLIVIAGGIO" 'qui in base al pulsante cliccato carichiamo nella griglia chiamate,interventi o fogli viaggio
        With Form1.griglia

            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("Data", "Data")
            .Columns.Add("Numero", "Numero")
            .Columns.Add("Cliente", "cliente")
            .Columns("id").Visible = False
            Dim strSQL As String = ""
            strSQL = "select *,fogliviaggio.id as fogliviaggio_id "
            strSQL += " from fogliviaggio "
            strSQL += " left join clienti on clienti.codice=fogliviaggio.idcliente "
            strSQL += " order by data"

            rs.Open(strSQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim i As Integer = -1
            While rs.EOF = False
                .Rows.Add()
                i = i + 1
                .Item("id", i).Value = rs.Fields("fogliviaggio_id").Value
                .Item("Data", i).Value = mylibreria.FormatoData(rs.Fields("data").Value)
                .Item("Numero", i).Value = rs.Fields("Numero").Value
                .Item("Cliente", i).Value = rs.Fields("ragione").Value.ToString
                rs.MoveNext()
            End While
            rs.Close()
            Form1.ShowDialog()
            Form1.Dispose()
        End With
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim f As frmchiamateautomezzi
        f = New frmchiamateautomezzi
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub DayView1_Click(sender As Object, e As EventArgs) Handles DayView1.Click

    End Sub

    ''' <summary>
    ''' Opens a new call form prefilled from the DayView selection: its start date, start time and
    ''' end time. The day view is then reloaded so a saved call shows up.
    ''' </summary>
    Private Sub NuovoAppuntamentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoAppuntamentoToolStripMenuItem.Click
        Dim f As New frmchiamate
        f.dataappuntamento.Text = DayView1.SelectionStart.ToShortDateString
        f.orainizio.Text = DayView1.SelectionStart.ToShortTimeString
        f.orafine.Text = DayView1.SelectionEnd.ToShortTimeString
        f.ShowDialog()
        f.Dispose()
        RiempiDayView()
    End Sub

    Private Sub ModificaAppuntamentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaAppuntamentoToolStripMenuItem.Click
        ' Does nothing when no appointment is selected, because SelectionChanged then leaves
        ' idchiamata empty.
        If mylibreria.CdblX(idchiamata.Text) = 0 Then Exit Sub
        Dim f As New frmchiamate
        f.id.Text = idchiamata.Text
        f.ShowDialog()
        f.Dispose()
        RiempiDayView()
    End Sub
End Class
