' Lists cheque payments from the client and supplier ledgers as a due-date schedule and records
' when they are deposited. RiempiGriglia rebuilds the grid from the database on load and each time
' a filter changes (the date box and the all, clients and suppliers checkboxes). It adds a
' subtotal row and a blank row after each due date. Selecting rows updates the running total. The
' save button writes the deposit date and bank onto each selected payment and can also copy the
' amounts into the entry lines of the registration form held in myform. Every query goes through
' ComandoSql, which binds values in order on the shared connection Conn.
Imports System.Windows
Public Class frmcontassegnipart
    ''' <summary>
    ''' Read only by the save button, which expects its TableLayoutPanel1 to hold the importoavere_,
    ''' codice_ and importodare_00 controls it addresses.
    ''' </summary>
    Public myform As FrmContRegistrazione

    ''' <summary>
    ''' Drops and recreates all columns, so widths or order changed by the user in the grid are lost
    ''' on each refresh; the hidden idpagamento column carries the payment id used by save, total
    ''' and detail actions.
    ''' </summary>
    Public Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset
        Dim rssaldo As New ADODB.Recordset
        Dim rsProd As New ADODB.Recordset
        Dim sql As String
        Dim id As New ADODB.Recordset
        Dim indice As Integer
        Me.Text = "Scadenzario assegni"
        Cursor = Cursors.WaitCursor
        With griglia
            .Rows.Clear()
            .ColumnCount = 0
            .ReadOnly = True
            .Columns.Add("idpagamento", "idpagamento")
            .Columns.Add("Cliente", "Cliente")
            .Columns.Add("Tipo doc.", "Tipo doc.")
            .Columns.Add("Data doc.", "Data. doc.")
            .Columns.Add("Num. doc.", "Num. doc.")
            .Columns.Add("Totale doc.", "Totale doc.")
            .Columns.Add("Data operazione", "Data operazione")
            .Columns.Add("Scadenza", "Scadenza")
            .Columns.Add("Importo", "Importo")
            .Columns.Add("Data versamento", "Data versamento")
            .Columns.Add("Note", "Note")
            .Columns.Add("banca", "Banca")
            .Columns("Totale doc.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Importo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Scadenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Data versamento").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("idpagamento").Visible = False
        End With
        sql = "Select partitarioclientipag.*, CLIENTI.RAGIONE,CLIENTI.RAGIONE2,CLIENTI.codice,tipodocumento,partitarioclientipag.datascadenza,partitarioclientipag.banca,partitarioclienti.totaledoc,partitarioclienti.data as datadoc, partitarioclienti.numdoc from (partitarioclientipag "
        sql = sql + " inner join partitarioclienti  on partitarioclienti.idnum=partitarioclientipag.idpartita) "
        sql = sql + " inner join clienti  on partitarioclienti.codcliente=clienti.codice "
        ' The "where true" clause lets every optional filter below be appended with a leading
        ' "and".
        sql = sql + " where true "
        sql = sql + " and assegno = 1"
        ' Unchecking chk_clienti keeps only TIPO 'F' ledgers, and unchecking chk_fornitori keeps
        ' only the others; with both unchecked the two clauses contradict and the grid comes out
        ' empty.
        If chk_clienti.Checked = False Then sql = sql + " and partitarioclienti.TIPO='F' "
        If chk_fornitori.Checked = False Then sql = sql + " and partitarioclienti.TIPO<>'F'"
        Dim cmd As ADODB.Command
        ' The placeholder is added only for a parseable date, and the same IsDate test below
        ' decides whether the value is bound, so the two tests must stay in step or the parameter
        ' count will not match; str_to_date reads the text as day/month/year.
        If IsDate(alladata.Text) Then
            sql = sql + " and partitarioclientipag.datascadenza <=  str_to_date(?,'%d/%m/%Y')"
        End If
        ' By default only cheques not yet deposited are listed.
        If chk_tutti.Checked = False Then sql = sql + " and   dataversamento is null"
        ' Ordering by due date first is what makes the group-break test in the loop correct.
        sql = sql + " order by partitarioclientipag.datascadenza,clienti.ragione"
        If IsDate(alladata.Text) Then
            cmd = ComandoSql(sql, alladata.Text)
        Else
            cmd = ComandoSql(sql)
        End If
        rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        indice = -1
        Dim subtotale As Decimal
        Dim totale As Decimal
        Dim datascadenza As String : datascadenza = ""
        If Not rs.BOF Then datascadenza = rs.Fields("datascadenza").Value.ToString
        ' Each record adds one row; after it, the next record's due date is compared with this
        ' one's, and a change or the end of data closes the group with a row showing the group sum
        ' and an empty spacer row. For example, cheques of 100 and 50 due 10/03 and 30 due 15/03
        ' give the rows 100, 50, 150, blank, 30, 30, blank.
        Do Until rs.EOF
            indice = indice + 1
            griglia.Rows.Add()
            datascadenza = rs.Fields("datascadenza").Value.ToString
            griglia("idpagamento", indice).Value = rs.Fields("id").Value
            griglia("Cliente", indice).Value = rs.Fields("ragione").Value
            griglia("Tipo doc.", indice).Value = rs.Fields("tipodocumento").Value
            If IsDate(rs.Fields("datadoc").Value) Then griglia("Data doc.", indice).Value = Format(rs.Fields("datadoc").Value, "d")
            griglia("Num. doc.", indice).Value = rs.Fields("numdoc").Value
            griglia("Totale doc.", indice).Value = Format(rs.Fields("totaledoc").Value, SFormato)
            griglia("Data operazione", indice).Value = Format(rs.Fields("data").Value, "d")
            If IsDate(rs.Fields("datascadenza").Value) Then griglia("Scadenza", indice).Value = Format(rs.Fields("datascadenza").Value, "d")
            griglia("Importo", indice).Value = Format(rs.Fields("Importo").Value, SFormato)
            subtotale = subtotale + rs.Fields("Importo").Value
            totale = totale + rs.Fields("Importo").Value
            If IsDate(rs.Fields("dataversamento").Value) Then griglia("Data versamento", indice).Value = Format(rs.Fields("dataversamento").Value, "d")
            griglia("Note", indice).Value = rs.Fields("note").Value
            griglia("banca", indice).Value = rs.Fields("banca").Value
            rs.MoveNext()
            If rs.EOF OrElse rs.Fields("datascadenza").Value.ToString <> datascadenza Then
                ' subtotale
                indice = indice + 1
                griglia.Rows.Add()
                griglia("Importo", indice).Value = Format(totale, SFormato)
                ' totale is the running sum of the current due-date group and is reset after each
                ' subtotal row.
                totale = 0
                indice = indice + 1
                griglia.Rows.Add()
            End If
        Loop
        rs.Close()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a command on Conn whose ? markers are filled in order by valori, each as a varchar
    ''' input; the size is at least 1, so an empty string still gets a valid length.
    ''' </summary>
    Private Function ComandoSql(ByVal testo As String, ByVal ParamArray valori() As String) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = testo
        For Each v As String In valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(v)), v))
        Next
        Return cmd
    End Function

    Private Sub id_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub id_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' With myform set, the amounts are also written into its entry lines.
    ''' </summary>
    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim rs As New ADODB.Recordset
        Dim contatore As Integer : contatore = 0
        ' Only rows whose idpagamento converts to a positive number are cheques; subtotal and
        ' spacer rows never get an id, so they are skipped here and in the save loop below.
        For Each r As DataGridViewRow In griglia.SelectedRows
            If CdblX(r.Cells("idpagamento").Value) > 0 Then contatore = contatore + 1
        Next
        ' The count is confirmed before the date and bank are checked, so cancelling or a failed
        ' check leaves the database unchanged.
        If MsgBox(contatore & " assegni selezionati. Continuare?", MsgBoxStyle.Question + vbOKCancel) = vbCancel Then Exit Sub
        If Not IsDate(dataversamento.Text) Then
            MsgBox("Data versamento non indicata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If banca.Text = "" Then
            MsgBox("Banca non indicata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim importoavere As Decimal
        Dim contarighe As Integer : contarighe = 0
        For Each r As DataGridViewRow In griglia.SelectedRows
            If CdblX(r.Cells("idpagamento").Value) > 0 Then
                ' Each cheque is updated by its own statement, so a failure part-way leaves
                ' earlier rows already saved; contarighe numbers the written cheques from 1 and
                ' selects which entry line they fill in myform.
                ComandoSql("update partitarioclientipag set dataversamento=?,banca=? where id=?", mylibreria.DataToMySql(dataversamento.Text), banca.Text, CStr(r.Cells("idpagamento").Value)).Execute()
                contarighe += 1
                ' Aperto dallo Scadenzario (senza registrazione) il versamento si scrive soltanto.
                If myform Is Nothing Then Continue For
                myform.TableLayoutPanel1.Controls("importoavere_" + giust(contarighe, "0", 2)).Text = r.Cells("Importo").Value
                myform.TableLayoutPanel1.Controls("codice_" + giust(contarighe, "0", 2)).Text = myform.TableLayoutPanel1.Controls("codice_01").Text
                importoavere += (CdblX(r.Cells("Importo").Value))

            End If
        Next
        If myform IsNot Nothing Then myform.TableLayoutPanel1.Controls("importodare_00").Text = importoavere
        Me.Close()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid is filled on load and again by each filter handler below.
    ''' </summary>
    Private Sub frmcontassegni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized

        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Clears TextBox and TestoG controls in the container and, through recursion, in every nested
    ''' container.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Windows.Forms.Control)
        Dim c As System.Windows.Forms.Control

        For Each c In Container.Controls
            If TypeOf c Is System.Windows.Forms.TextBox Or TypeOf c Is Welvovik.TestoG Then
                c.Text = ""
            End If

            If c.HasChildren Then puliscicampi(c)
        Next
    End Sub

    Private Sub filtro_TextChanged(sender As Object, e As EventArgs)
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' F2 in the bank box lists the distinct bank names in table assegni that start with the text
    ''' typed so far and shows them in a FrmListaGen dialog; the dialog opens only if at least one
    ''' name is found.
    ''' </summary>
    Private Sub banca_KeyDown(sender As Object, e As KeyEventArgs) Handles banca.KeyDown
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rs As New ADODB.Recordset
            Dim ricerca As New FrmListaGen
            ricerca.Lista.AlternatingRowsDefaultCellStyle.BackColor = Color.GhostWhite
            ricerca.Lista.AlternatingRowsDefaultCellStyle.ForeColor = Color.Black
            Dim nomecampo As String : nomecampo = "banca"
            Dim nometabella As String : nometabella = "assegni"
            rs.Open(ComandoSql("select distinct(" + nomecampo + ") from " + nometabella + " where " + nomecampo + " like ?  order by " + nomecampo, ActControl.Text + "%"), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ricerca.Text = "Elenco voci"
            ricerca.Lista.ColumnCount = 1
            ' The list is sized at 1000 rows, grown when more are found, then trimmed to the rows
            ' actually found.
            ricerca.Lista.RowCount = 1000
            ricerca.Lista.Columns(0).HeaderText = nomecampo
            ricerca.Lista.Columns(0).Width = FrmListaGen.Lista.Width
            ricerca.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim nriga As Int16 : nriga = -1
            Do Until rs.EOF
                nriga = nriga + 1
                If nriga >= ricerca.Lista.RowCount Then ricerca.Lista.RowCount = nriga + 1
                ricerca.Lista(0, nriga).Value = rs.Fields(nomecampo).Value
                rs.MoveNext()
            Loop
            rs.Close()
            If nriga > -1 Then
                ricerca.Lista.RowCount = nriga + 1
                ricerca.ShowDialog()
            End If
            ricerca.Dispose()
        End If
    End Sub

    Private Sub banca_TextChanged(sender As Object, e As EventArgs) Handles banca.TextChanged

    End Sub

    Private Sub griglia_Enter(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Reloads on every keystroke; while the text is not a full date the due-date filter is left
    ''' out and all due dates are listed.
    ''' </summary>
    Private Sub alladata_TextChanged(sender As Object, e As EventArgs) Handles alladata.TextChanged
        RiempiGriglia()
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    ''' <summary>
    ''' Sums the amounts of the selected cheque rows into the total label, skipping subtotal rows so
    ''' their amounts are not counted twice.
    ''' </summary>
    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs) Handles griglia.SelectionChanged
        Dim totale As Decimal : totale = 0
        For Each r As DataGridViewRow In griglia.SelectedRows
            If CdblX(r.Cells("idpagamento").Value) > 0 Then totale += (CdblX(r.Cells("Importo").Value))
        Next
        Me.totale.Text = Format(totale, SFormato)
    End Sub

    Private Sub chk_tutti_CheckedChanged(sender As Object, e As EventArgs) Handles chk_tutti.CheckedChanged
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Opens the payment detail for the current row's id; on a subtotal or spacer row the id cell
    ''' is empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        Dim schedacliente As New frmpartitariopagam
        schedacliente.id.Text = griglia.CurrentRow.Cells("idpagamento").Value
        schedacliente.ShowDialog()
        schedacliente.Dispose()
    End Sub

    Private Sub chk_fornitori_CheckedChanged(sender As Object, e As EventArgs) Handles chk_fornitori.CheckedChanged
        RiempiGriglia()
    End Sub

    Private Sub chk_clienti_CheckedChanged(sender As Object, e As EventArgs) Handles chk_clienti.CheckedChanged
        RiempiGriglia()
    End Sub
End Class
