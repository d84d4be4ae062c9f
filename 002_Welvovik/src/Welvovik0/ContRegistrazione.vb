' Maps a registration header row in contregistrazioni to its causale, its optional centro and its
' detail lines. Each navigation property is tied by name to a scalar column through ForeignKey, so
' renaming such a column requires updating the attribute.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations

Namespace Welvovik0

<Table("contregistrazioni")>
Public Class ContRegistrazione
    <Key>
    Public Property ID As Integer
    Public Property idcausale As Integer
    ''' <summary>
    ''' Nullable, so the centro link is optional, unlike the required idcausale.
    ''' </summary>
    Public Property idCentro As Integer?
    Public Property DataRegistrazione As DateTime
    Public Property DataDocumento As DateTime?
    Public Property NumeroDocumento As String
    Public Property Dati_Documento As String
    Public Property Documenti_collegati As String
    Public Property Documento_madre As Integer
    Public Property note As String
    Public Property idprovenienza As String
    Public Property colore As String
    Public Property giallo As Boolean
    Public Property NomeUTENTE As String
    Public Property TipoBolla As String
    Public Property Descrizione As String
    Public Property IdFatturazione As Integer?
    Public Property protocollo As Integer?
    Public Property registro As String
    Public Property numregistro As Integer?
    Public Property numreg As Integer?
    'FK
    <ForeignKey("idcausale")>
    Public Property ContCausale As ContCausale
    <ForeignKey("idCentro")>
    Public Property ContCentro As ContCentro
    ''' <summary>
    ''' On a collection, the named key is the IdRegistrazione property on ContRegistrazioneDett;
    ''' Overridable allows lazy-loading proxies.
    ''' </summary>
    <ForeignKey("IdRegistrazione")>
    Public Overridable Property ContRegistrazioneDetts As ICollection(Of ContRegistrazioneDett)
End Class

End Namespace
