' Keeps a register of numbered entries in the Protocollo table, each marked incoming or outgoing
' by the Entrata check box and optionally linked to a subject in protocollooggetti and to a file
' in the folder named by the percorsoprotocollo parameter. Records move between database and form
' by name: loading copies each field into the control whose name matches it ignoring case, and
' saving copies matching controls back into the fields. Setting Id.Text, as a grid double-click
' does, is what loads a record, while saving clears the form's text fields and rebuilds the grid.
' Every filter control rebuilds the grid when it changes, and all queries run on the shared Conn
' connection.
Imports System.IO
Imports ADODB

Public Class FrmProtocollo100
    ''' <summary>
    ''' Table used by the grid query, the save and the record load; the progressive-number and
    ''' subject lookups name their tables directly.
    ''' </summary>
    Dim MyTabella As String = "Protocollo"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Proposes the next progressive number for the year of Data.Text and the current direction.
    ''' Rows come sorted descending, so the first holds the highest number: a highest of 41 gives
    ''' 42, and an empty year restarts at 1. Data.Text must hold a date for Year to convert it.
    ''' </summary>
    Sub NuovoProgressivo()
        Dim rs As New Recordset
        rs.Open("Select * from  protocollo where year(data)=" & Year(Data.Text) & " and entrata=" & IIf(Entrata.Checked, "true", "false") & " order by progressivo desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            Progressivo.Text = rs.Fields("Progressivo").Value + 1
        Else
            Progressivo.Text = 1
        End If
        rs.Close()
    End Sub
    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Data is filled before NuovoProgressivo runs, because that method takes its year from it.
        Data.Text = Today
        NuovoProgressivo()
        Call RiempiGriglia()

    End Sub

    ''' <summary>
    ''' Clears TextBox and TestoG controls at any depth, recursing into children so fields inside
    ''' panels or group boxes are emptied too.
    ''' </summary>
    Sub puliscicampi(ByVal Container As Windows.Forms.Control)
        Dim ctl As Control
        For Each ctl In Container.Controls
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                ctl.Text = ""
            End If
            If ctl.HasChildren Then Call puliscicampi(ctl)
        Next


    End Sub
    ''' <summary>
    ''' Rebuilds the grid from a query whose optional conditions are appended after "where true", so
    ''' each one can start with " and ". Column 0 holds the hidden id that the double-click handler
    ''' reads back.
    ''' </summary>
    Sub RiempiGriglia()
        Dim rs As New Recordset
        Dim X As Integer
        Dim sql As String
        Dim percorso As String

        percorso = Parametri.Fields("percorsoprotocollo").Value

        Griglia.Visible = False
        ' The grid is presized so cells can be written by index, and grows when the query returns
        ' more than 10000 rows.
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 6

        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Data"
        Griglia.Columns(2).HeaderText = "Prog."
        Griglia.Columns(3).HeaderText = "Mittente/Destinatario"
        Griglia.Columns(4).HeaderText = "Oggetto"
        Griglia.Columns(5).HeaderText = "File"

        Griglia.Columns(0).Visible = False
        Griglia.Columns(1).Width = 100
        Griglia.Columns(2).Width = 70
        Griglia.Columns(3).Width = 300
        Griglia.Columns(4).Width = 300

        Griglia.Columns(5).Width = 50
        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        sql = ""
        ' The subject text arrives as dd through a left join, so entries without a subject still
        ' appear, and NullotoVuoto handles their null.
        sql = "select protocollo.*,protocollooggetti.oggetto as dd from  " & MyTabella & " left join protocollooggetti on protocollooggetti.id=protocollo.idoggetto  where true "

        sql = sql & " and entrata=" & IIf(Entrata.Checked, "True", "False")
        ' Soggetto is matched by prefix, so an empty filter keeps every row whose soggetto is not
        ' null.
        sql = sql & " and soggetto like '" & Rp(Filtro.Text) & "%'"
        ' When Filtronprot yields 0 through CdblX, no progressive condition is added.
        If CdblX(Filtronprot.Text) <> 0 Then
            sql = sql & " and progressivo = " & CdblX(Filtronprot.Text)
        End If
        ' Entries with no matching subject get a null oggetto from the left join, so this LIKE
        ' is added only when the filter is not empty.
        If FiltroOggetto.Text <> "" Then sql = sql & " and protocollooggetti.oggetto like '" & Rp(FiltroOggetto.Text) & "%'"
        ' The date condition is added only when FiltroData, passed through pdata and DataItToUs,
        ' gives a valid date, which goes between # delimiters.
        If IsDate(DataItToUs(pdata(FiltroData.Text))) Then sql = sql & " and data =#" & DataItToUs(pdata(FiltroData.Text)) & "#"
        ' Unless ChkTutti is checked, only entries of the current year are listed.
        If ChkTutti.Checked = False Then
            sql = sql & " and year(data)=year(date())"
        End If
        sql = sql & " order by data desc,progressivo desc"
        rs.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' X is the index of the last row written, so -1 means none; three records leave X at 2 and
        ' the grid is trimmed to 3 rows, while no records leave 0 rows.
        X = -1
        While Not rs.EOF
            X = X + 1
            If X >= Griglia.RowCount Then Griglia.RowCount = X + 1
            Griglia.Item(0, X).Value = rs.Fields("id").Value
            Griglia.Item(1, X).Value = FormatoData(rs.Fields("data").Value)
            Griglia.Item(2, X).Value = rs.Fields("Progressivo").Value
            Griglia.Item(3, X).Value = rs.Fields("soggetto").Value
            Griglia.Item(4, X).Value = NullotoVuoto(rs.Fields("dd").Value)

            ' With Chkfile checked, the disk is tested once per row; a missing file leaves the
            ' cell empty.
            If Chkfile.Checked Then
                If File.Exists(percorso & "\" & rs.Fields("nomefile").Value) Then Griglia.Item(5, X).Value = "Si"
            End If

            rs.MoveNext()
        End While
        rs.Close()


        Griglia.RowCount = X + 1
        Griglia.Visible = True

    End Sub

    ''' <summary>
    ''' Saves the form into the row whose id equals Id.Text, adding a new row when the query finds
    ''' none.
    ''' </summary>
    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click
        Dim rs As New Recordset
        Dim c As Control
        Dim Campo As String
        Dim CampoAct As String
        Dim f As Field
        Dim sql As String
        If RTrim(Data.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Data.Focus()
        Else
            ' An entry without a progressive number gets the next one before saving; IsDate keeps
            ' NuovoProgressivo's Year call from failing.
            If CdblX(Progressivo.Text) = 0 And IsDate(Data.Text) Then NuovoProgressivo()
            sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
            rs.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' No matching row means a new record, and the loop below never writes ID.
            If rs.BOF Then
                rs.AddNew()
            End If
            With rs
                ' Each field takes the value of the direct child control of the form with the same
                ' name; fields without such a control, including those whose control sits inside a
                ' container, keep their value. Unparsable dates become null, numeric types go
                ' through CdblX, and other types get the text as it is.
                For Each f In .Fields
                    Campo = UCase(f.Name)
                    If Campo = "ID" Then
                    Else
                        For Each c In Controls
                            CampoAct = UCase(c.Name)
                            If Campo = CampoAct Then
                                If f.Type = DataTypeEnum.adDate Or f.Type = DataTypeEnum.adDBTimeStamp Then
                                    If IsDate(c.Text) Then
                                        f.Value = c.Text
                                    Else
                                        f.Value = DBNull.Value
                                    End If
                                Else
                                    If f.Type = DataTypeEnum.adCurrency Or f.Type = DataTypeEnum.adDouble Or f.Type = DataTypeEnum.adSingle Or f.Type = DataTypeEnum.adInteger Or f.Type = DataTypeEnum.adSmallInt Then
                                        f.Value = CdblX(c.Text)
                                    Else
                                        f.Value = c.Text
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next
                .Update()
            End With
            rs.Close()


            ' Clearing Id means the next save adds a new row. Progressivo is left blank and is
            ' renumbered at the next save.
            puliscicampi(Me)
            Call RiempiGriglia()
            Data.Focus()

        End If

    End Sub


    ''' <summary>
    ''' Loads the record named by Id.Text into same-named direct child controls each time Id.Text
    ''' changes; a value whose Val is 0, such as the empty Id left by puliscicampi, loads nothing.
    ''' Booleans show as 1 or 0 and other values are trimmed on the right. Filling IdOggetto this
    ''' way raises its own handler, which fills DescOggetto.
    ''' </summary>
    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim rs As New Recordset
        Dim Campo As String
        Dim CampoAct As String
        Dim f As Field
        Dim c As Control, b As Control
        Dim sql As String
        If Val(Id.Text) <> 0 Then
            sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
            rs.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                For Each f In rs.Fields
                    Campo = UCase(f.Name)
                    For Each c In Controls
                        CampoAct = UCase(c.Name)
                        If Campo = CampoAct Then
                            b = c
                            If f.Type = DataTypeEnum.adBoolean Then
                                b.Text = IIf(NullotoVuoto(f.Value), 1, 0)
                            Else
                                b.Text = RTrim(NullotoVuoto(f.Value))
                            End If

                            Exit For
                        End If
                    Next
                Next
            End If
            rs.Close()
        End If
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' Header double-clicks report RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Copying the hidden id into Id.Text raises Id_TextChanged, which loads the record.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Data.Focus()


    End Sub


    Private Sub StampaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaToolStripButton.Click

    End Sub



    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim percorso As String
        percorso = Parametri.Fields("percorsoprotocollo").Value
        ' The file opens with the program associated with it, and only if it exists in the
        ' percorsoprotocollo folder.
        If File.Exists(percorso & "\" & Nomefile.Text) Then Process.Start(percorso & "\" & Nomefile.Text)

    End Sub

    Private Sub IdOggetto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IdOggetto.KeyDown
        Dim rs As New Recordset
        ' F2 lists the subjects whose text contains what was typed, keeping the active control in
        ' ActControl before the list form opens.
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim i As Short
            Dim frm As FrmListaGen
            frm = New FrmListaGen
            frm.Text = "Elenco voci"

            With frm.Lista
                .Rows.Clear()
                .RowCount = 10000
                .ColumnCount = 2
                .Columns.Item(0).HeaderText = "Id"
                .Columns.Item(1).HeaderText = "Oggetto"
                .Columns.Item(0).Width = 70
                .Columns.Item(1).Width = 1500
                .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' A numeric entry is cleared, so the search lists every subject instead of
                ' matching the digits.
                If IsNumeric(ActControl.Text) Then ActControl.Text = ""

                Dim sql As String
                sql = "select * from protocollooggetti where true "

                sql = sql & " and oggetto  like '%" & Rp(ActControl.Text) & "%'"
                sql = sql & " order by oggetto"
                ' 3 and -1 are the ADO values adOpenStatic and adLockUnspecified.
                rs.Open(sql, Conn, 3, -1)
                Dim pippo As Object
                If Not rs.BOF Then
                    pippo = 0
                End If
                i = 0

                While Not rs.EOF
                    ' The list starts at 10000 rows and grows one row at a time past that.
                    If i >= .RowCount Then .RowCount = i + 1
                    .Item(0, i).Value = rs.Fields("id").Value
                    .Item(1, i).Value = NullotoVuoto(rs.Fields("oggetto").Value)
                    i = i + 1
                    rs.MoveNext()
                End While
                rs.Close()
                ' When no subject matches, the method returns without showing the list.
                If i = 0 Then Exit Sub
                .RowCount = i
                frm.ShowDialog()
                frm.Dispose()

            End With
        End If
    End Sub

    Private Sub IdOggetto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IdOggetto.TextChanged
        Dim rs As New Recordset
        ' The id goes through CdblX first, so an empty or non-numeric entry still forms a valid
        ' query and finds no row, which clears DescOggetto.
        rs.Open("select * from protocollooggetti where id=" & CdblX(IdOggetto.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            DescOggetto.Text = rs.Fields("oggetto").Value
        Else
            DescOggetto.Text = ""
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Every change to a filter, including each keystroke, rebuilds the grid with a new query.
    ''' </summary>
    Private Sub Filtro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filtro.TextChanged, FiltroOggetto.TextChanged, Chkfile.CheckedChanged, ChkTutti.CheckedChanged, Filtronprot.TextChanged, FiltroData.TextChanged
        Call RiempiGriglia()
    End Sub
End Class
