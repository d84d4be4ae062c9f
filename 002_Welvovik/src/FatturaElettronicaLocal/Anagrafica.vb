' Holds the registry data of one party for the local electronic invoice: a company or personal
' name, address, VAT and tax codes, recipient code, public-administration reference, contacts,
' professional-register and company-register details. Every field is a string except the
' public-administration flag. The constructor presets the country to IT.
Namespace FatturaElettronicaLocal
    Public Class Anagrafica

        Public Property Denominazione As String
        Public Property Cognome As String
        Public Property Nome As String
        Public Property Indirizzo As String
        Public Property NumeroCivico As String
        Public Property CAP As String
        Public Property Citta As String
        Public Property Provincia As String
        Public Property Nazione As String
        Public Property PartitaIva As String
        Public Property CodiceFiscale As String
        Public Property CodiceDestinatario As String
        Public Property AnagraficaPubblicaAmministrazione As Boolean
        Public Property RiferimentoAmministrazione As String
        Public Property Telefono As String
        Public Property Cellulare As String
        Public Property PEC As String
        Public Property IndirizzoEMail As String
        Public Property AlboProfessionale As String
        Public Property ProvinciaAlbo As String
        Public Property NumeroIscrizioneAlbo As String
        Public Property DataIscrizioneAlbo As String
        Public Property Ufficio As String
        Public Property NumeroREA As String
        Public Property CapitaleSociale As String
        Public Property SocioUnico As String
        Public Property StatoLiquidazione As String






        Sub New()
            Me.Nazione = "IT"
        End Sub

        ''' <summary>
        ''' Parts that are Nothing join as empty strings, and Trim strips only the outer spaces.
        ''' Denominazione "X" alone gives "X", while Denominazione "X" with Nome "Y" and no Cognome
        ''' keeps a double space: "X  Y".
        ''' </summary>
        ReadOnly Property DenominazioneFinale As String
            Get
                Return (Me.Denominazione & " " & Me.Cognome & " " & Me.Nome).Trim
            End Get
        End Property


    End Class

End Namespace
