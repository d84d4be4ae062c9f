' One line of an account statement: row kind, dates, document type and number, notes and amount,
' with no behaviour.
Imports System.Data.Entity

Namespace Welvovik0
Public Class EstrattoContoRecord
    Public Property TipoRiga As Integer


    Public Property Data As DateTime

    Public Property Tipo As String
    Public Property TipoDocumento As String
    Public Property DataDocumento As DateTime
    Public Property NumDoc As String
    Public Property Note As String

    Public Property Importo As Decimal


End Class
End Namespace
