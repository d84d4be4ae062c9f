Partial Module mylibreria
    ' Valori di TestoG.Tipo come li chiama il Designer di FrmRiepilogativa.
    Public Enum Tipo_Set As Short
        testo = 0
        data = 1
    End Enum

    ' Il valore della cella corrente nel CellValueChanged di una griglia: Mono solleva l'evento per
    ' la riga nuova prima che diventi una riga, e lì una sua cella non dà valore; una copia della
    ' cella, fuori dalla griglia, dà quel che è stato scritto.
    Public Function ValoreCellaCorrente(griglia As System.Windows.Forms.DataGridView) As Object
        If griglia.CurrentRow.IsNewRow Then Return CType(griglia.CurrentCell.Clone, System.Windows.Forms.DataGridViewCell).Value
        Return griglia.CurrentCell.Value
    End Function
End Module
