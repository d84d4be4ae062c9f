''' <summary>
''' DoubleBuffered is protected on Control, so only a subclass can set it.
''' </summary>
Public Class DoubleBufferedDataGridView
    Inherits DataGridView

    Public Sub New()
        ' Attiva il doppio buffering per migliorare le prestazioni
        Me.DoubleBuffered = True
    End Sub

End Class
