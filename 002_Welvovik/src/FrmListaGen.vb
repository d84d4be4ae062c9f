Public Class FrmListaGen

    ''' <summary>
    ''' Il valore della prima colonna della riga scelta va nel controllo che ha aperto l'elenco
    ''' (ActControl), che poi riceve il fuoco.
    ''' </summary>
    Private Sub Scegli(riga As Integer)
        If riga < 0 Or riga >= Lista.RowCount Then Exit Sub
        If Not IsNothing(ActControl) Then
            ActControl.Text = Convert.ToString(Lista.Item(0, riga).Value)
            ActControl.Focus()
        End If
        Me.Close()
    End Sub

    Private Sub Lista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Lista.CellDoubleClick
        Scegli(e.RowIndex)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Invio sceglie la riga corrente (la griglia altrimenti lo userebbe per scendere di riga).
        If keyData = Keys.Enter And Not IsNothing(Lista.CurrentRow) Then
            Scegli(Lista.CurrentRow.Index)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub FrmListaGen_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
