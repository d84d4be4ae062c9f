''' <summary>
''' Comandi di frmmenu che mostrano un elenco in FrmElenco: Anagrafica > Listino clienti,
''' Magazzino > Stampa planning, Utility > Calcola miglior prezzo di acquisto.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>
    ''' Listino del cliente scelto (F2 sulle anagrafiche): ogni articolo al prezzo del suo listino,
    ''' come "al prezzo previsto per il cliente" della vendita (listino 0 = 1; -1 = costo ivato
    ''' meno gli sconti del cliente).
    ''' </summary>
    Private Sub ListinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListinoToolStripMenuItem.Click
        Dim codice As New TextBox
        TabellaAnagrafica(codice, "C")
        If CdblX(codice.Text) = 0 Then Exit Sub
        Dim rs1 As New ADODB.Recordset
        rs1.Open("Select * from clienti where codice=" & CdblX(codice.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs1.BOF Then Exit Sub
        Dim idlis As Integer = Nulloto0(rs1.Fields("listino").Value)
        If idlis = 0 Then idlis = 1
        Dim ff As New FrmElenco
        ff.Text = "Listino " & rs1.Fields("ragione").Value & IIf(idlis > 0, " (Listino: " & idlis & ")", "")
        ff.Flag = "anagraficaarticolo"
        ff.griglia.Columns.Add("id", "Id")
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ff.griglia.Columns.Add("prezzo", "Prezzo")
        ff.griglia.Columns("id").Visible = False
        ff.griglia.Columns("prezzo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim rs As New ADODB.Recordset
        rs.Open("select magazz.*,aliquota from magazz left join tab_iva on tab_iva.codice=magazz.codiceiva where not nonvisibile order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim pr As Decimal
            If idlis > 0 Then
                pr = Nulloto0(rs.Fields("prezzo" & idlis).Value)
            Else
                pr = Nulloto0(rs.Fields("costo").Value) * (1 + Nulloto0(rs.Fields("aliquota").Value) / 100)
                pr = pr * (1 - Nulloto0(rs1.Fields("sconto1").Value) / 100)
                pr = pr * (1 - Nulloto0(rs1.Fields("sconto2").Value) / 100)
                pr = pr * (1 - Nulloto0(rs1.Fields("sconto3").Value) / 100)
                pr = pr * (1 - Nulloto0(rs1.Fields("sconto4").Value) / 100)
            End If
            ff.griglia.Rows.Add(rs.Fields("id").Value, rs.Fields("codice").Value, rs.Fields("descrizione").Value, Format(pr, SFormato))
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>
    ''' Piano di lavoro: le chiamate con appuntamento nei giorni dal al, del tecnico dato (0 = tutti),
    ''' per ora; il doppio clic apre la chiamata.
    ''' </summary>
    Private Sub PianoDiLavoro(dal As Date, al As Date, idtecnico As Long)
        Dim ff As New FrmElenco
        ff.Text = "Piano di lavoro dal " & dal.ToShortDateString & " al " & al.ToShortDateString
        ff.Flag = "FRMCHIAMATE"
        For Each c In {"id", "Data", "Dalle", "Alle", "Cliente", "Motivo", "Tecnico"}
            ff.griglia.Columns.Add(c, c)
        Next
        ff.griglia.Columns("id").Visible = False
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            Dim sql As String = "select chiamate.id, dataappuntamento, orainizio, orafine, ragione, motivo, tecnici.nominativo " &
                "from chiamate left join clienti on clienti.codice=chiamate.idcliente left join tecnici on tecnici.id=chiamate.idtecnico " &
                "where dataappuntamento>=@dal and dataappuntamento<@al and (@tecnico=0 or idtecnico=@tecnico) order by dataappuntamento, orainizio"
            Using cmd As New MySqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@dal", dal.Date)
                cmd.Parameters.AddWithValue("@al", al.Date.AddDays(1))
                cmd.Parameters.AddWithValue("@tecnico", idtecnico)
                Using rd = cmd.ExecuteReader()
                    Do While rd.Read()
                        ff.griglia.Rows.Add(rd("id"), Format(rd("dataappuntamento"), "dd/MM/yyyy"), rd("orainizio").ToString, rd("orafine").ToString,
                                            rd("ragione").ToString, rd("motivo").ToString, rd("nominativo").ToString)
                    Loop
                End Using
            End Using
        End Using
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>Il giorno scelto nel calendario della schermata iniziale.</summary>
    Private Sub PianoDiLavoroGiornalieroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PianoDiLavoroGiornalieroToolStripMenuItem.Click
        PianoDiLavoro(MonthCalendar1.SelectionStart, MonthCalendar1.SelectionStart, 0)
    End Sub

    ''' <summary>
    ''' I giorni scelti nel calendario, per il tecnico scelto con l'elenco dei tecnici (come F2 nella
    ''' chiamata); chiuso l'elenco senza scelta, tutti i tecnici.
    ''' </summary>
    Private Sub PianoDiLavoroConFiltroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PianoDiLavoroConFiltroToolStripMenuItem.Click
        Dim tecnico As New TextBox
        Dim f As New FrmListaGen
        ActControl = tecnico
        f.Text = "Elenco voci"
        f.Lista.ColumnCount = 2
        f.Lista.Columns(0).HeaderText = "Codice"
        f.Lista.Columns(1).HeaderText = "Nominativo"
        Dim rs As New ADODB.Recordset
        rs.Open("select * from tecnici order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            f.Lista.Rows.Add(rs.Fields("id").Value, rs.Fields("nominativo").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        f.ShowDialog()
        f.Dispose()
        PianoDiLavoro(MonthCalendar1.SelectionStart, MonthCalendar1.SelectionEnd, CdblX(tecnico.Text))
    End Sub

    ''' <summary>Ingrandisce o riduce le mezz'ore del planning della schermata iniziale.</summary>
    Private Sub PlanningZoomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlanningZoomToolStripMenuItem.Click
        DayView1.HalfHourHeight = IIf(DayView1.HalfHourHeight > 18, 18, 36)
        DayView1.Refresh()
    End Sub

    ''' <summary>
    ''' Per ogni articolo acquistato (storico, tipomov 2) il costo unitario più basso, con fornitore e
    ''' data, accanto al costo in anagrafica; il doppio clic apre la scheda.
    ''' </summary>
    Private Sub ToolStripMenuItem63_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem63.Click
        Dim ff As New FrmElenco
        ff.Text = "Miglior prezzo di acquisto"
        ff.Flag = "anagraficaarticolo"
        For Each c In {"id", "Codice", "Descrizione", "Costo", "Miglior costo", "Fornitore", "Data"}
            ff.griglia.Columns.Add(c, c)
        Next
        ff.griglia.Columns("id").Visible = False
        Dim rs As New ADODB.Recordset
        rs.Open("select magazz.id,magazz.codice,magazz.descrizione,magazz.costo,s.costou,s.data,clienti.ragione from magazz " &
                "inner join storico s on s.idarticolo=magazz.id and s.tipomov=2 and s.costou>0 " &
                "left join clienti on clienti.codice=s.codclifor " &
                "where not exists (select 1 from storico s2 where s2.idarticolo=s.idarticolo and s2.tipomov=2 and s2.costou>0 and (s2.costou<s.costou or (s2.costou=s.costou and s2.idnum>s.idnum))) " &
                "order by magazz.descrizione", Conn, 3, 3)
        Do Until rs.EOF
            ff.griglia.Rows.Add(rs.Fields("id").Value, rs.Fields("codice").Value, rs.Fields("descrizione").Value, Format(Nulloto0(rs.Fields("costo").Value), SFormato),
                                Format(Nulloto0(rs.Fields("costou").Value), SFormato), NullotoVuoto(rs.Fields("ragione").Value), Format(rs.Fields("data").Value, "dd/MM/yyyy"))
            rs.MoveNext()
        Loop
        rs.Close()
        ff.ShowDialog()
        ff.Dispose()
    End Sub
End Class
