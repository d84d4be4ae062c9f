' Describes one line of a sale grid for JSON serialisation. Most values are plain settable
' properties. Giacenza, Giacenza2, Scaffale and DocumentoFile are read-only pass-throughs to the
' attached Magazz object and yield Nothing while Magazz is unset. Magazz itself is ignored by the
' serialiser, so the output carries those four derived values but not the object they come from.
Imports System.Text.Json.Serialization

Namespace Welvovik0
Public Class VenditaGrigliaViewModel
    Public Property IdPos As Integer
    Public Property IdArticolo As Integer?
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property UM As String
    ''' <summary>
    ''' Quantità in pezzi singoli
    ''' </summary>
    Public Property Quantità As Decimal
    Public Property Quantità2 As Decimal
    Public Property Prezzo_Unitario As Decimal
    Public Property Sconto1 As Decimal
    Public Property Sconto2 As Decimal
    Public Property Sconto3 As Decimal
    Public Property Sconto4 As Decimal
    ''' <summary>
    ''' ScontoStringa, Sconto1 to Sconto4 and PrezzoTotale are stored as given, and this class never
    ''' computes any of them from the others.
    ''' </summary>
    Public Property ScontoStringa As String
    Public Property PrezzoTotale As Decimal
    Public Property Aliquota As Integer?
    ''' <summary>
    ''' Reads from Magazz on every access, so assigning a different Magazz changes the reported
    ''' stock without touching any other property.
    ''' </summary>
    Public ReadOnly Property Giacenza As Decimal?
        Get
            If Magazz Is Nothing Then Return Nothing
            Return Magazz.Esistenza1
        End Get
    End Property
    Public ReadOnly Property Giacenza2 As Decimal?
        Get
            If Magazz Is Nothing Then Return Nothing
            Return Magazz.Esistenza2
        End Get
    End Property
    Public Property Provvigione As Decimal?
    Public Property NumeroSeriale As String

    Public Property ScontoValore As Decimal?
    Public Property Colli As Integer?
    Public ReadOnly Property Scaffale As String
        Get
            If Magazz Is Nothing Then Return Nothing
            Return Magazz.Scaffale
        End Get
    End Property
    Public Property Lotto As String
    Public Property SubLotto As String
    Public Property DataScadenza As Date?
    Public Property Taglia As String
    Public ReadOnly Property DocumentoFile As String
        Get
            If Magazz Is Nothing Then Return Nothing
            Return Magazz.documentofile
        End Get
    End Property

    Public Property Iddocumentofatturearticoli As Integer?

    ''' <summary>
    ''' System.Text.Json skips this property, but the read-only properties above are still written
    ''' because they are evaluated against it during serialisation.
    ''' </summary>
    <JsonIgnore>
    Public Property Magazz As Magazz

End Class
End Namespace
