' Maps two database tables through data annotations: customer records in one table and point
' movements in the other.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
''' <summary>
''' The Table attribute binds each class to the named table, whatever the class name is.
''' </summary>
<Table("FidelityAnagrafica")>
Public Class FidelityAnagrafica
    Public Property id As Integer
    Public Property barcode As String
    Public Property telefono As String
    Public Property cap As String
    Public Property nominativo As String
    Public Property email As String
End Class

''' <summary>
''' Rows relate to a customer only through a matching barcode string, since no foreign key or
''' navigation property is declared.
''' </summary>
<Table("Fidelity")>
Public Class Fidelity
    Public Property id As Integer
    Public Property data As Date
    Public Property barcode As String
    Public Property importo As Double
    Public Property punti As Integer
    Public Property noperazione As Integer
    Public Property puntovendita As String
    Public Property puntiutilizzati As Integer
End Class
End Namespace
