' Maps rows of VenditeClienteAttivo as plain properties with no logic. No Key attribute is
' declared here, and idcliente is nullable, so a row can exist without a customer id.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("VenditeClienteAttivo")>
Public Class VenditeClienteAttivo
    Public Property id As Integer
    Public Property idcliente As Integer?
    Public Property cassan As Integer
    Public Property sottocassan As Integer
    Public Property clienteattivo As Integer
    Public Property tipooperazione As Integer
    Public Property flagprezzofidelity As Integer
    Public Property fidelity As String
    Public Property nprezzo As Integer
    Public Property preconto As Integer
    Public Property codicefiscale As String
End Class
End Namespace
