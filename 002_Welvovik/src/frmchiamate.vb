' Edits one service-call row of the chiamate table, binding database columns to form controls
' whose names match the column names. The constructor fills the status list, and the
' intervention-type list with its parallel id list. A change to id.Text loads the row with that
' key; because that fills idcliente, the customer handler rebuilds the device checklist before the
' saved device links are ticked. Saving writes the controls back through the same name matching,
' stores status and type as index and id, then replaces the call's rows in chiamateapparecchi with
' the ticked devices.
Imports Microsoft.VisualBasic.FileIO
Public Class frmchiamate

    ''' <summary>
    ''' Table name shared by the save, load and delete handlers and by the F2 lookups that call
    ''' TabellaDistinct.
    ''' </summary>
    Dim mytabella As String = "chiamate"

    ''' <summary>
    ''' F2 passes the customer field to TabellaAnagrafica; other keys are ignored.
    ''' </summary>
    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaAnagrafica(sender, "")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every edit of the customer code, including when the load handler fills it, and
    ''' rebuilds the device checklist for that customer; all ticks are lost, which is why the load
    ''' handler re-ticks only after this has run.
    ''' </summary>
    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        ' Codes whose Val is above 50000 return at once, leaving the device list as it was.
        If Val(sender.Text) > 50000 Then Exit Sub

        Dim inse, rs As ADODB.Recordset
        rs = New ADODB.Recordset
        inse = New ADODB.Recordset

        Call IdClienteModifica(sender, cliente_d)

        ' The checklist and apparecchi_ids are cleared together and filled in the same loop, so
        ' item i and apparecchi_ids(i) refer to the same device row; both the save and the load
        ' code depend on that pairing.
        apparecchi.Items.Clear()
        apparecchi_ids.Clear()

        ''APPARECCHI
        inse.Open("select * from apparecchi where idcliente=" & CdblX(idcliente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not inse.EOF
            ' Each entry shows type, brand and model separated by spaces, while the row key goes
            ' into the parallel list.
            apparecchi.Items.Add(inse.Fields("tipoapparecchio").Value & " " & inse.Fields("Marca").Value & " " & inse.Fields("modello").Value)
            apparecchi_ids.Add(inse.Fields("id").Value)
            inse.MoveNext()
        Loop
        inse.Close()

    End Sub

    ''' <summary>
    ''' Opens the customer form modally with its codice set to the current customer code, then
    ''' disposes it once it is closed.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim newformanagrafica As New FrmAnagrafica
        newformanagrafica.codice.Text = idcliente.Text
        newformanagrafica.ShowDialog()
        newformanagrafica.Dispose()
    End Sub

    ''' <summary>
    ''' Handles the technician field: F2 lists every row of tecnici, ordered by id, in a two-column
    ''' FrmListaGen grid.
    ''' </summary>
    Private Sub idfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles idtecnico.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim listaartform As New FrmListaGen
            ' ActControl is set to the technician field before the list opens.
            ActControl = sender
            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset
            Dim cont As String = "id"
            Dim tabella As String = "tecnici"

            rs.Open("select * from " & tabella & " order by " & cont, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            listaartform.Text = "Elenco voci"

            listaartform.Lista.ColumnCount = 2
            listaartform.Lista.RowCount = 0
            listaartform.Lista.Columns(0).HeaderText = "Codice"
            listaartform.Lista.Columns(1).HeaderText = "Nominativo"
            listaartform.Lista.Columns(0).Width = 100
            ' The name column is given the whole grid width, so it fills the rest of the row after
            ' the code column.
            listaartform.Lista.Columns(1).Width = listaartform.Lista.Width
            listaartform.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            listaartform.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' recordcount starts at -1 and holds the zero-based index of the row just added; with
            ' three technicians it ends at 2 and RowCount becomes 3.
            Dim recordcount As Short = -1
            Do While Not rs.EOF
                recordcount = recordcount + 1
                listaartform.Lista.Rows.Add()
                listaartform.Lista.Item(0, recordcount).Value = rs.Fields("id").Value
                listaartform.Lista.Item(1, recordcount).Value = rs.Fields("Nominativo").Value

                rs.MoveNext()
            Loop
            rs.Close()
            ' The list is shown only when at least one technician was read; with an empty table
            ' the form is disposed unseen.
            If recordcount > -1 Then
                listaartform.Lista.RowCount = recordcount + 1
                listaartform.ShowDialog()
            End If
            listaartform.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the technician name in step with the code: the name is cleared first, so an unknown
    ''' code leaves it blank instead of showing the previous technician.
    ''' </summary>
    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles idtecnico.TextChanged
        Dim inse As New ADODB.Recordset
        tecnico_d.Text = ""
        inse.Open("select * from tecnici where id=" & CdblX(idtecnico.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not inse.BOF Then
            tecnico_d.Text = inse.Fields("nominativo").Value
        End If
        inse.Close()
    End Sub


    Private Sub TestoG2_TextChanged(sender As Object, e As EventArgs) Handles tecnico_d.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the row selected by id.Text, or adds one when none exists, copies each column from the
    ''' control of the same name, then writes status, intervention type and device links and closes
    ''' the form.
    ''' </summary>
    Private Sub Salvabutt_Click(sender As Object, e As EventArgs) Handles Salvabutt.Click
        ' A call must have a customer; when CdblX of the customer field gives 0 the user is
        ' warned, focus returns to that field and nothing is written.
        If CdblX(idcliente.Text) = 0 Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            idcliente.Focus()
            Exit Sub
        End If

        Dim sql As String = ""
        Dim inse As ADODB.Recordset
        inse = New ADODB.Recordset
        Dim msg As Boolean = False

        sql = "select * from " & mytabella & " where id=" & CdblX(id.Text)
        inse.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on the freshly opened recordset means no row has that key; msg then marks the row as
        ' new for the ID check below.
        If inse.BOF Then
            msg = True
            inse.AddNew()
        End If
        For Each cl As ADODB.Field In inse.Fields
            Dim nomecampo As String = UCase(cl.Name)

            ' Columns whose Attributes value is 90 are never written from the form.
            If cl.Attributes = 90 Then
                'nessuna azione
            Else
                ' On an existing row the ID column is left alone so the key does not change; on a
                ' new row it is handled like any other column.
                If nomecampo = "ID" And Not msg Then
                Else
                    ' Controls are matched to columns by upper-cased name across the form, its
                    ' containers and their containers, three levels deep. A match inside a
                    ' container ends only the loop of that level; the outer loops keep scanning.
                    For Each ctrl As Control In Me.Controls
                        Dim nomeobj As String = UCase(ctrl.Name)
                        If nomecampo = nomeobj Then
                            ' Dates and timestamps take the text only when IsDate accepts it,
                            ' otherwise NULL; numeric types take CdblX of the text; booleans take
                            ' Checked from a RadioButton, or from the control cast to CheckBox;
                            ' every other type takes the text unchanged.
                            If cl.Type = ADODB.DataTypeEnum.adDate Or cl.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
                                If IsDate(ctrl.Text) Then
                                    cl.Value = ctrl.Text
                                Else
                                    cl.Value = DBNull.Value
                                End If
                            ElseIf cl.Type = ADODB.DataTypeEnum.adCurrency Or cl.Type = ADODB.DataTypeEnum.adDouble Or cl.Type = ADODB.DataTypeEnum.adSingle Or cl.Type = ADODB.DataTypeEnum.adInteger Then
                                cl.Value = CdblX(ctrl.Text)
                            ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                                If TypeOf ctrl Is RadioButton Then
                                    Dim Ctrlradio As RadioButton = CType(ctrl, RadioButton)
                                    cl.Value = Ctrlradio.Checked
                                Else
                                    Dim Ctrlcheck As CheckBox = CType(ctrl, CheckBox)
                                    cl.Value = Ctrlcheck.Checked
                                End If
                            Else
                                cl.Value = ctrl.Text
                            End If
                            Exit For
                        Else
                            If ctrl.HasChildren Then
                                For Each subctrl As Control In ctrl.Controls
                                    Dim nomeobj1 As String = UCase(subctrl.Name)
                                    If nomecampo = nomeobj1 Then
                                        If cl.Type = ADODB.DataTypeEnum.adDate Or cl.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
                                            If IsDate(subctrl.Text) Then
                                                cl.Value = subctrl.Text
                                            Else
                                                cl.Value = DBNull.Value
                                            End If
                                        ElseIf cl.Type = ADODB.DataTypeEnum.adCurrency Or cl.Type = ADODB.DataTypeEnum.adDouble Or cl.Type = ADODB.DataTypeEnum.adSingle Or cl.Type = ADODB.DataTypeEnum.adInteger Then
                                            cl.Value = CdblX(subctrl.Text)
                                        ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                                            If TypeOf subctrl Is RadioButton Then
                                                Dim Ctrlradio As RadioButton = CType(subctrl, RadioButton)
                                                cl.Value = Ctrlradio.Checked
                                            Else
                                                Dim Ctrlcheck As CheckBox = CType(subctrl, CheckBox)
                                                cl.Value = Ctrlcheck.Checked
                                            End If
                                        Else
                                            cl.Value = subctrl.Text
                                        End If

                                        Exit For
                                    Else
                                        If subctrl.HasChildren Then
                                            For Each subsubctrl As Object In subctrl.Controls

                                                Dim nomeobj2 As String = UCase(subsubctrl.Name)
                                                If nomecampo = nomeobj2 Then
                                                    If cl.Type = ADODB.DataTypeEnum.adDate Or cl.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
                                                        If IsDate(subsubctrl.text) Then
                                                            cl.Value = subsubctrl.Text
                                                        Else
                                                            cl.Value = DBNull.Value
                                                        End If
                                                    ElseIf cl.Type = ADODB.DataTypeEnum.adCurrency Or cl.Type = ADODB.DataTypeEnum.adDouble Or cl.Type = ADODB.DataTypeEnum.adSingle Or cl.Type = ADODB.DataTypeEnum.adInteger Or cl.Type = ADODB.DataTypeEnum.adSmallInt Then
                                                        cl.Value = CdblX(subsubctrl.Text)
                                                    ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                                                        If TypeOf subsubctrl Is RadioButton Then
                                                            Dim Ctrlradio As RadioButton = CType(subsubctrl, RadioButton)
                                                            cl.Value = Ctrlradio.Checked
                                                        Else
                                                            Dim Ctrlcheck As CheckBox = CType(subsubctrl, CheckBox)
                                                            cl.Value = Ctrlcheck.Checked
                                                        End If
                                                    Else
                                                        cl.Value = subsubctrl.Text
                                                    End If

                                                    Exit For
                                                End If

                                            Next
                                        End If

                                    End If

                                Next
                            End If
                        End If
                    Next
                End If

            End If

        Next cl
        ' Status and type are written after the loop, overriding whatever the name matching put
        ' there, because they are stored as the status list index and the tipointerventi id rather
        ' than as control text.
        inse.Fields("statochiamata").Value = statochiamata.SelectedIndex
        ' With no type selected the column gets 0; otherwise it gets the id at the same position,
        ' e.g. the third entry of the list stores idtipointerventoitem(2).
        inse.Fields("idtipointervento").Value = 0
        If idtipointervento.SelectedIndex > -1 Then
            inse.Fields("idtipointervento").Value = idtipointerventoitem(idtipointervento.SelectedIndex)
        End If

        inse.Update()

        Dim IdChiamata As Integer
        ' The key is read after Update so that a newly added row also supplies its id for the link
        ' rows below.
        IdChiamata = inse.Fields("id").Value
        inse.Close()

        'salvo apparecchi
        Conn.Execute("delete from chiamateapparecchi where idchiamata=" & IdChiamata)
        For i = 0 To apparecchi.CheckedItems.Count - 1
            Conn.Execute("insert into chiamateapparecchi (idchiamata,idapparecchio,attivo) values (" & IdChiamata & "," & apparecchi_ids(apparecchi.CheckedIndices(i)) & ",true)")
        Next
        inse = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' F2 hands the control to TabellaDistinct together with the calls table name.
    ''' </summary>
    Private Sub marca_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub marca_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub modello_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub modello_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub tipoapparecchio_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If

    End Sub

    Private Sub tipoapparecchio_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Deletes the row selected by id.Text after a Yes/No question whose default button is No; the
    ''' form closes whatever the answer.
    ''' </summary>
    Private Sub btnEliminaCliente_Click(sender As Object, e As EventArgs) Handles btnEliminaCliente.Click
        Dim inse As New ADODB.Recordset

        If MsgBox("Sei sicuro di voler eliminare questa scheda?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.Yes Then
            Conn.Execute("delete  from " & mytabella & "  where id=" & CdblX(id.Text))
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Parallel to the items of the intervention-type list: entry i is the tipointerventi id of
    ''' item i. Filled by the constructor, read by save and load.
    ''' </summary>
    Dim idtipointerventoitem As New List(Of Long)
    ''' <summary>
    ''' Parallel to the device checklist and filled alongside it in the customer handler.
    ''' </summary>
    Dim apparecchi_ids As New List(Of Long)

    ''' <summary>
    ''' Loads the call whose key is in id.Text into the form. When Val of the text is 0 the form
    ''' goes to puliscicampi and no query runs.
    ''' </summary>
    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged

        If Val(id.Text) = 0 Then
            puliscicampi(Me)
            Exit Sub
        End If
        Dim inse As ADODB.Recordset
        inse = New ADODB.Recordset
        Dim sql As String = "select * from " & mytabella & " where id=" & CdblX(id.Text)
        inse.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' When no row matches, the controls keep their current values, but the device ticks are
        ' still cleared and the link query still runs.
        If Not inse.BOF Then
            For Each cl As ADODB.Field In inse.Fields
                Dim nomecampo As String = UCase(cl.Name)
                ' Same three-level name matching as the save, in reverse. Filling idcliente or
                ' idtecnico here fires their TextChanged handlers, which reload the device list
                ' and the technician name.
                For Each ctrl As Control In Me.Controls
                    Dim nomeobj As String = UCase(ctrl.Name)
                    If nomecampo = nomeobj Then
                        Dim ctrlapp As Control = ctrl
                        ' Columns of type 1 set the text to 1 or 0 through IIf on NullotoVuoto of
                        ' the value; booleans set Checked; everything else sets the text to
                        ' NullotoVuoto of the value with trailing spaces removed.
                        If cl.Type = 1 Then
                            ctrlapp.Text = IIf(NullotoVuoto(cl.Value), 1, 0)
                        ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                            If TypeOf ctrlapp Is RadioButton Then
                                Dim Ctrlradio As RadioButton = CType(ctrlapp, RadioButton)
                                Ctrlradio.Checked = cl.Value
                            Else
                                Dim Ctrlcheck As CheckBox = CType(ctrlapp, CheckBox)
                                Ctrlcheck.Checked = cl.Value
                            End If
                        Else
                            ctrlapp.Text = RTrim(NullotoVuoto(cl.Value))
                        End If
                        Exit For
                    Else
                        If ctrl.HasChildren Then
                            For Each subctrl As Control In ctrl.Controls
                                Dim nomeobj1 As String = UCase(subctrl.Name)

                                If nomecampo = nomeobj1 Then
                                    Dim ctrlapp As Control = subctrl
                                    If cl.Type = 1 Then
                                        ctrlapp.Text = IIf(NullotoVuoto(cl.Value), 1, 0)
                                    ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                                        Dim Ctrlcheck As CheckBox = CType(ctrlapp, CheckBox)
                                        Ctrlcheck.Checked = cl.Value
                                    Else
                                        ctrlapp.Text = RTrim(NullotoVuoto(cl.Value))
                                    End If
                                    Exit For
                                Else
                                    If subctrl.HasChildren Then
                                        For Each ctrlfiglio As Control In subctrl.Controls
                                            Dim nomeobj2 As String = UCase(ctrlfiglio.Name)
                                            If nomecampo = nomeobj2 Then
                                                Dim ctrlapp As Control = ctrlfiglio
                                                If cl.Type = 1 Then
                                                    ctrlapp.Text = IIf(NullotoVuoto(cl.Value), 1, 0)
                                                ElseIf cl.Type = ADODB.DataTypeEnum.adBoolean Then
                                                    If TypeOf ctrlapp Is CheckBox Then
                                                        Dim Ctrlcheck As CheckBox = CType(ctrlapp, CheckBox)
                                                        Ctrlcheck.Checked = cl.Value
                                                    End If
                                                    If TypeOf ctrlapp Is RadioButton Then
                                                        Dim Ctrlradio As RadioButton = CType(ctrlapp, RadioButton)
                                                        Ctrlradio.Checked = cl.Value
                                                    End If
                                                Else
                                                    ctrlapp.Text = RTrim(NullotoVuoto(cl.Value))
                                                End If
                                                Exit For

                                            End If

                                        Next
                                    End If

                                End If

                            Next
                        End If

                    End If

                Next
            Next cl
            ' The stored status is used directly as the list index, so the order of the status
            ' items in the constructor is the stored encoding; reordering them would change the
            ' meaning of saved calls.
            statochiamata.SelectedIndex = inse.Fields("statochiamata").Value
            ' The stored type id is looked up in idtipointerventoitem; when no entry matches, the
            ' current type selection is kept.
            For index As Integer = 0 To idtipointerventoitem.Count - 1
                If idtipointerventoitem(index) = inse.Fields("idtipoINTERVENTO").Value Then
                    idtipointervento.SelectedIndex = index
                    Exit For
                End If
            Next
        End If
        'LEGGO ID APPARECCHI
        inse.Close()
        ' By now the loop above has set idcliente, so the device list holds the devices of this
        ' customer. That is what lets the saved links be ticked here. Links to devices
        ' not in the list are ignored. Ticks left from a previous call are cleared first.
        For i As Integer = 0 To apparecchi.Items.Count - 1
            apparecchi.SetItemChecked(i, False)
        Next i
        inse.Open("select * from chiamateapparecchi where idchiamata=" & CdblX(id.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Do While Not inse.EOF()

            ' Each link row scans all of apparecchi_ids and ticks every position holding that
            ' device id.
            For i As Integer = 0 To apparecchi_ids.Count - 1
                If apparecchi_ids(i) = inse.Fields("idapparecchio").Value Then
                    apparecchi.SetItemChecked(i, True)
                End If
            Next i
            inse.MoveNext()
        Loop
        inse.Close()

    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub


    Private Sub frmchiamate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Builds the form and its fixed lists before any record is loaded, so the load handler can map
    ''' stored status indexes and type ids; idtipointerventoitem already exists here because field
    ''' initializers run before the rest of the constructor body.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        datachiamata.Text = Today.ToShortDateString
        Orachiamata.Text = Now.ToShortTimeString.Substring(0, 5)

        'stato chiamata
        statochiamata.Items.Clear()
        statochiamata.Items.Add("Aperta")
        statochiamata.Items.Add("Chiamate")
        statochiamata.Items.Add("In attesa di ricambi")
        statochiamata.Items.Add("In attesa conferma ordine")
        statochiamata.Items.Add("In attesa conferma preventivo")
        statochiamata.Items.Add("Da assegnare")
        statochiamata.Items.Add("Preventivo rifiutato")
        statochiamata.Items.Add("Merce ordinata a fornitore")
        statochiamata.Items.Add("Manutenzione ordinaria")
        statochiamata.Items.Add("Richiesto preventivo")
        statochiamata.Items.Add("Tecnico assegnato")
        statochiamata.Items.Add("Consegnato")
        statochiamata.Items.Add("Merce arrivata")
        ' Index 0 is the status a new call starts with and the value saved if it is not changed.
        statochiamata.SelectedIndex = 0

        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        ' Types are read sorted by description, and each id is appended in step with its item,
        ' which keeps idtipointerventoitem aligned with the list.
        rs.Open("select * from tipointerventi order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        idtipointervento.Items.Clear()
        Dim index As Integer = -1
        idtipointerventoitem.Clear()
        Do While Not rs.EOF
            index = index + 1
            idtipointervento.Items.Add(rs.Fields("Descrizione").Value)
            idtipointerventoitem.Add(rs.Fields("id").Value)
            rs.MoveNext()
        Loop
        rs.Close()


    End Sub

    ''' <summary>
    ''' Puts a default start time of 08:00 when the start time is empty; any existing text is kept.
    ''' </summary>
    Private Sub dataappuntamento_TextChanged(sender As Object, e As EventArgs)

        If orainizio.Text = "" Then
            orainizio.Text = "08:00"
        End If
    End Sub

    ''' <summary>
    ''' Normalises the start time on leaving the field: dots become colons, the hour and minute
    ''' parts each go through CdblX and giust with "0" and 2, and a missing minute part becomes
    ''' "00". For "9.15" the text becomes "9:15" and splits into "9" and "15".
    ''' </summary>
    Private Sub orainizio_LostFocus(sender As Object, e As EventArgs) Handles orainizio.LostFocus
        orainizio.Text = orainizio.Text.Replace(".", ":")
        Dim lista As String() = orainizio.Text.Split(":")
        If lista.Length > 0 Then
            orainizio.Text = giust(CdblX(lista(0)), "0", 2) & ":"
        End If
        Dim seconda As String = "00"
        If lista.Length > 1 Then
            seconda = giust(CdblX(lista(1)), "0", 2)
        End If
        orainizio.Text &= seconda
        ' An empty end time is filled with the start plus 30 minutes through DateAdd on TimeValue,
        ' so a start of 08:00 gives 08:30 in the Date's string form; an end time already present
        ' is kept.
        If orafine.Text = "" Then
            orafine.Text = DateAdd(DateInterval.Minute, 30, TimeValue(orainizio.Text))
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation as the start time, except that a blank end time is left untouched and
    ''' nothing is derived from it.
    ''' </summary>
    Private Sub orafine_LostFocus(sender As Object, e As EventArgs) Handles orafine.LostFocus
        If orafine.Text.Trim = "" Then
            Exit Sub
        End If
        orafine.Text = orafine.Text.Replace(".", ":")
        Dim lista As String() = orafine.Text.Split(":")
        If lista.Length > 0 Then
            orafine.Text = giust(CdblX(lista(0)), "0", 2) & ":"
        End If
        Dim seconda As String = "00"
        If lista.Length > 1 Then
            seconda = giust(CdblX(lista(1)), "0", 2)
        End If
        orafine.Text &= seconda

    End Sub


End Class
