' Maps one detail line of a registration in contregistrazionidett, linking it to its header, to a
' ContPiano entry by Codice and optionally to a Cliente by SottoConto.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations

Namespace Welvovik0

<Table("contregistrazionidett")>
Public Class ContRegistrazioneDett
    <Key>
    Public Property ID As Integer
    Public Property IdRegistrazione As Integer
    Public Property Codice As String
    Public Property SottoConto As Integer?
    Public Property ImportoDare As Decimal
    Public Property ImportoAvere As Decimal
    Public Property TipoSottoconto As String
    Public Property Incasso As Decimal?
    Public Property NoteR As String
    <ForeignKey("Codice")>
    Public Property ContPiano As ContPiano
    ''' <summary>
    ''' SottoConto is nullable, so a line with no value carries no Cliente.
    ''' </summary>
    <ForeignKey("SottoConto")>
    Public Property Cliente As Cliente
    <ForeignKey("IdRegistrazione")>
    Public Property ContRegistrazione As ContRegistrazione
End Class

End Namespace
