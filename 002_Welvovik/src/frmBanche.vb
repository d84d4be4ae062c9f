' Maintains the rows of the tab_Banche table (an id and a description) through a grid and edit
' controls, using the shared connection Conn for every query. Loading the form fills the grid.
' Double-clicking a row copies its hidden id into Id, and Id's TextChanged handler then loads that
' record into the controls whose names match the field names. Saving writes the controls back to
' the table, clears them and rebuilds the grid. Deleting removes the record and only its grid row.
Imports ADODB

Public Class frmBanche
    ''' <summary>
    ''' Table name concatenated into every query on this form.
    ''' </summary>
    Dim MyTabella As String = "tab_Banche"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub
    ''' <summary>
    ''' Recurses into every control that has children, so nested TextBox and TestoG controls are
    ''' blanked too. Other controls, such as checkboxes, keep their values. Blanking Id raises
    ''' Id_TextChanged, which exits because Val("") is 0.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)

        Dim elemento As Control

        For Each elemento In Container.Controls
            If (TypeOf (elemento) Is TextBox) Or (TypeOf (elemento) Is TestoG) Then
                elemento.Text = ""
            End If
            If elemento.HasChildren = True Then
                puliscicampi(elemento)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Setting ColumnCount to 0 first drops the old columns, so the two Add calls never duplicate
    ''' them on reload. Rows.Add appends, so Indice always names the row just added: three records
    ''' end with Indice 2 and RowCount 3, and an empty table gives RowCount 0.
    ''' </summary>
    Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset
        Griglia.Visible = False
        Griglia.RowCount = 0 : Griglia.ColumnCount = 0
        Griglia.Columns.Add("id", "Id")
        Griglia.Columns.Add("Descrizione", "Descrizione")
        Griglia.Columns("id").Visible = False
        LeggilarghezzaColonne(Griglia)
        ' Sorting by descrizione keeps the grid alphabetical after each save.
        Dim Linea = "select * from " & MyTabella & " order by descrizione"
        rs.Open(Linea, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim Indice As Integer = -1
        While Not rs.EOF
            Griglia.Rows.Add()
            Indice = Indice + 1
            Griglia.Item("id", Indice).Value = rs.Fields("id").Value
            Griglia.Item("Descrizione", Indice).Value = rs.Fields("descrizione").Value
            rs.MoveNext()
        End While
        rs.Close()
        Griglia.RowCount = Indice + 1
        Griglia.Visible = True
    End Sub


    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_salva.Click
        Dim rs As New ADODB.Recordset
        ' RTrim turns an all-space description into "", so it is rejected like an empty one.
        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Descrizione.Focus()
        Else

            ' Passes the form itself, the key column "id" and the numeric value of Id, so the
            ' written values come from the form's controls.
            ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
            puliscicampi(Me)
            RiempiGriglia()
            Descrizione.Focus()
        End If
    End Sub

    Private Sub Id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim rs As New ADODB.Recordset
        ' Val returns 0 for both empty text and "0", so clearing the form never runs a query.
        If Val(Id.Text) = 0 Then Exit Sub
        Dim Linea As String
        Dim c As Control
        Dim CampoTesto As Control
        Dim campo As ADODB.Field
        Linea = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        rs.Open(Linea, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' With a static recordset, BOF is true when no row matches, so an unknown id leaves the
        ' controls unchanged.
        If Not rs.BOF Then
            For Each campo In rs.Fields
                Dim a, b As String
                a = UCase(campo.Name)
                ' Only the form's direct controls are searched, unlike puliscicampi, and names are
                ' compared in upper case. The first match wins.
                For Each c In Me.Controls
                    b = UCase(c.Name)
                    If a = b Then
                        CampoTesto = c
                        ' IIf reads the NullotoVuoto result as a condition and writes "1" or "0"
                        ' into the control.
                        If campo.Type = 1 Then
                            CampoTesto.Text = IIf(NullotoVuoto(campo.Value), 1, 0)
                        ElseIf campo.Type = DataTypeEnum.adBoolean Then
                            Dim b1 As CheckBox = CampoTesto
                            b1.Checked = campo.Value

                        Else
                            CampoTesto.Text = RTrim(NullotoVuoto(campo.Value))
                        End If
                        Exit For
                    End If
                Next
            Next
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Column 0 is the hidden id column. A RowIndex of -1 (the header) is ignored. Setting Id.Text
    ''' starts the record load through Id_TextChanged.
    ''' </summary>
    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub

    ''' <summary>
    ''' Each width change is stored right away through ScriviLarghezzaColonne.
    ''' </summary>
    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' On F2, lists the distinct categoria values from operazioni that start with the active
    ''' control's text. For example, "Ban" becomes the parameter "Ban%" for LIKE.
    ''' </summary>
    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl

            Dim rs As Recordset = New Recordset
            Dim sql As String
            Dim primo, secondo As String
            primo = "categoria"
            secondo = MyTabella
            sql = "select distinct " & primo & " from operazioni where " & primo & " like ? order by " & primo
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = sql
            Dim filtro As String = ActControl.Text & "%"
            cmd.Parameters.Append(cmd.CreateParameter("filtro", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(filtro), filtro))
            rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            ' Reserves 10000 rows up front. The loop grows the list past that if needed, and the
            ' final count is trimmed to the number of rows read.
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width
            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim indice As Short = -1
            Do While rs.EOF = False
                indice = indice + 1
                If indice >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = indice + 1
                FrmListaGen.Lista.Item(0, indice).Value = rs.Fields(primo).Value
                rs.MoveNext()
            Loop
            rs.Close()
            ' The list form is shown only when at least one value was found.
            If indice > -1 Then
                FrmListaGen.Lista.RowCount = indice + 1
                FrmListaGen.Show()

            End If
        End If
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        ' Does nothing when Id is empty or zero.
        If CdblX(Id.Text) = 0 Then Exit Sub
        Dim risposta As Short
        risposta = MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If risposta = MsgBoxResult.No Then Exit Sub
        Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
        ' Only the grid row with the deleted id is removed. The grid is not reloaded.
        RimuoviRigaGriglia(Griglia, 0, Id.Text)
        puliscicampi(Me)

    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' On F2, hands the sender and the table name to TabellaDistinct.
    ''' </summary>
    Private Sub master_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If
    End Sub

    Private Sub master_TextChanged(sender As Object, e As EventArgs)
    End Sub
End Class
