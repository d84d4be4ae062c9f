' Carries one startup record as plain properties, with no validation or behavior.
Imports System

Public Class AvvioWelvovik

    Public Property id As Integer

    Public Property Data As Date

    Public Property NomeSoftware As String

    Public Property RagioneSoc As String

    Public Property Citta As String

    Public Property PartitaIva As String

    Public Property Terminale As String

    Public Property Blocco As Boolean

    Public Property BloccoTotale As Boolean

    ''' <summary>
    ''' Nullable, so unlike id, Data and both flags it can stay unset instead of defaulting.
    ''' </summary>
    Public Property AnnoFatturaElettronica As System.Nullable(Of Integer)

    Public Property JsonString As String

End Class
