Imports ADODB
''' <summary>
''' Edits one row of the riparazioni table. The text of Id decides the mode: a nonzero Id loads that
''' row when the form opens, and a zero Id starts a new repair sheet. Save writes every field back
''' by id.
''' </summary>
Public Class Frmriparazione
    ''' <summary>
    ''' Table name used by the load queries and by the creation of the empty row on save.
    ''' </summary>
    Dim mytabella As String = "riparazioni"

    Private Sub Frmriparazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Dates are written only when IsDate accepts the stored value, so a null date leaves its
        ' box as it was.
        If Val(Id.Text) <> 0 Then
            Dim rs As New Recordset
            rs.Open("select * from " & mytabella & " where id=" & CdblX(Id.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                nriparazione.Text = NullotoVuoto(rs.Fields("nriparazione").Value)
                If IsDate(rs.Fields("data").Value) Then data.Text = Format(rs.Fields("data").Value, "dd/MM/yy")
                codcli.Text = NullotoVuoto(rs.Fields("codcli").Value)
                riferimento.Text = NullotoVuoto(rs.Fields("riferimento").Value)
                descrizione.Text = NullotoVuoto(rs.Fields("descrizione").Value)
                If IsDate(rs.Fields("datariparazione").Value) Then datariparazione.Text = Format(rs.Fields("datariparazione").Value, "dd/MM/yy")
                If IsDate(rs.Fields("dataritiro").Value) Then dataritiro.Text = Format(rs.Fields("dataritiro").Value, "dd/MM/yy")
            End If
            rs.Close()
        Else
            ' Nuova scheda: il numero segue l'ultimo dell'anno (l'etichetta riporta numero/.../anno).
            data.Text = Format(Today, "dd/MM/yy")
            Dim rs As New Recordset
            ' The next number is the highest one among this year's rows plus one, so numbering
            ' restarts each year. For example, if this year's top is 41, the new sheet gets 42.
            rs.Open("select max(nriparazione) from " & mytabella & " where year(data)=" & Year(Today), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            nriparazione.Text = Nulloto0(rs.Fields(0).Value) + 1
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Turns a typed date into a Date, or into DBNull so the column is set to NULL. For example, an
    ''' empty dataritiro box clears the stored date instead of failing the conversion.
    ''' </summary>
    Private Function DataParametro(testo As String) As Object
        If IsDate(testo) Then Return CDate(testo)
        Return DBNull.Value
    End Function

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        ' A new sheet is saved in two steps. RecordVuotoMysql supplies the id, which is kept in
        ' Id, and then the update below fills that row.
        If Val(Id.Text) = 0 Then Id.Text = RecordVuotoMysql(mytabella, Conn, "id", 0)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' The ? placeholders are positional, so the parameters must be appended in exactly this
        ' order, with id last.
        cmd.CommandText = "update riparazioni set nriparazione=?,data=?,codcli=?,riferimento=?,descrizione=?,datariparazione=?,dataritiro=? where id=?"
        cmd.Parameters.Append(cmd.CreateParameter("nriparazione", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, CInt(CdblX(nriparazione.Text))))
        cmd.Parameters.Append(cmd.CreateParameter("data", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 8, DataParametro(data.Text)))
        cmd.Parameters.Append(cmd.CreateParameter("codcli", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, codcli.Text))
        cmd.Parameters.Append(cmd.CreateParameter("riferimento", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, riferimento.Text))
        ' The size follows the text length plus one, so an empty description still gets a nonzero
        ' parameter size.
        cmd.Parameters.Append(cmd.CreateParameter("descrizione", DataTypeEnum.adLongVarWChar, ParameterDirectionEnum.adParamInput, Len(descrizione.Text) + 1, descrizione.Text))
        cmd.Parameters.Append(cmd.CreateParameter("datariparazione", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 8, DataParametro(datariparazione.Text)))
        cmd.Parameters.Append(cmd.CreateParameter("dataritiro", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 8, DataParametro(dataritiro.Text)))
        cmd.Parameters.Append(cmd.CreateParameter("id", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, CInt(CdblX(Id.Text))))
        cmd.Execute()
        ' The form closes right after the update, with no confirmation message.
        Me.Close()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
