Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations

Namespace Welvovik0
''' <summary>
''' Each row is one ledger line; Nrata tells apart the installments of the same document.
''' </summary>
<Table("partitarioclienti")>
Public Class Partitario
    <Key>
    Public Property Idnum As Integer
    Public Property codcliente As Integer?
    Public Property data As DateTime?
    Public Property orario As DateTime?
    Public Property Totale As Decimal?
    Public Property numdoc As String
    Public Property tipodocumento As String

    Public Property Operatore As String

    ''' <summary>
    ''' Data di scadenza della riga presente nell'estratto conto
    ''' </summary>
    Public Property Scadenza As DateTime?

    ''' <summary>
    ''' Importo pagato
    ''' </summary>
    Public Property Pagato As Decimal?

    ''' <summary>
    ''' Lettera rata
    ''' </summary>
    Public Property Nrata As String
    ''' <summary>
    ''' Totale del documento
    ''' </summary>
    Public Property TotaleDoc As Decimal?
    Public Property note As String
    Public Property Note1 As String
    Public Property ProtocolloFatture As String

    Public Property CodPagamento As Integer?

    Public Property cig As String
    Public Property iddocumento As Integer?
    Public Property documentofile As String
    Public Property tipo As String

    ''' <summary>
    ''' Nome del file XML del documento corrispondente
    ''' </summary>
    Public Property XML As String

    Public Property NomeFileXML As String

    ''' <summary>
    ''' codcliente is nullable, so Cliente may be Nothing.
    ''' </summary>
    <ForeignKey("codcliente")>
    Public Overridable Property Cliente As Cliente
    ''' <summary>
    ''' idpartita names the column on PartitarioPag, not a property here, so this collection holds
    ''' the payments pointing at Idnum.
    ''' </summary>
    <ForeignKey("idpartita")>
    Public Overridable Property PartitarioPags As ICollection(Of PartitarioPag)

End Class
End Namespace
