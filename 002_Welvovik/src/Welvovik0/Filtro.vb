' Carries search and request values as one object: a command, a date range, a code range, stock
' and order-state flags, credentials and an SQL string. It has no logic, so what each value means
' is decided by whatever code reads it.
Namespace Welvovik0
Public Class Filtro

    Public Property Comando As String

    Public Property PartitaIva As String
    Public Property StringaRandom As String

    ''' <summary>
    ''' Nullable, so an unset date stays Nothing rather than a default date.
    ''' </summary>
    Public Property DallaData As Date?


    Public Property AllaData As Date?
    ''' <summary>
    ''' Non-nullable, so an unset value reads as 0.
    ''' </summary>
    Public Property IdCassaDiretto As Integer
    Public Property ClienteAttivo As Integer

    Public Property Codice As String
    Public Property CodiceBarre As String
    Public Property Descrizione As String
    Public Property DaCodice As String
    Public Property ACodice As String
    Public Property CodFornitore As Integer
    Public Property Categoria As String
    Public Property Stagione As String
    ''' <summary>
    ''' These three flags are independent, so any combination can be set at once.
    ''' </summary>
    Public Property Minore0 As Boolean
    Public Property Uguale0 As Boolean
    Public Property Maggiore0 As Boolean


    Public Property Numero As Integer

    Public Property Tipo As Integer
    Public Property StringaRicerca As String


    Public Property ID As Integer

    Public Property IdCliente As Integer

    Public Property VisualizzaOrdiniAperti As Boolean
    Public Property Accettati As Boolean
    Public Property NonAccettati As Boolean
    Public Property Sospesi As Boolean
    Public Property NonSospesi As Boolean
    Public Property VisualizzaOrdiniChiusi As Boolean
    Public Property SoloDiQuestAnno As Boolean
    Public Property Riferimento As String

    Public Property StringaSql As String

    Public Property NomeUtente As String

    Public Property Password As String

    Public Property IdentificativoPC As Integer

    Public Property Records As String

End Class
End Namespace
