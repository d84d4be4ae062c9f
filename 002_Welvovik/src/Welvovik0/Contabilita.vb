' Maps the accounting tables as annotated entities. ContCausale owns ContCausaleDett rows joined
' on idcausale, and each detail row points to a ContPiano through its Codice string.
' ContCentroRegistrazione ties a registration detail to a ContCentro only by plain integer IDs,
' with no navigation properties.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("contcentroRegistrazioni")>
Public Class ContCentroRegistrazione
    <Key>
    Public Property ID As Integer
    Public Property idContRegistrazioneDett As Integer
    Public Property idContCentro As Integer
    ''' <summary>
    ''' Percentuale and Importo are stored as separate columns; nothing here derives one from the
    ''' other.
    ''' </summary>
    Public Property Percentuale As Decimal
    Public Property Importo As Decimal
End Class

<Table("contcentri")>
Public Class ContCentro
    <Key>
    Public Property ID As Integer
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property Indirizzo As String
    Public Property Citta As String

    ''' <summary>
    ''' Both bounds are nullable, so a period can be left open, and Attivo is stored on its own
    ''' rather than worked out from these dates.
    ''' </summary>
    Public Property DataInizio As DateTime?
    Public Property DataFine As DateTime?
    Public Property Attivo As Boolean
End Class


<Table("contcausali")>
Public Class ContCausale
    <Key>
    Public Property ID As Integer
    Public Property Descrizione As String
    Public Property Registro As String
    Public Property ContabilitaAnalitica As Boolean
    ''' <summary>
    ''' On a collection, ForeignKey names the key on the dependent side, so idcausale refers to the
    ''' property in ContCausaleDett.
    ''' </summary>
    <ForeignKey("idcausale")>
    Public Overridable Property ContCausaleDetts As ICollection(Of ContCausaleDett)
End Class

<Table("contcausalidett")>
Public Class ContCausaleDett
    <Key>
    Public Property id As Integer
    Public Property idcausale As Integer?

    Public Property Codice As String
    Public Property sezione As String
    Public Property ci As Integer
    Public Property sottoconto As Integer
    ''' <summary>
    ''' The join uses the string Codice rather than an integer ID.
    ''' </summary>
    <ForeignKey("Codice")>
    Public Property ContPiano As ContPiano
End Class
End Namespace
