Imports Welvovik.Welvovik0

''' <summary>
''' "Richiama lista articoli da altro terminale": lists the open lists of the other terminals
''' (same operation type) and copies the chosen one into the list of this terminal.
''' </summary>
Partial Public Class frmarticolorichiamalista
    Inherits System.Windows.Forms.Form

    Private Sub frmarticolorichiamalista_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Columns are rebuilt on each load, so columns from the designer are dropped.
        griglia.Columns.Clear()
        For Each c As String In {"Terminale", "Sottocassa", "Righe", "Quantità"}
            griglia.Columns.Add(c, c)
        Next
        Dim rs As New ADODB.Recordset
        ' One grid row per terminal and sub-till of the same operation type, excluding this
        ' terminal and sub-till numbers of 99 and above, with the line count and total quantity.
        rs.Open("select cassan, sottocassan, count(*) as righe, sum(quantità) as q from vendite where tipooperazione=" & TipoOperazioneV_A & " and cassan<>" & Cassan & " and sottocassan<99 group by cassan, sottocassan order by cassan, sottocassan", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            ' A null sum shows as 0. The quantity shows up to three decimals, so 2.5 appears as
            ' "2.5".
            griglia.Rows.Add(rs.Fields("cassan").Value, rs.Fields("sottocassan").Value, rs.Fields("righe").Value, Format(Nulloto0(rs.Fields("q").Value), "0.###"))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Both the button and a double-click use the current row, so a header double-click copies
    ''' whatever row is selected.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click, griglia.CellDoubleClick
        If griglia.CurrentRow Is Nothing Then Exit Sub
        ' Cells 0 and 1 hold the terminal and sub-till filled in by Load.
        Dim altracassa As Integer = CInt(griglia.CurrentRow.Cells(0).Value)
        Dim altrasotto As Integer = CInt(griglia.CurrentRow.Cells(1).Value)
        Using db As New DBWelvovik
            ' AsNoTracking returns detached entities, so each one can be added again as a new row.
            ' Ordering by IdPos keeps the original line order.
            Dim L = db.Venditas.AsNoTracking.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = altracassa And x.SottoCassaN = altrasotto).OrderBy(Function(x) x.IdPos).ToList
            For Each nv As Vendita In L
                ' IdPos is reset before adding. The source rows are never removed, so the other
                ' terminal keeps its list.
                nv.IdPos = 0
                nv.Cassan = Cassan
                ' The copy goes to Sottocassan when TipoOperazioneV_A is 1, and to SottocassaCn
                ' otherwise.
                nv.SottoCassaN = IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)
                db.Venditas.Add(nv)
            Next
            db.SaveChanges()
        End Using
        Me.Close()
    End Sub

    Private Sub Bt_annulla_Click(sender As Object, e As EventArgs) Handles Bt_annulla.Click
        Me.Close()
    End Sub

End Class
