' Maps a file attached to a row of some other table, found through the TabellaCollegata name
' together with the IDPrimario key rather than a declared foreign key.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("documenticollegati")>
Public Class DocumentoCollegato
    <Key>
    Public Property ID As Integer
    Public Property IDPrimario As Integer
    Public Property TabellaCollegata As String
    Public Property Descrizione As String
    Public Property Data As Date?
    Public Property Documentofile As String
    ''' <summary>
    ''' File bytes are stored in the row next to the Documentofile text.
    ''' </summary>
    Public Property Immagine As Byte()
End Class
End Namespace
