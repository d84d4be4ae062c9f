Imports System.Data.Entity

''' <summary>
''' List of the invoices issued in the current year; a double click shows the invoice's lines.
''' </summary>
Public Class frmFatturaelenco
    Private Sub frmFatturaelenco_Load(sender As Object, e As EventArgs) Handles Me.Load
        Flag = "155"
        Dim dal As Date = New Date(Today.Year, 1, 1)
        Using db As New Welvovik0.DBWelvovik
            griglia.DataSource = db.Fatturas.Where(Function(x) x.tipomovimento = 0 And x.Datadoc >= dal And (x.TipoDocumento = "IMMEDIATA" Or x.TipoDocumento = "DIFFERITA")).
                Include(Function(x) x.Cliente).OrderBy(Function(x) x.Datadoc).ToList.
                Select(Function(x) New With {.id = x.idnumber, .Data = x.Datadoc, .Numero = x.nfattura_completo, .Cliente = x.Cliente?.ragione, .Totale = x.totalefattura}).ToList
        End Using
        griglia.Columns("id").Visible = False
    End Sub
End Class
