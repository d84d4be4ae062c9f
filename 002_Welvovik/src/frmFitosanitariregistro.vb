Imports ADODB
Public Class frmFitosanitariregistro

    ''' <summary>
    ''' On opening, the range runs from 1 January of the current year to today, in dd/MM/yy, and the
    ''' register is loaded at once.
    ''' </summary>
    Private Sub frmFitosanitariregistro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dal.Text = Format(DateSerial(Year(Today), 1, 1), "dd/MM/yy")
        al.Text = Format(Today, "dd/MM/yy")
        btn_aggiorna_Click(btn_aggiorna, e)
    End Sub

    Private Sub btn_aggiorna_Click(sender As Object, e As EventArgs) Handles btn_aggiorna.Click
        ' Registro dei movimenti scritti dal carico/scarico (FrmArticoloCaricoUscita) e da Frmfitofarmaci.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' Left joins keep register rows whose article or customer no longer matches, with those
        ' columns blank. Ordering by date and then id keeps the moves of one day in insertion
        ' order.
        cmd.CommandText = "select r.id,r.datacaricoscarico,r.tipomov,r.numerodocumento,magazz.codice,magazz.descrizione,magazz.numeroregistrazione,r.quantitacarico,r.quantitascarico,clienti.ragione,clienti.numeropatentinofitosanitari " &
            "from registrocaricoscaricofitofarmaci r left join magazz on magazz.id=r.idarticolo left join clienti on clienti.codice=r.idanagrafica " &
            "where r.datacaricoscarico between ? and ? order by r.datacaricoscarico,r.id"
        ' ADODB parameters are positional, so "dal" must be appended before "al" to match the two
        ' placeholders. Both dates come from the text boxes through DataToMySql.
        cmd.Parameters.Append(cmd.CreateParameter("dal", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 10, DataToMySql(dal.Text)))
        cmd.Parameters.Append(cmd.CreateParameter("al", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 10, DataToMySql(al.Text)))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        RiempiGrigliaFromRst(rs, griglia)
        rs.Close()
        ' The id column stays in the grid but hidden, because the double-click handler reads it.
        griglia.Columns("id").Visible = False
    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' A row index below zero is the header, which opens nothing.
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New Frmfitofarmaci
        f.Id.Text = griglia.Rows(e.RowIndex).Cells("id").Value
        f.ShowDialog()
        f.Dispose()
        ' The register is reloaded after the dialog closes, so changes made in the move form show
        ' up.
        btn_aggiorna_Click(btn_aggiorna, e)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
