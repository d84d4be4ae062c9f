' Maps one invoice line to the fattureArticoli table through data-annotation attributes, adding
' the key, the parent Fattura link through NumRecdati, and packaging data to the fields it
' inherits from VenditaBase. TipoCessionePrestazione is computed from the inherited Descrizione
' and is never stored.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace Welvovik0
<Table("fattureArticoli")>
Public Class FatturaDett
    Inherits VenditaBase

    <Key>
    Public Property Idpos As Integer
    Public Property NumRecdati As Integer
    Public Property IdPosVendita As Integer
    Public Property codcliente As Integer?
    Public Property numdoc As String
    Public Property Provvigione As Single?
    Public Property NumeroSeriale As String
    Public Property colli As Integer?
    Public Property taracollo As Single?
    Public Property bancalen As Integer?
    Public Property bancalepeso As Single?
    Public Property TempModifica As Integer?
    Public Property flagDaEliminare As Boolean?
    ' -- Campo relativo a documenti (Fatture allegato) di un fornitore
    Public Property codfornitoreda As Integer?

    <NotMapped>
    Public ReadOnly Property TipoCessionePrestazione As String
        Get
            Dim ris As String

            Dim Lista As New List(Of String) From {
                "Spese di trasporto",
                "Spese d'imballo",
                "Spese accessorie"
            }

            ' Matching is exact and case-sensitive. "Spese di trasporto" yields "AC", but "spese
            ' di trasporto" or a value with trailing spaces does not.
            If Lista.Contains(Descrizione) Then
                ris = "AC"
            Else

            End If

            Return ris
        End Get
    End Property

    <ForeignKey("NumRecdati")>
    <JsonIgnore>
    Public Overridable Property Fattura As Fattura

    ''' <summary>
    ''' Shadows hides the base class's Magazz so that this line's article link, keyed on IdArticolo,
    ''' is declared here. JsonIgnore keeps it out of serialized JSON.
    ''' </summary>
    <ForeignKey("IdArticolo")>
    <JsonIgnore>
    Public Overridable Shadows Property Magazz As Magazz

End Class
End Namespace
