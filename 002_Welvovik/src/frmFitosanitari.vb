Partial Public Class frmFitosanitari
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so the opening form can assign it; the close handler never reads it.
    ''' </summary>
    Public myform As frmArticoloscarico

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

End Class
