''' <summary>
''' Maintains the contCentri records with a grid on the left and an edit form bound to the hidden Id
''' field. RiempiGriglia rebuilds the grid from the filter text, and a double-click copies a row's
''' ID into Id, whose TextChanged handler loads that record into the controls. Saving validates the
''' form, copies it onto an entity, inserts or updates it, and then leaves at most the saved centre
''' marked active. Deletion goes through the ADODB connection Conn rather than the EF context. The
''' Id value decides whether a save edits an existing record (non-zero) or creates a new one (zero
''' or blank).
''' </summary>
Public Class frmContCentro
    ''' <summary>
    ''' Table name used to build the delete statement in btn_elimina_Click.
    ''' </summary>
    Private MyTabella As String = "contCentri"


    Private Sub FrmUtenti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmUtenti_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        RiempiGriglia()
        ' Runs after RiempiGriglia so the five columns it creates already exist.
        LeggilarghezzaColonne(Griglia)
    End Sub

    Sub puliscicampi(Container As Control)
        For Each ctl As Control In Container.Controls
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                CType(ctl, TextBox).Text = ""
            End If
            ' Recurses so text boxes inside panels or group boxes are cleared too.
            If ctl.HasChildren Then puliscicampi(ctl)
        Next
    End Sub

    Public Sub RiempiGriglia()
        Using db As New Welvovik0.DBWelvovik
            Dim rx As Integer
            Griglia.Visible = True
            ' The grid stays hidden while rows are written and is shown again once the fill ends.
            Griglia.Visible = False
            Griglia.ColumnCount = 5
            Griglia.Columns(0).HeaderText = ""
            Griglia.Columns(1).HeaderText = "Codice"
            Griglia.Columns(2).HeaderText = "Descrizione"
            Griglia.Columns(3).HeaderText = "Città"
            Griglia.Columns(4).HeaderText = "Attivo"
            Griglia.Columns(0).Visible = False
            Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Prefix match on either description or code, so with an empty filter every row
            ' passes.
            Dim Query = From x In db.ContCentros Where x.Descrizione.StartsWith(Me.filtro.Text) Or x.Codice.StartsWith(Me.filtro.Text) Order By x.Descrizione
            ' Old rows are not cleared: after 10 rows, a 3-row query appends 3 rows, writes into
            ' rows 0 to 2, and RowCount = 3 drops the rest.
            rx = -1
            For Each cs In Query
                rx += 1
                Griglia.Rows.Add()
                Griglia(0, rx).Value = cs.ID
                Griglia(1, rx).Value = cs.Codice
                Griglia(2, rx).Value = cs.Descrizione
                Griglia(3, rx).Value = cs.Citta
                ' Active centres show "SI" and inactive ones show a blank.
                Griglia(4, rx).Value = IIf(cs.Attivo, "SI", "")
            Next
            Griglia.RowCount = rx + 1
            Griglia.Visible = True
        End Using
    End Sub

    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Using db As New Welvovik0.DBWelvovik
            Dim Editingid As Double
            Dim cs As Welvovik0.ContCentro
            ' Codice only has to be non-empty, while Descrizione must still hold text after Trim.
            If Len(codice.Text) = 0 Then
                MsgBox("Campo codice obbligatorio", MsgBoxStyle.Critical)
                codice.Focus()
                Exit Sub
            End If
            If Trim(Descrizione.Text) = "" Then
                MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
                Descrizione.Focus()
                Exit Sub
            End If
            ' A blank or non-numeric Id gives 0, which is treated as a new record.
            Editingid = Val(Id.Text)
            'Codice
            cs = db.ContCentros.Where(Function(x) x.ID <> Editingid And x.Codice = Me.codice.Text).FirstOrDefault()
            If Not IsNothing(cs) Then
                MsgBox("Codice centro già utilizzato", MsgBoxStyle.Critical)
                codice.Focus()
                Exit Sub
            End If
            'salva
            cs = db.ContCentros.Where(Function(x) x.ID = Editingid).FirstOrDefault()
            If IsNothing(cs) Then cs = New Welvovik0.ContCentro
            FormToObject(Of Welvovik0.ContCentro)(Me, cs)
            ' AddOrUpdate matches on the key, so the same path inserts new records and updates
            ' existing ones.
            db.ContCentros.AddOrUpdate(cs)
            db.SaveChanges()
            If cs.Attivo Then
                ' Runs after SaveChanges so a new record already has its ID. Every other centre is
                ' then set inactive, leaving one active centre.
                db.Database.ExecuteSqlCommand("Update contcentri Set attivo=False where id<>" & cs.ID)
            End If
            ' puliscicampi also empties filtro, which fires filtro_TextChanged. The filter is
            ' saved first and restored afterwards.
            Dim TestoFiltro As String = filtro.Text
            Me.puliscicampi(Me)
            filtro.Text = TestoFiltro
            RiempiGriglia()
            codice.Focus()
        End Using
    End Sub

    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Using db As New Welvovik0.DBWelvovik
            Dim RecId As Double = Val(Id.Text)
            ' Clearing the form empties Id, and this guard stops that from triggering a lookup.
            If Val(Id.Text) = 0 Then Exit Sub
            Dim cs = db.ContCentros.Where(Function(x) x.ID = RecId).FirstOrDefault()
            If Not IsNothing(cs) Then
                ObjectToForm(Of Welvovik0.ContCentro)(cs, Me)
            End If
        End Using
    End Sub

    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Hidden column 0 holds the ID. Changing Id.Text fires Id_TextChanged, which loads the
        ' record, but double-clicking the row already loaded leaves the text the same and raises
        ' no event.
        Id.Text = Griglia(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Widths are saved on every resize.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = ActiveControl
            Dim rs As New ADODB.Recordset
            Dim NomeCampo = "categoria"
            Dim Tabella As String = MyTabella
            ' Looks up the distinct categoria values in operazioni that start with the active
            ' control's text (quotes doubled).
            rs.Open("select distinct " & NomeCampo & " from operazioni where " & NomeCampo & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & NomeCampo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            With FrmListaGen.Lista
                .ColumnCount = 1
                ' The list is preset to 10000 rows, grows row by row past that, and is then cut to
                ' the number of matches.
                .RowCount = 10000
                .Columns(0).HeaderText = "Categoria"
                .Columns(0).Width = .Width
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Dim i1 As Int16 = -1
                Do Until rs.EOF
                    i1 += 1
                    If i1 >= .RowCount Then .RowCount = i1 + 1
                    .Item(0, i1).Value = rs.Fields(NomeCampo).Value
                    rs.MoveNext()
                Loop
                ' The list form opens only when at least one value matched.
                If i1 > -1 Then
                    .RowCount = i1 + 1
                    FrmListaGen.Show()
                End If
            End With
        End If
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        ' With no record loaded there is nothing to delete.
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", vbQuestion + vbYesNo) = vbYes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            RimuoviRigaGriglia(Griglia, 0, Id.Text)
            puliscicampi(Me)
        End If
    End Sub

    Private Sub btn_primo_Click(sender As Object, e As EventArgs)
        ' Builds a sub-account from a 4-digit mastro. If the highest matching code is "1201007",
        ' its last three digits give 7 + 1 = 8, giust pads that with "0" to three characters, and
        ' the result is "1201008".
        If Len(codice.Text) <> 4 Then
            MsgBox("Inserire un codice a 4 cifre", vbCritical)
            Exit Sub
        End If
        Dim rs As New ADODB.Recordset
        rs.Open("select * from contpiano where codice like '" & Rp(codice.Text) & "%' order by codice desc", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on a freshly opened recordset means no row matched.
        If rs.BOF Then
            MsgBox("Conto mastro inesistente", vbCritical)
            Exit Sub
        End If
        codice.Text = codice.Text & giust(Val(Strings.Right(rs.Fields("Codice").Value, 3)) + 1, "0", 3)
        rs.Close()
    End Sub

    Private Sub filtro_TextChanged(sender As Object, e As EventArgs) Handles filtro.TextChanged
        ' The grid is rebuilt on every keystroke in the filter.
        RiempiGriglia()
    End Sub

    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged

    End Sub


    Private Sub Btn_stampa_Click(sender As Object, e As EventArgs) Handles Btn_stampa.Click
        Dim F = New FrmElenco
        ' The print form gets a copy of the current grid and is disposed once its modal dialog
        ' closes.
        DuplicaGriglia(Griglia, F.griglia)
        F.ShowDialog()
        F.Dispose()
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
