Imports System.Data.OleDb
Imports ADODB

Public Class frmGestioneCassa
    ''' <summary>
    ''' Table holding the cash movements. The grid query, save, delete, record loading by id and the
    ''' F2 lookups all use it.
    ''' </summary>
    Dim MyTabella As String = "GestioneCassaNew"
    ''' <summary>
    ''' When set by the caller, saving also inserts one movement per non-blank description row of
    ''' this form's grid, then closes this form.
    ''' </summary>
    Public myform As frmArticoloscarico
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F9 and F12 save exactly as the Save button does, running the same checks.
        If e.KeyCode = Keys.F9 Or e.KeyCode = Keys.F12 Then
            btn_salva_Click(sender, e)
        End If
    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The type combo is filled before the grid. Both read gestionecassanewtipo ordered by id,
        ' so combo entries and grid amount columns come in the same order.
        RiempiTipo()
        RiempiGriglia()
        data.Text = Today.ToShortDateString
        ' Keeps the first five characters of the short time string, for example "14:05".
        Ora.Text = Now.ToShortTimeString.Substring(0, 5)
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)

    End Sub
    ''' <summary>
    ''' Walks the control tree recursively and blanks every TextBox or TestoG at any depth. Combos,
    ''' checkboxes and other controls keep their values.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As System.Windows.Forms.Control)
        Dim Ctrl As System.Windows.Forms.Control
        For Each Ctrl In Container.Controls
            If TypeOf Ctrl Is System.Windows.Forms.TextBox Or TypeOf Ctrl Is Welvovik.TestoG Then
                Ctrl.Text = ""
            End If
            If Ctrl.HasChildren Then
                puliscicampi(Ctrl)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the cash sheet for one day: the opening balance, that day's movements, that day's
    ''' sales totals, column totals and the closing balance. With no filters active it also stores
    ''' the closing balance for that day. Every filter change, save and delete calls it.
    ''' </summary>
    Public Sub RiempiGriglia()
        Dim mydatareader As New Recordset
        Dim DataOuverture As Object
        Dim mydata As String = ""
        Dim MyRimanenza As Decimal = 0
        ' Indexed by grid column. mytotale holds the type id shown in a column, Segno holds its
        ' sign and myvalue holds its running total. Only slots 3..c are used, so c must stay at or
        ' below 100.
        Dim mytotale(100) As Long
        Dim Segno(100) As Integer
        Dim myvalue(100) As Decimal

        With Griglia
            .Rows.Clear()
            ' Columns are recreated on every call because the number of types can change between
            ' calls.
            .ColumnCount = 0
            .Columns.Add("id", "ID")
            .Columns.Add("data", "Data")
            .Columns.Add("ora", "Ora")
            ' Columns 0-2 are id, data and ora, so type columns start at index 3. For example,
            ' with two types c ends at 4 and the type columns are 3 and 4.
            Dim c As Integer = 2
            mydatareader.Open("Select * from gestionecassanewtipo order by id", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do While Not mydatareader.EOF
                c = c + 1
                ' The type description is both the column name and the header. The sales step
                ' later matches payment types against this header text.
                .Columns.Add(mydatareader.Fields("descrizione").Value, mydatareader.Fields("descrizione").Value)
                mytotale(c) = mydatareader.Fields("id").Value
                Segno(c) = mydatareader.Fields("segno").Value
                .Columns(mydatareader.Fields("descrizione").Value.ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                mydatareader.MoveNext()
            Loop
            mydatareader.Close()
            ' Fixed columns follow the type columns: c+1 Tipo doc, c+2 Data doc, c+3 Num doc, c+4
            ' Note, c+5 Operatore.
            .Columns.Add("Tipo doc.", "Tipo doc.")
            .Columns.Add("Data doc", "Data doc.")
            .Columns.Add("Num. doc.", "Num. doc.")
            .Columns.Add("Note", "Note")
            .Columns.Add("nomeutente", "Operatore")
            .Columns("id").Visible = False

            ' The day shown is the filter date when pdata yields a date, otherwise today. Either
            ' way it is spliced into str_to_date with '%d/%m/%Y', so it must be in day/month/year
            ' form.
            If IsDate(pdata(datafiltro.Text)) Then
                mydata = pdata(datafiltro.Text)
            Else
                mydata = Today.ToShortDateString
            End If
            '---------------Trovo la data di apertura gionrale precedente
            mydatareader.Open("Select * from gestionecassanew where data<str_to_date('" & mydata & "','%d/%m/%Y') order by data desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not mydatareader.BOF Then
                DataOuverture = mydatareader.Fields("data").Value
            Else
                DataOuverture = DBNull.Value
            End If
            mydatareader.Close()

            '-----------------Se diversi da vuoto ricavo a rimanenza
            Dim RimanenzaPrecedente As Decimal = 0
            ' The opening balance is the balance stored for that earlier day. With no earlier day,
            ' or no stored balance for it, the opening balance is 0.
            If Not IsDBNull(DataOuverture) Then
                mydatareader.Open("Select * from gestionecassanewrimanenza where data=str_to_date('" & DataOuverture & "','%d/%m/%Y')", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not mydatareader.BOF Then
                    RimanenzaPrecedente = mydatareader.Fields("Importo").Value
                End If
                mydatareader.Close()
            End If

            MyRimanenza = RimanenzaPrecedente
            Dim r As Integer = -1
            'Riga di rimanenza
            r = r + 1
            .Rows.Add()
            .Item("id", r).Value = 0
            .Item("data", r).Value = mydata
            .Item(3, r).Value = Format(RimanenzaPrecedente, SFormato)
            .Item(c + 4, r).Value = "Rimanenza iniziale"
            '----------------------------FINE-----Riga rimanenza iniziale





            r = r + 1
            .Rows.Add()
            Dim MyFiltro As String = "select * from  " & MyTabella & " where true "
            MyFiltro = MyFiltro & " and data=str_to_date('" & mydata & "','%d/%m/%Y')"

            ' Both filters become contains-patterns ("%text%"). ifnull turns NULL into '', so an
            ' empty filter ("%%") still matches rows with NULL tipodoc or note.
            MyFiltro = MyFiltro & " and ifnull(tipodoc,'') like ? and ifnull(note,'') like ?"
            MyFiltro = MyFiltro & " order by id  "
            Dim cmd As New Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = MyFiltro
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, "%" & Tipodocfiltro.Text & "%"))
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, "%" & notefiltro.Text & "%"))
            mydatareader.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            While Not mydatareader.EOF
                r = r + 1
                .Rows.Add()
                .Item("id", r).Value = mydatareader.Fields("id").Value
                .Item("data", r).Value = NullotoVuoto(mydatareader.Fields("data").Value)
                'Movimenti

                For i = 3 To c
                    If mytotale(i) = CdblX(mydatareader.Fields("idtipo").Value.ToString()) Then
                        .Item(i, r).Value = Format(mydatareader.Fields("Importo").Value, SFormato)
                        myvalue(i) = myvalue(i) + mydatareader.Fields("Importo").Value
                        ' The closing balance adds each amount times its type's sign. For example,
                        ' an opening of 100 and a 30 movement with sign -1 give 70.
                        MyRimanenza = MyRimanenza + mydatareader.Fields("Importo").Value * (Segno(i))

                    End If
                Next
                ' Movements with an empty time are shown without a date.
                If mydatareader.Fields("ora").Value = "" Then
                    .Item("data", r).Value = ""
                End If
                .Item("ora", r).Value = mydatareader.Fields("ora").Value
                .Item(c + 1, r).Value = mydatareader.Fields("tipodoc").Value
                .Item(c + 2, r).Value = NullotoVuoto(mydatareader.Fields("datadoc").Value)
                .Item(c + 3, r).Value = mydatareader.Fields("Numdoc").Value
                .Item(c + 4, r).Value = mydatareader.Fields("Note").Value
                .Item(c + 5, r).Value = mydatareader.Fields("nomeutente").Value

                mydatareader.MoveNext()
            End While
            mydatareader.Close()
            ' One row is reserved for the day's sales. It stays blank if no sales group matches a
            ' column.
            r = r + 1
            .Rows.Add()
            'Aggiungo le vendite del giorno da b2b
            MyFiltro = ""
            ' Sums price times quantity of the day's stored sales, grouped by payment type. Only
            ' rows whose tipovendita is true (non-zero) count.
            MyFiltro &= "Select tipopagamento, sum(prezzou*quantita) as t from storico "
            MyFiltro &= " left join causalimovimenti on causalimovimenti.id=storico.tipomov "
            MyFiltro &= " where 1=1 "
            MyFiltro = MyFiltro & " and  data=" & str_to_date(mydata)
            MyFiltro &= " and tipovendita"
            MyFiltro &= " group by tipopagamento"
            mydatareader.Open(MyFiltro, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            While Not mydatareader.EOF
                For i = 3 To c
                    ' A sales group is placed under the type column whose header equals the
                    ' payment type, ignoring case. Groups with no matching column are dropped from
                    ' both the totals and the balance.
                    If Griglia.Columns(i).HeaderText.ToUpper = mydatareader.Fields("tipopagamento").Value.ToString.ToUpper Then

                        .Item("data", r).Value = mydata
                        .Item(i, r).Value = Format(mydatareader.Fields("t").Value, SFormato)
                        myvalue(i) = myvalue(i) + mydatareader.Fields("t").Value
                        MyRimanenza = MyRimanenza + mydatareader.Fields("t").Value * (Segno(i))
                        .Item(c + 4, r).Value = "Totale venduto"

                    End If
                Next
                mydatareader.MoveNext()
            End While
            mydatareader.Close()
            '-----------------FINE aggiungi vendite------------------






            r = r + 3
            .Rows.Add()
            .Rows.Add()
            .Rows.Add()
            Dim myprg As Integer

            ' Per-column sums of the movements plus the sales, without the opening balance.
            For myprg = 3 To c
                .Item(myprg, r).Value = Format(myvalue(myprg), SFormato)
            Next
            .Item(c + 4, r).Value = "Totali"
            r = r + 1
            .Rows.Add()
            ' The closing balance is the opening balance plus the signed movements and sales. It
            ' sits in the first type column of the last row, which is highlighted yellow.
            .Item(3, r).Value = Format(MyRimanenza, SFormato)
            .Item(c + 4, r).Value = "Rimanenza finale"
            .Rows(r).DefaultCellStyle.BackColor = Color.Yellow

        End With


        If IsDate(mydata) Then
            '-----------------REGISTRO LA NUOVA RIMANENZA-----------
            mydatareader.Open("Select * from gestionecassanew where data<str_to_date('" & mydata & "','%d/%m/%Y') order by data desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not mydatareader.BOF Then
                DataOuverture = mydatareader.Fields("data").Value
            Else
                DataOuverture = DBNull.Value
            End If
            mydatareader.Close()


            Dim RimanenzaPrecedente As Integer = 0

            If Not IsDBNull(DataOuverture) Then
                mydatareader.Open("Select * from gestionecassanewrimanenza where data=str_to_date('" & DataOuverture & "','%d/%m/%Y')", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not mydatareader.BOF Then
                    RimanenzaPrecedente = mydatareader.Fields("Importo").Value
                End If
                mydatareader.Close()
            End If


            ' The stored balance is rewritten only when no filter is set and the date filter is
            ' not a date. In that case the shown day is today, so the record kept is today's
            ' unfiltered balance.
            If Tipodocfiltro.Text = "" And Not IsDate(datafiltro.Text) And notefiltro.Text = "" Then
                ' Deleting that day's row before adding a new one keeps at most one balance row
                ' per day. The next days then read it as their opening balance.
                Conn.Execute("delete  from gestionecassanewrimanenza where data=str_to_date('" & mydata & "','%d/%m/%Y')")
                mydatareader.Open("Select * from gestionecassanewrimanenza", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                mydatareader.AddNew()
                mydatareader.Fields("data").Value = mydata
                mydatareader.Fields("Importo").Value = MyRimanenza

                mydatareader.Update()
                mydatareader.Close()
                ' The Rimanenza box changes only when the balance is stored. Otherwise it keeps
                ' its earlier value.
                Rimanenza.Text = Format(MyRimanenza, SFormato)
            End If
        Else
            'data non selezionata lascio la vecchia
        End If
        '---------------------------------------------------------------------------




    End Sub

    Private Sub Id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        ' Runs whenever Id changes, including when a grid row is double-clicked or when fields are
        ' cleared.
        LeggiCampiToFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Column 0 is the hidden id. The opening-balance row carries 0; blank and total rows carry
        ' no value.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Note.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' On F2, lists the distinct categoria values from operazioni that start with the typed text in
    ''' FrmListaGen.
    ''' </summary>
    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl

            Dim mydatareader As New Recordset
            Dim campo As String
            campo = "categoria"
            ' Backslashes and single quotes are doubled so the typed text stays inside the LIKE
            ' string literal.
            mydatareader.Open("select distinct " & campo & " from " & "operazioni" & " where " & campo & " like '" & ActControl.Text.Replace("\", "\\").Replace("'", "''") & "%' order by " & campo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            ' Starts with 10000 rows, grows by one row if more values arrive, then trims to the
            ' real count. The list opens only if at least one value was found.
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width
            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim indice As Short = -1
            While Not mydatareader.EOF
                indice = indice + 1
                If indice >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = indice + 1
                FrmListaGen.Lista.Item(0, indice).Value = mydatareader.Fields(campo).Value
                mydatareader.MoveNext()
            End While
            If indice > -1 Then
                FrmListaGen.Lista.RowCount = indice + 1
                FrmListaGen.Show()
            End If

        End If
    End Sub

    Private Sub btn_salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_salva.Click
        Dim mydatareader As New Recordset

        If CdblX(Id.Text) <> 0 Then
        End If
        ' An amount of zero and a missing type block the save. The focus goes to the field at
        ' fault.
        If CdblX(Importo.Text) = 0 Then
            MsgBox("Importo  obbligatorio", MsgBoxStyle.Critical)
            Importo.Focus()
            Exit Sub
        End If

        If Idtipo.SelectedIndex = -1 Then
            MsgBox("Tipo non corretto", MsgBoxStyle.Critical)
            Idtipo.Focus()
            Exit Sub
        End If


        Dim myid As Long
        ' The returned id identifies the saved record. The next two statements set its idtipo and
        ' identificativopc directly by that id.
        myid = ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
        Dim X As ExtendComboBox
        ' The combo holds ExtendComboBox items built in RiempiTipo. Value is the type id stored as
        ' idtipo.
        X = Idtipo.SelectedItem
        Conn.Execute("update " & MyTabella & " set idtipo=" & X.Value & " where id=" & myid)
        Conn.Execute("update " & MyTabella & " set identificativopc=" & Cassan & " where id=" & myid)




        If Not IsNothing(myform) Then

            For Each riga As DataGridViewRow In myform.griglia.Rows

                ' Rows with a null or blank Descrizione are skipped. Each remaining row becomes a
                ' new movement with only data and tipodoc filled, the latter from the trimmed
                ' description.
                If Not IsNothing(riga.Cells("Descrizione").Value) Then
                    If riga.Cells("descrizione").Value.ToString.Trim <> "" Then


                        Dim campi As String = ""
                        Dim valori As String = ""
                        ' Each field and value starts with a comma, and Substring(1) strips the
                        ' leading one when the INSERT is built.
                        campi &= ",data"
                        valori &= "," & str_to_date(data.Text)


                        campi &= ",tipodoc"
                        valori &= ",'" & Rp(riga.Cells("descrizione").Value.ToString.Trim) & "'"

                        Conn.Execute("INSERT INTO " & MyTabella & " (" & campi.Substring(1) & ") values (" & valori.Substring(1) & ")")

                    End If
                End If
            Next
        End If
        ' The movement date and the date filter are kept across the clearing of fields, so
        ' consecutive entries stay on the same day and the same view.
        Dim mydata As String = data.Text
        Dim myfiltrodata As String = datafiltro.Text
        puliscicampi(Me)
        data.Text = mydata
        datafiltro.Text = myfiltrodata

        RiempiGriglia()

        ' When called from the issuing form, the window closes after one save.
        If Not IsNothing(myform) Then

            Me.Close()

        End If
    End Sub

    Private Sub Btn_elimina_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_elimina.Click
        ' Id 0 means no record is loaded, so nothing is deleted.
        If CdblX(Id.Text) <> 0 Then
            If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
                ' The row removed from the grid is the current row, which need not be the deleted
                ' record. RiempiGriglia then rebuilds the whole grid from the database anyway.
                Griglia.Rows.Remove(Griglia.CurrentRow)
                puliscicampi(Me)
                RiempiGriglia()
            End If

        End If
    End Sub

    Private Sub btn_chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub Griglia_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    Private Sub Note_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Note.KeyDown
        If e.KeyCode = Keys.F2 Then

            ' The control's own name is passed as the field, so F2 offers values already used in
            ' the same column.
            TabellaDistinct(sender, MyTabella, sender.name, True, "", "")


        End If

    End Sub

    Private Sub Note_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Note.TextChanged

    End Sub
    Public Sub RiempiTipo()
        Dim mydatareader As New Recordset
        Idtipo.Items.Clear()
        mydatareader.Open("select * from gestionecassanewtipo order by id", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do While Not mydatareader.EOF
            Idtipo.Items.Add(New ExtendComboBox(mydatareader.Fields("id").Value, mydatareader.Fields("Descrizione").Value))
            mydatareader.MoveNext()
        Loop
        mydatareader.Close()
        If Idtipo.Items.Count > 0 Then Idtipo.SelectedIndex = 0
    End Sub

    Private Sub Tipodoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tipodoc.KeyDown
        If e.KeyCode = Keys.F2 Then


            TabellaDistinct(sender, MyTabella, sender.name, True, "", "")


        End If

    End Sub

    Private Sub Tipodocfiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tipodocfiltro.KeyDown
        If e.KeyCode = Keys.F2 Then


            ' Tipo doc filter suggestions come from the type descriptions, not from the stored
            ' document types.
            TabellaDistinct(sender, "gestionecassanewtipo", "descrizione", True, "", "")


        End If

    End Sub
    Private Sub Tipodocfiltro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tipodocfiltro.TextChanged
        ' Each keystroke in a filter rebuilds the grid and may store the balance again.
        RiempiGriglia()
    End Sub

    Private Sub Filtronote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles notefiltro.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If

    End Sub
    Private Sub Filtronote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles notefiltro.TextChanged
        RiempiGriglia()
    End Sub

    Private Sub datafiltro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles datafiltro.DoubleClick
        If IsDate(datafiltro.Text) Then
            ' Each double-click steps the date filter back one day. When the filter is empty it
            ' starts from the day before the movement date.
            datafiltro.Text = DateAdd("d", -1, datafiltro.Text)
        Else

            If IsDate(data.Text) Then
                datafiltro.Text = DateAdd("d", -1, data.Text)
            Else

            End If
        End If
    End Sub

    Private Sub datafiltro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datafiltro.TextChanged
        RiempiGriglia()
    End Sub

    Private Sub Btn_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stampa.Click
        Dim myfrm As New FrmElenco
        ' The print window gets a copy of the current grid, so it reflects whatever filters are
        ' active.
        DuplicaGriglia(Griglia, myfrm.griglia)
        myfrm.ShowDialog()
        myfrm.Dispose()
    End Sub

    Private Sub datafiltrochk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datafiltrochk.CheckedChanged
        RiempiGriglia()
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub Label8_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.DoubleClick
        ' Double-clicking the label shows or hides the stored balance.
        Rimanenza.Visible = Not Rimanenza.Visible
    End Sub

    Private Sub btn_archiviotipoincasso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_archiviotipoincasso.Click
        Dim Myfrm As New frmgestionecassanewtipo
        ' The types edited there become the grid columns and combo entries, but only on the next
        ' RiempiType or RiempiGriglia call.
        Myfrm.ShowDialog()
        Myfrm.Dispose()
    End Sub

    Private Sub btn_elencoarticoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_elencoarticoli.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The history form has its range set to the movement date and codmovimento to 1. Its
        ' RiempiGriglia is run and the form is disposed without being shown.
        Dim MyStorico As New Frmstorico
        MyStorico.dalladata.Text = data.Text
        MyStorico.alladata.Text = data.Text
        MyStorico.codmovimento.Text = 1
        MyStorico.RiempiGriglia()
        MyStorico.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mydatareader As New Recordset
        Dim sql As String
        Dim mydatasql As String = ""
        If IsDate(data.Text) Then
            ' The date is written as dd/MM/yyyy with the invariant culture to match '%d/%m/%Y'. If
            ' data is not a date the string stays empty.
            mydatasql = CDate(data.Text).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Sums quantity times unit price of the day's movements of type 1 and puts the result in
        ' Importo as a suggested amount.
        sql = "Select sum(quantita*prezzou) as t from storico where tipomov=1 and data=str_to_date('" & mydatasql & "','%d/%m/%Y')"
        mydatareader.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Importo.Text = Nulloto0(mydatareader.Fields("t").Value)
        mydatareader.Close()

    End Sub
End Class
