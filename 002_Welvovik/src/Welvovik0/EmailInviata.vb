' Logs one sent email as a row holding date, customer, address, subject, success flag and error
' text.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("EmailInviate")>
Public Class EmailInviata

    <Key>
    Public Property ID As Integer
    Public Property Data As DateTime
    Public Property CodCliente As Integer


    ''' <summary>
    ''' This value is not stored in the table. It is read from the linked Cliente, which must be
    ''' loaded, or reading it throws.
    ''' </summary>
    <NotMapped()>
    Public ReadOnly Property Nominativo As String
        Get
            Return Cliente.RagioneRagione2
        End Get
    End Property



    Public Property IndirizzoEmail As String
    Public Property Subject As String
    Public Property Esito As Boolean
    Public Property ErrorMessage As String

    ''' <summary>
    ''' The customer is resolved through CodCliente.
    ''' </summary>
    <ForeignKey("CodCliente")>
    Public Overridable Property Cliente As Cliente


End Class
End Namespace
