' Plain data holder for an accounting registration type: an active flag, invoice type and causal
' id, plus three parallel groups of account, subaccount flag and debit/credit field.
Namespace ZenviRaName
''' <summary>
''' Classe per definire il tipo di registrazione
''' contabile
''' </summary>
Public Class TipoRegistrazione

    Public Property Attiva As Boolean

    Public Property TipoFattura As String

    Public Property IdCausale As String

    ''' <summary>
    ''' Properties ending in the same digit (0, 1, 2) form one group.
    ''' </summary>
    Public Property Conto0 As String

    Public Property Sottoconto0 As Boolean

    Public Property DareAvere0 As String

    Public Property Conto1 As String

    Public Property Sottoconto1 As Boolean

    Public Property DareAvere1 As String

    Public Property Conto2 As String

    Public Property Sottoconto2 As Boolean

    Public Property DareAvere2 As String

End Class
End Namespace
