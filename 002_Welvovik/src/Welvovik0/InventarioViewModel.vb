' Holds one inventory row as plain properties with no logic of its own. Every numeric and date
' field is nullable, so an unset value stays Nothing rather than reading as zero.
Namespace Welvovik0
Public Class InventarioViewModel
    Public Property Id As Integer?

    Public Property Codice As String

    Public Property CodiceBarre As String

    Public Property Descrizione As String

    Public Property UM1 As String

    Public Property Esistenza1 As Decimal?

    Public Property Costo As Decimal?

    Public Property CostoIvato As Decimal?

    Public Property Prezzo1 As Decimal?

    Public Property Prezzo2 As Decimal?

    Public Property Prezzo3 As Decimal?

    Public Property RicaricaCalcolo1 As Decimal?

    Public Property Prezzo1IE As Decimal?

    Public Property Prezzo2IE As Decimal?

    Public Property Prezzo3IE As Decimal?

    Public Property prezzolistino As Decimal?

    ''' <summary>
    ''' GiacenzaStringa is a separate String, not derived from Esistenza1 or ScortaMassima in this
    ''' class, so any caller setting one must keep the others in step itself.
    ''' </summary>
    Public Property GiacenzaStringa As String

    Public Property ScortaMassima As Decimal?

    Public Property CodiceIva As Integer?

    Public Property Categoria As String

    Public Property Fornitore As String

    Public Property Scaffale As String

    Public Property UltimaDtAc As Date?

    Public Property UltimaDtVe As Date?
End Class
End Namespace
