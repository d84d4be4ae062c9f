Imports ADODB
Public Class frmricetta
    ''' <summary>
    ''' Key in magazz of the article whose recipe is shown; 0 means no article was found, and adding
    ''' a component is then refused.
    ''' </summary>
    Dim IdArticolo As Long = 0

    ''' <summary>Id in magazz dell'articolo con questo codice, 0 se non c'è.</summary>
    Private Function IdDaCodice(cod As String) As Long
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select id,descrizione from magazz where codice=?"
        ' If several articles share the code, only the first row returned gives the id.
        cmd.Parameters.Append(cmd.CreateParameter("codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, cod))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        IdDaCodice = If(rs.EOF, 0, CLng(rs.Fields("id").Value))
        rs.Close()
    End Function

    Private Sub codice_Leave(sender As Object, e As EventArgs) Handles codice.Leave
        ' Leaving the code box resolves the article again; an unknown code gives 0, which empties
        ' the description and the list of components.
        IdArticolo = IdDaCodice(codice.Text)
        RiempiGriglia()
    End Sub

    ''' <summary>Componenti della ricetta (composti) dell'articolo, come li mostra FrmArticolo.</summary>
    Sub RiempiGriglia()
        Dim rs As New Recordset
        rs.Open("select descrizione from magazz where id=" & IdArticolo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        descrizione.Text = If(rs.EOF, "", NullotoVuoto(rs.Fields("descrizione").Value))
        rs.Close()
        ' Each component is joined to its part in magazz, and the database computes totale as
        ' quantity times the part cost; a component whose part is missing gets null part columns.
        ' The 3,3 are the numeric values of adOpenStatic and adLockOptimistic.
        rs.Open("select composti.id,magazz.codice,magazz.descrizione,magazz.um1,composti.quantità,magazz.costo,composti.quantità*magazz.costo as totale from composti " &
            "left join magazz on magazz.id=composti.idparte where idarticolo=" & IdArticolo & " order by composti.id", Conn, 3, 3)
        RiempiGrigliaFromRst(rs, griglia)
        rs.Close()
        ' The composti id stays in the grid, hidden, because deletion reads it from the selected
        ' row.
        griglia.Columns("id").Visible = False
        Dim totale As Decimal = 0
        ' The cost is summed from the grid cells after loading. For example, rows of 10.00 and
        ' 2.50 give "Costo totale 12.50".
        For Each r As DataGridViewRow In griglia.Rows
            totale += Nulloto0(r.Cells("totale").Value)
        Next
        costototale.Text = "Costo totale " & Format(totale, "0.00")
    End Sub

    Private Sub btn_aggiungi_Click(sender As Object, e As EventArgs) Handles btn_aggiungi.Click
        If IdArticolo = 0 Then Exit Sub
        ' The component is found by code in the same way as the article, so an unknown code stops
        ' the insert.
        Dim idparte As Long = IdDaCodice(componente.Text)
        If idparte = 0 Then
            MsgBox("Componente non trovato", vbExclamation)
            Exit Sub
        End If
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "insert into composti (idarticolo,idparte,quantità) values (?,?,?)"
        cmd.Parameters.Append(cmd.CreateParameter("idarticolo", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, IdArticolo))
        cmd.Parameters.Append(cmd.CreateParameter("idparte", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, idparte))
        ' The parameter name differs from the column name quantità, but only the position of the
        ' question mark matters.
        cmd.Parameters.Append(cmd.CreateParameter("quantita", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 8, CdblX(quantita.Text)))
        cmd.Execute()
        componente.Text = ""
        quantita.Text = ""
        RiempiGriglia()
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        ' Deletes the composti row selected in the grid by its hidden id, then reloads so the
        ' total follows.
        Conn.Execute("delete from composti where id=" & CLng(griglia.CurrentRow.Cells("id").Value))
        RiempiGriglia()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
