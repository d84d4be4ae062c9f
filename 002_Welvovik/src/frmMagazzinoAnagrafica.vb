' Keeps the items of the magazzinoanagrafica table: a grid lists them by description, and
' double-clicking a row loads it into edit controls whose names match the field names. Saving
' writes those controls back into a new or an existing record. The save handler and the Id handler
' both pair fields with controls by comparing upper-cased names, so a field is edited only if a
' top-level control has its name. Id.Text is the shared key: a non-zero value means an existing
' record. The F2 handlers open lookup lists for categoria and codiceiva.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports ADODB
Imports Microsoft
Public Class frmMagazzinoAnagrafica

    ''' <summary>
    ''' Every query on this form concatenates this table name into its SQL.
    ''' </summary>
    Dim MyTabella As String = "magazzinoanagrafica"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The grid is built first so that the stored widths apply to the six columns RiempiGriglia
    ''' creates.
    ''' </summary>
    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Blanks every TextBox and TestoG in the whole control tree, then proposes a new code.
    ''' PrimoCodice runs at the end of each recursive call, so it runs once per container visited,
    ''' and the outermost call's run sets the final value.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        Dim ctrl As Control
        For Each ctrl In Container.Controls
            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is TestoG Then
                With ctrl
                    .Text = ""
                End With
            End If
            If ctrl.HasChildren Then puliscicampi(ctrl)
        Next
        PrimoCodice()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call and hides it while filling.
    ''' </summary>
    Sub RiempiGriglia()
        Dim MyRecordSet As New ADODB.Recordset
        Dim i As Integer
        Griglia.Visible = False
        ' Rows are preallocated in blocks of 10000, grown as needed and trimmed after the loop.
        ' With no records, the count becomes 0.
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 6
        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Codice"
        Griglia.Columns(2).HeaderText = "Descrizione"
        Griglia.Columns(3).HeaderText = "Costo"
        Griglia.Columns(4).HeaderText = "Prezzo"
        Griglia.Columns(5).HeaderText = "Quantità"
        ' The hidden column 0 holds the record id, which the double-click handler reads back.
        Griglia.Columns(0).Visible = False
        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Griglia.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Griglia.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Dim SQL As String
        SQL = "select * from " & MyTabella & " order by descrizione"
        MyRecordSet.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        i = -1
        Do While Not MyRecordSet.EOF
            i += 1
            If i >= Griglia.RowCount Then Griglia.RowCount = Griglia.RowCount + 10000
            Griglia(0, i).Value = MyRecordSet.Fields("id").Value
            Griglia(1, i).Value = MyRecordSet.Fields("codice").Value
            Griglia(2, i).Value = MyRecordSet.Fields("descrizione").Value
            ' Cost and price are stored as text formatted with SFormato, not as numbers.
            Griglia(3, i).Value = Format(MyRecordSet.Fields("costo").Value, SFormato)
            Griglia(4, i).Value = Format(MyRecordSet.Fields("prezzo").Value, SFormato)
            Griglia(5, i).Value = MyRecordSet.Fields("quantità").Value
            MyRecordSet.MoveNext()
        Loop
        MyRecordSet.Close()
        Griglia.RowCount = i + 1
        Griglia.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the edit controls as a record, either inserting or updating. The checks run in order
    ''' (code, then description, then uniqueness), and the first one that fails stops the save.
    ''' </summary>
    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs) Handles SalvaToolStripButton.Click
        Dim MyRecordset As New ADODB.Recordset, myField As ADODB.Field, I, NomeCampo As String
        Dim myControl As Control
        Dim CampoControl As String
        Dim SQL As String = ""
        Dim tRecordset As ADODB.Recordset

        If RTrim(codice.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            codice.Focus() : Exit Sub
        End If
        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Descrizione.Focus() : Exit Sub
        End If

        ' The row whose id equals the current Id is excluded, so re-saving a record with its own
        ' code does not count as a duplicate.
        SQL = "select * from " & MyTabella & " where codice='" & Rp(codice.Text) & "' and id<>" & CdblX(Id.Text)
        MyRecordset.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' On a freshly opened recordset, BOF means no rows matched, so any row here is another
        ' record with the same code.
        If Not MyRecordset.BOF Then
            MsgBox("Codice già utilizzato", MsgBoxStyle.Critical)
            MyRecordset.Close()
            codice.Focus() : Exit Sub
        End If
        MyRecordset.Close()

        ' If no row has this id, AddNew turns the save into an insert; otherwise the found row is
        ' edited in place.
        SQL = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        MyRecordset.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If MyRecordset.BOF Then
            MyRecordset.AddNew()
        End If
        tRecordset = MyRecordset
        ' Only Me.Controls is searched, not nested containers. Fields with no control of the same
        ' name keep their stored or default value.
        For Each myField In tRecordset.Fields
            I = UCase(myField.Name)
            ' Fields whose Attributes value equals 90 are never written from the form.
            If myField.Attributes = 90 Then Continue For
            For Each myControl In Me.Controls
                CampoControl = UCase(myControl.Name)
                If I = CampoControl Then

                    If myField.Type = ADODB.DataTypeEnum.adDate Or myField.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
                        ' Text that is not a valid date is stored as null rather than rejected.
                        If IsDate(myControl.Text) Then
                            myField.Value = myControl.Text
                        Else
                            myField.Value = DBNull.Value
                        End If
                    ElseIf myField.Type = ADODB.DataTypeEnum.adCurrency Or myField.Type = ADODB.DataTypeEnum.adDouble Or myField.Type = ADODB.DataTypeEnum.adSingle Or myField.Type = ADODB.DataTypeEnum.adInteger Or myField.Type = ADODB.DataTypeEnum.adSmallInt Then
                        myField.Value = CdblX(myControl.Text)
                    ElseIf myField.Type = ADODB.DataTypeEnum.adBoolean Then
                        Dim pControl As CheckBox
                        ' This assumes the control named like a boolean field is a CheckBox; the
                        ' cast fails otherwise.
                        pControl = myControl
                        myField.Value = pControl.Checked
                    Else
                        myField.Value = myControl.Text
                    End If
                    Exit For
                End If
            Next
        Next

        ' After the write, the fields are cleared, which also proposes the next code, and the grid
        ' is reloaded so it shows the change.
        tRecordset.Update()
        tRecordset.Close() : tRecordset = Nothing
        puliscicampi(Me)
        RiempiGriglia()
        codice.Focus()
    End Sub

    ''' <summary>
    ''' Loads the record with the new Id into the same-named top-level controls. Clearing Id gives
    ''' Val 0, so the form reset does no query here.
    ''' </summary>
    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim MyRecordSet As New ADODB.Recordset, MyCampo As ADODB.Field, NomeCampo As String, CampoControl As String, SQL As String
        Dim Mycontrol As Control
        Dim pControl As Control
        If Val(Id.Text) = 0 Then Exit Sub
        SQL = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        MyRecordSet.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' An unknown id leaves the controls unchanged.
        If MyRecordSet.BOF Then MyRecordSet.Close() : Exit Sub
        For Each MyCampo In MyRecordSet.Fields
            NomeCampo = UCase(MyCampo.Name)
            For Each Mycontrol In Me.Controls
                CampoControl = UCase(Mycontrol.Name)
                If NomeCampo = CampoControl Then
                    pControl = Mycontrol
                    ' Fields of type 1 are shown as 1 or 0 from their truth value.
                    If MyCampo.Type = 1 Then
                        pControl.Text = IIf(CBool(NullotoVuoto(MyCampo.Value)), 1, 0)
                    ElseIf MyCampo.Type = ADODB.DataTypeEnum.adBoolean Then
                        Dim pControl1 As CheckBox
                        pControl1 = pControl
                        pControl1.Checked = CBool(MyCampo.Value)
                    Else
                        ' Nulls go through NullotoVuoto, and trailing spaces are trimmed off.
                        pControl.Text = RTrim(NullotoVuoto(MyCampo.Value))
                    End If
                    Exit For
                End If
            Next
        Next
        MyRecordSet.Close()
    End Sub

    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' Row index -1 is the header row.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id raises Id_TextChanged, which performs the actual load.
        Id.Text = Griglia(0, e.RowIndex).Value
        codice.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Widths are written on every change, so the next Load restores them.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' F2 lists the distinct categories that start with the typed text, with quotes doubled for the
    ''' LIKE pattern. They appear in the shared FrmListaGen instance, shown without blocking.
    ''' </summary>
    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles categoria.KeyDown
        If e.KeyCode <> Keys.F2 Then Exit Sub
        Dim i As Short
        Dim MyRecordset As New ADODB.Recordset
        Dim codcat As String
        Dim Tabella As String
        ' The requesting control is kept in ActControl.
        ActControl = Me.ActiveControl
        codcat = "categoria"
        Tabella = MyTabella
        MyRecordset.Open("select distinct " & codcat & " from " & MyTabella & " where " & codcat & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & codcat, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        FrmListaGen.Text = "Elenco voci"
        FrmListaGen.Lista.ColumnCount = 1
        FrmListaGen.Lista.RowCount = 10000
        FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
        FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width
        FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = -1
        Do While Not MyRecordset.EOF
            i += 1
            ' Past the 10000 preallocated rows, the list grows by one row per record.
            If i >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = i + 1
            FrmListaGen.Lista(0, i).Value = MyRecordset.Fields(codcat).Value
            MyRecordset.MoveNext()
        Loop
        MyRecordset.Close()
        ' The list opens only if at least one category matched.
        If i > -1 Then
            FrmListaGen.Lista.RowCount = i + 1
            FrmListaGen.Show()
        End If
    End Sub

    Private Sub categoria_TextChanged(sender As Object, e As EventArgs) Handles categoria.TextChanged

    End Sub

    ''' <summary>
    ''' F2 shows all rows of the codiceiva table in a new modal list. After the list closes, the
    ''' code in ActControl is checked against the table before it is written into the sender.
    ''' </summary>
    Private Sub codiceiva_KeyDown(sender As Object, e As KeyEventArgs) Handles codiceiva.KeyDown
        If e.KeyCode <> Keys.F2 Then Exit Sub
        Dim i As Integer
        Dim MyRecordset As New ADODB.Recordset
        Dim codcat As String
        Dim Tabella As String
        ActControl = Me.ActiveControl
        codcat = "codice"
        Tabella = "codiceiva"
        MyRecordset.Open("select * from " & Tabella & "  order by " & codcat, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim FrmL As New FrmListaGen()
        FrmL.Text = "Elenco codici iva"
        FrmL.Lista.Rows.Clear()
        FrmL.Lista.ColumnCount = 3
        FrmL.Lista.Columns(0).HeaderText = "Codice"
        FrmL.Lista.Columns(1).HeaderText = "Descrizione"
        FrmL.Lista.Columns(2).HeaderText = "Codice iva"
        i = -1
        Do While Not MyRecordset.EOF
            i += 1
            ' Here rows are added one at a time, unlike the preallocation used elsewhere.
            FrmL.Lista.Rows.Add()
            FrmL.Lista(0, i).Value = MyRecordset.Fields("codice").Value
            FrmL.Lista(1, i).Value = MyRecordset.Fields("descrizione").Value
            FrmL.Lista(2, i).Value = MyRecordset.Fields("aliquota").Value
            MyRecordset.MoveNext()
        Loop
        MyRecordset.Close()
        If i > -1 Then
            FrmL.ShowDialog()
            FrmL.Dispose()
            ' A code that converts to zero is ignored, and so is a code not found in the table.
            If Not CdblX(ActControl.Text) = 0 Then
                MyRecordset.Open("Select * from " & Tabella & " where codice=" & CdblX(ActControl.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not MyRecordset.BOF Then
                    ' The sender is cast to TestoG, so this handler expects that control type.
                    DirectCast(sender, TestoG).Text = MyRecordset.Fields("codice").Value
                End If
                MyRecordset.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the description of the typed code in codiceiva_d, and blanks it first so an unknown
    ''' code leaves it empty.
    ''' </summary>
    Private Sub codiceiva_TextChanged(sender As Object, e As EventArgs) Handles codiceiva.TextChanged
        Dim MyRecordSet As New ADODB.Recordset
        MyRecordSet.Open("select * from codiceiva where codice=" & CdblX(codiceiva.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        codiceiva_d.Text = ""
        If Not MyRecordSet.EOF Then
            codiceiva_d.Text = MyRecordSet.Fields("descrizione").Value
        End If
        MyRecordSet.Close()
    End Sub

    Sub New()
        InitializeComponent()
        ' A code is proposed before Load fills the grid.
        PrimoCodice()
    End Sub

    ''' <summary>
    ''' Proposes the code after the highest five-character numeric code. Because every candidate has
    ''' length 5, the descending text order matches numeric order. For example, with top code 00041,
    ''' Val gives 41, so 42 is passed to giust with "0" and 5.
    ''' </summary>
    Private Sub PrimoCodice()
        Dim tRecordSet As New ADODB.Recordset
        Dim mySQL As String
        mySQL = "select * from " & MyTabella & " where len(codice)=5 and isnumeric(codice) order by codice desc"
        tRecordSet.Open(mySQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If tRecordSet.BOF Then
            ' With no such code in the table, numbering starts at 00001.
            codice.Text = "00001"
        Else
            codice.Text = giust((Val(tRecordSet.Fields("codice").Value) + 1), "0", 5)
        End If
        tRecordSet.Close()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Recomputes the proposed code on demand, for example after another user has saved.
        PrimoCodice()
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub
End Class
