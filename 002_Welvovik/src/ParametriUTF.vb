''' <summary>
''' Groups a fixed set of string settings, each preset to a default value that callers may
''' overwrite; the class only stores them and does no validation or formatting.
''' CausaleMovimentazioneCarico and CausaleMovimentazioneScarico hold two separate codes.
''' </summary>
Public Class ParametriUTF
    Public Property CodiceUtenteAbilitato As String = "15XX"
    Public Property CodiceAccise As String = "IT00ABC00000A"
    Public Property CodiceSezioneDoganale As String = "292000"
    Public Property CodiceFiscale As String = "00000000000"
    Public Property ProgressivoSedeUtente As String = "001"
    Public Property CodiceProdottoAccise As String = "E50027111900"
    Public Property CodicePosizioneFiscale As String = "001"
    Public Property VidimazioneRegistro As String = "2012"
    Public Property Protocollo As String = "2421"
    Public Property CausaleMovimentazioneCarico As String = "107"
    Public Property CausaleMovimentazioneScarico As String = "024"
End Class
