Imports ADODB

''' <summary>
''' Servizio > Avanzate (solo amministratore, dopo frmlogin1): elenco delle tabelle dell'archivio;
''' la tabella scelta si modifica in frmAvanzateGriglia.
''' </summary>
Public Class FrmAvanzate

    ''' <summary>
    ''' Escape closes the form, as the Chiudi button does.
    ''' </summary>
    Private Sub FrmAvanzate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmAvanzate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rs As New ADODB.Recordset
        Tabelle.Items.Clear()
        ' Each row of "show tables" holds one table name in its first field, and the names are
        ' added to the list in the order returned.
        rs.Open("show tables", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            Tabelle.Items.Add(rs.Fields(0).Value.ToString)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub btn_modifica_Click(sender As Object, e As EventArgs) Handles btn_modifica.Click, Tabelle.DoubleClick
        ' With no table selected, both the button and a double click on the list do nothing.
        If Tabelle.SelectedItem Is Nothing Then Exit Sub
        With New frmAvanzateGriglia
            .mytabella = Tabelle.SelectedItem.ToString
            .Text = "Modifica tabella (" & .mytabella & ")"
            ' The grid form opens modally and is disposed after it returns, because a form shown
            ' with ShowDialog is not disposed when it closes.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
