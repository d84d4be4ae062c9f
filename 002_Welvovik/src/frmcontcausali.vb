' Maintains accounting causes (table contcausali) and their detail lines (contcausalidett) in two
' grids: Griglia lists every cause, grigliadett shows the lines of the cause whose code is typed
' in idcausale. Changing idcausale reloads the header fields and detail grid through Entity
' Framework, and a double click on Griglia does the same by writing the selected id into it.
' Saving the header goes through ADO with positional parameters built by ComandoTesto, while each
' detail cell edit is written to the database as soon as its value changes. Both paths use the
' shared connection Conn.
Imports Welvovik.Welvovik0

Public Class frmcontcausali
    Dim mYTABELLA = "contcausali"

    ''' <summary>
    ''' Builds an ADO command on Conn whose values are bound, in order, to the ? markers in sql.
    ''' Nothing becomes an empty string, and the size is at least 1 so an empty value still gets a
    ''' positive parameter length.
    ''' </summary>
    Private Function ComandoTesto(ByVal sql As String, ByVal ParamArray valori() As String) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As String In valori
            If v Is Nothing Then v = ""
            cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, v.Length), v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Rebuilds Griglia from scratch, columns included, with every cause ordered by id. Saved
    ''' column widths are applied before rows are added.
    ''' </summary>
    Public Sub RiempiGriglia()
        Dim i As Integer

        With Griglia
            .RowCount = 0
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("registro", "Registro")
            .Columns("id").Visible = False
            mylibreria.LeggilarghezzaColonne(Griglia)
            .ReadOnly = True

            Dim mysql = "select contcausali.*   from contcausali  order by id"
            Dim Rs_Tabella As New ADODB.Recordset
            Rs_Tabella.Open(mysql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            i = -1

            Do While Not Rs_Tabella.EOF
                i += 1
                .Rows.Add()
                .Item("id", i).Value = Rs_Tabella.Fields("id").Value
                ' The Codice column is filled from the id field, the same value as the hidden id
                ' column.
                .Item("codice", i).Value = Rs_Tabella.Fields("id").Value
                .Item("descrizione", i).Value = Rs_Tabella.Fields("descrizione").Value
                .Item("registro", i).Value = Rs_Tabella.Fields("registro").Value

                Rs_Tabella.MoveNext()
            Loop
            Rs_Tabella.Close()
        End With
    End Sub

    Private Sub id_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Requires a description and a nonzero code, then writes the header and reloads both grids.
    ''' </summary>
    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim Rs_T As New ADODB.Recordset
        Dim Rs_dett As New ADODB.Recordset
        Dim Rs_Diz As New ADODB.Recordset

        If descrizione.Text = "" Then
            MsgBox("Descrizione obbligatoria", MsgBoxStyle.Critical)
            Exit Sub

        End If
        If mylibreria.CdblX(idcausale.Text) = 0 Then
            MsgBox("Codice causale obbligatorio", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim id As Long = CLng((mylibreria.CdblX(idcausale.Text)))
        Rs_T.Open("select * from contcausali where id=" & (mylibreria.CdblX(idcausale.Text)), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on a freshly opened recordset means no cause has this code; id then becomes the
        ' value returned by RecordVuotoMysql, and the update below targets that row.
        If Rs_T.BOF Then
            id = mylibreria.RecordVuotoMysql(mYTABELLA, Conn, "id", 0)
        End If
        Dim mysql As String = ""
        ' The row found by id is given the typed code, so a new cause ends up stored under the
        ' code the user entered.
        mysql = mysql & ",id=" & (mylibreria.CdblX(idcausale.Text))
        mysql = mysql & ",Descrizione=?"
        mysql = mysql & ",registro=?"
        ' Checked is concatenated as its text, True or False, into the SQL.
        mysql = mysql & ",contabilitaanalitica=" & Contabilitaanalitica.Checked

        ' Substring(1) drops the leading comma, e.g. ",id=5,Descrizione=?,registro=?,..." becomes
        ' "id=5,Descrizione=?,...". The two values follow the order of the ? markers: description
        ' first, then register.
        ComandoTesto("update " & mYTABELLA & " set " & mysql.Substring(1) & " where id=" & id, descrizione.Text, registro.Text).Execute()
        Rs_T.Close()
        idcausale.Text = ""
        idcausale.Focus()
        RiempiGriglia()
        Riempidett()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the cause and all of its detail lines. Clearing idcausale then
    ''' fires idcausale_TextChanged, which empties the fields and the detail grid.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim risposta As Integer
        If mylibreria.CdblX(idcausale.Text) = 0 Then Exit Sub
        risposta = MsgBox("Confermi l'eliminazione di questa scheda?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If risposta = MsgBoxResult.No Then Exit Sub
        Conn.Execute("delete  from " & mYTABELLA & " where id=" & mylibreria.CdblX(idcausale.Text))
        Conn.Execute("delete  from contcausalidett where idcausale=" & mylibreria.CdblX(idcausale.Text))
        idcausale.Text = ""
    End Sub

    Private Sub Btn_chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds Griglia and the detail grid's columns once. Column order matters: codice must stay at
    ''' index 1 for grigliadett_CellValueChanged, and column names are used there as database column
    ''' names.
    ''' </summary>
    Private Sub frmcontassegni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        RiempiGriglia()
        With grigliadett
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("sezione", "Sezione")
            .Columns.Add("ci", "C.Iva")
            .Columns.Add("sottoconto", "Sottoconto")
            .Columns("id").Visible = False
            .Columns("descrizione").ReadOnly = True
            .Columns("descrizione").DefaultCellStyle.BackColor = Color.Lavender
            mylibreria.LeggilarghezzaColonne(grigliadett)
        End With

    End Sub

    ''' <summary>
    ''' Empties every TextBox and TestoG under Container, recursing into child controls at any
    ''' depth.
    ''' </summary>
    Sub puliscicampi(ByVal Container As Control)
        Dim c As Control 'il control contenuto nelle Controls

        For Each c In Container.Controls
            If TypeOf c Is TextBox Or TypeOf c Is TestoG Then
                c.Text = ""

            End If
            If c.HasChildren Then puliscicampi(c)
        Next
    End Sub

    Private Sub filtro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' On F2, lists the distinct bank names in table assegni that begin with the active control's
    ''' text, and shows them in a FrmListaGen dialog.
    ''' </summary>
    Private Sub banca_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode <> Keys.F2 Then Exit Sub
        ActControl = Me.ActiveControl
        Dim Rs_Diz As New ADODB.Recordset
        Dim x As New FrmListaGen
        x.Lista.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.GhostWhite
        x.Lista.AlternatingRowsDefaultCellStyle.ForeColor = System.Drawing.Color.Black

        Dim campo As String = "banca"
        Dim tabella As String = "assegni"
        ' The command already carries Conn, so no connection is passed to Open. The % appended to
        ' the text makes LIKE a prefix match.
        Rs_Diz.Open(ComandoTesto("select distinct(" & campo & ") from " & tabella & " where " & campo & " like ?  order by " & campo, ActControl.Text & "%"), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        x.Text = "Elenco voci"
        x.Lista.ColumnCount = 1
        ' Starts with 1000 rows, grows the grid if more values arrive, and later trims it to the
        ' count actually read.
        x.Lista.RowCount = 1000
        x.Lista.Columns(0).HeaderText = campo
        x.Lista.Columns(0).Width = FrmListaGen.Lista.Width
        x.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim i As Short
        i = -1
        Do While Not Rs_Diz.EOF
            i += 1
            If i >= x.Lista.RowCount Then x.Lista.RowCount = i + 1
            x.Lista(0, i).Value = Rs_Diz.Fields(campo).Value
            Rs_Diz.MoveNext()
        Loop
        ' i stays -1 when nothing matched, and then no dialog is shown.
        If i > -1 Then
            x.Lista.RowCount = i + 1
            x.ShowDialog()
            x.Dispose()

        End If

    End Sub

    Private Sub banca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub griglia_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads the form whenever the code changes. Fields are reset first, and the detail lines
    ''' cleared, so that a code with no matching cause leaves them blank. Val returns 0 for
    ''' non-numeric text.
    ''' </summary>
    Private Sub idcausale_TextChanged(sender As Object, e As EventArgs) Handles idcausale.TextChanged
        Using ctx As New DBWelvovik()
            Contabilitaanalitica.Checked = False
            descrizione.Text = ""

            Dim id = Val(idcausale.Text)
            ' Include eager-loads each detail line together with its ContPiano, so the description
            ' can be read without extra queries.
            Dim x = (From a As ContCausale In ctx.ContCausales.Include("ContCausaleDetts.ContPiano")
                     Where a.ID = id).FirstOrDefault
            If IsNothing(x) Then grigliadett.Rows.Clear() : Exit Sub
            ctx.Entry(x).Collection(Function(c) c.ContCausaleDetts).Load()
            ' Sorts the lines by id, the same order Riempidett uses.
            x.ContCausaleDetts = x.ContCausaleDetts.OrderBy(Function(y) y.id).ToList()
            Funzioni.ObjectToForm(x, Me)
            grigliadett.Rows.Clear()
            Dim i = -1
            For Each Rs_D In x.ContCausaleDetts
                i += 1
                grigliadett.Rows.Add()
                grigliadett.Item("id", i).Value = Rs_D.id
                grigliadett.Item("codice", i).Value = Rs_D.Codice
                ' A line whose account has no ContPiano keeps an empty description.
                If Not IsNothing(Rs_D.ContPiano) Then grigliadett.Item("descrizione", i).Value = Rs_D.ContPiano.Descrizione
                grigliadett.Item("sezione", i).Value = Rs_D.sezione
                grigliadett.Item("ci", i).Value = Rs_D.ci
                grigliadett.Item("sottoconto", i).Value = Rs_D.sottoconto
            Next

        End Using
    End Sub

    ''' <summary>
    ''' ADO counterpart of the detail loading in idcausale_TextChanged. The grid is cleared first,
    ''' so a code with no cause leaves it empty.
    ''' </summary>
    Sub Riempidett()
        Dim Rs_T As New ADODB.Recordset
        Dim Rs_Dett As New ADODB.Recordset
        Dim i As Integer
        grigliadett.Rows.Clear()
        Rs_T.Open("select * from contcausali where id=" & (mylibreria.CdblX(idcausale.Text)), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Rs_T.BOF Then

            ' The left join keeps detail lines whose code has no match in contpiano; their
            ' description comes back empty.
            Rs_Dett.Open("select contcausalidett.*,contpiano.descrizione as contpiano_descrizione from contcausalidett left join contpiano on contpiano.codice=contcausalidett.codice where idcausale=" & Rs_T.Fields("Id").Value & " order by contcausalidett.id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            i = -1
            Do While Not Rs_Dett.EOF
                i += 1
                grigliadett.Rows.Add()
                grigliadett.Item("id", i).Value = Rs_Dett.Fields("id").Value
                grigliadett.Item("codice", i).Value = Rs_Dett.Fields("CODICE").Value
                grigliadett.Item("descrizione", i).Value = Rs_Dett.Fields("contpiano_descrizione").Value
                grigliadett.Item("sezione", i).Value = Rs_Dett.Fields("sezione").Value
                grigliadett.Item("ci", i).Value = Rs_Dett.Fields("ci").Value
                grigliadett.Item("sottoconto", i).Value = Rs_Dett.Fields("sottoconto").Value
                Rs_Dett.MoveNext()
            Loop
            Rs_Dett.Close()

        End If
        Rs_T.Close()

    End Sub

    ''' <summary>
    ''' Pairs controls by their last name character: a sender named codice_3 updates descrizione_3.
    ''' Only a one-character suffix is matched.
    ''' </summary>
    Private Sub codiceTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim num = Microsoft.VisualBasic.Right(sender.name.ToString, 1)
        With CType(Controls.Item("descrizione_" & num), TextBox)
            .Text = ""
        End With

        Dim Rs_T As New ADODB.Recordset
        Rs_T.Open(ComandoTesto("select * from contpiano where codice=?", CStr(sender.Text)), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Rs_T.BOF Then
            Controls.Item("descrizione_" & num).Text = Rs_T.Fields("descrizione").Value
        Else
            Controls.Item("descrizione_" & num).Text = ""
        End If
    End Sub

    Private Sub codiceKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaCodiceConto(sender)
        End If
    End Sub

    Private Sub Griglia_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Writing the code into idcausale fires its TextChanged handler, which loads the chosen cause.
    ''' </summary>
    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        idcausale.Text = mylibreria.CdblX(Griglia.CurrentRow.Cells("id").Value)
        idcausale.Focus()
    End Sub

    ''' <summary>
    ''' Saves the new widths, which LeggilarghezzaColonne reads back when the grid is rebuilt.
    ''' </summary>
    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Btn_pianodeiconti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_pianodeiconti.Click
        Dim f2 As New frmContPiano()
        f2.ShowDialog()
        f2.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Copies the list grid into a FrmElenco dialog for display.
        Dim miofrmelenco = New FrmElenco
        mylibreria.DuplicaGriglia(Me.Griglia, miofrmelenco.griglia)
        miofrmelenco.ShowDialog()
        miofrmelenco.Dispose()
    End Sub

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo InitializeComponent(). 
    End Sub

    Private Sub grigliadett_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grigliadett.CellEnter

    End Sub

    ''' <summary>
    ''' Attaches the F2 handler to each editing control the detail grid shows.
    ''' </summary>
    Private Sub griglia_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grigliadett.EditingControlShowing
        AddHandler e.Control.KeyDown, AddressOf cell_KeyDown
    End Sub
    Private Sub cell_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.F2 Then Exit Sub
        ' F2 while editing a cell calls TabellaIdDescrizione with table CONTPIANO, the typed text
        ' and column CODICE.
        TabellaIdDescrizione(sender, "CONTPIANO", sender.TEXT, "CODICE")
        e.SuppressKeyPress = False

    End Sub

    Private Sub grigliadett_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grigliadett.CellEndEdit

    End Sub

    ''' <summary>
    ''' Saves each edited detail cell straight to the database. Column 1 (codice) also fills in the
    ''' account description, deletes the line when it is emptied, and creates the record when the
    ''' row has no id yet.
    ''' </summary>
    Private Sub grigliadett_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grigliadett.CellValueChanged
        Dim idt As Long = mylibreria.CdblX(grigliadett.CurrentRow.Cells("id").Value)
        Dim valore As Object = ValoreCellaCorrente(grigliadett) ' what was typed, also in the new row under Mono
        If e.ColumnIndex = 1 Then
            Dim Rs_T As New ADODB.Recordset
            ' An emptied code deletes the line both in the database and in the grid.
            If valore = "" Then
                Conn.Execute("delete from  contcausalidett where  id=" & idt)
                grigliadett.Rows.Remove(grigliadett.CurrentRow)
                Exit Sub
            End If
            grigliadett.CurrentRow.Cells("descrizione").Value = ""
            Rs_T.Open(ComandoTesto("select * from contpiano where codice=?", CStr(valore)), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not Rs_T.BOF Then
                grigliadett.CurrentRow.Cells("descrizione").Value = Rs_T.Fields("descrizione").Value
            End If

            ' A new row's hidden id is 0. The id obtained here is stored in the row, so later
            ' edits in that row update the same record.
            If idt = 0 Then
                idt = mylibreria.RecordVuotoMysql("contcausalidett", Conn, "id", idt)
                grigliadett.CurrentRow.Cells("id").Value = idt
            End If


        End If
        If IsNothing(valore) Then Exit Sub
        Dim mysql = ""
        mysql = mysql & " IDCAUSALE=" & mylibreria.CdblX(idcausale.Text) & ","
        ' The current cell's column name becomes the database column, so grid column names must
        ' match contcausalidett fields.
        mysql = mysql & " " & grigliadett.Columns(grigliadett.CurrentCell.ColumnIndex).Name & "=?"
        ComandoTesto("update contcausalidett set " & mysql & " where id=" & idt, valore.ToString.ToUpper).Execute()
    End Sub


    Private Sub grigliadett_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grigliadett.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' F2 opens the account lookup only while the current row is the one at index 1.
    ''' </summary>
    Private Sub grigliadett_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grigliadett.KeyDown
        If grigliadett.CurrentRow.Index <> 1 Then Exit Sub
        If e.KeyCode <> Keys.F2 Then Exit Sub
        TabellaCodiceConto(sender)
    End Sub

    Private Sub grigliadett_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grigliadett.CellContentClick

    End Sub
End Class
