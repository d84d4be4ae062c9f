Imports System.Xml.Serialization

Namespace FatturaElettronicaLocal
    ''' <summary>
    ''' Dati fissi del cedente per la fattura elettronica e codice di attivazione, salvati in XML
    ''' in ParametriObj.traccia_fe (radice &lt;TracciaFE&gt;).
    ''' </summary>
    <XmlRoot("TracciaFE")>
    Public Class TracciaFE

        ''' <summary>
        ''' The properties carry no attributes, so XmlSerializer writes each as a child element of
        ''' TracciaFE named after the property. A missing element leaves the property Nothing, and
        ''' an empty one gives an empty string.
        ''' </summary>
        Public Property AnnoContabile As String
        Public Property IdCodice As String
        Public Property CodiceControllo As String
        Public Property IdPaese As String
        Public Property IdTrasmittente As String
        Public Property Denominazione As String
        Public Property CodiceFiscale As String
        Public Property Indirizzo As String
        Public Property CAP As String
        Public Property Comune As String
        Public Property Provincia As String
        Public Property Nazione As String
        Public Property EsigibilitaIva As String
        Public Property RegimeFiscale As String
        Public Property CodiceDestinatario As String
        Public Property Ufficio As String
        Public Property NumeroREA As String
        Public Property CapitaleSociale As String
        Public Property SocioUnico As String
        Public Property StatoLiquidazione As String
        Public Property PEC_Cedente As String
        Public Property PEC_SDI As String
        Public Property NomeUtente_PEC_cedente As String
        ''' <summary>
        ''' Serialized like every other property, as element text in the same XML string.
        ''' </summary>
        Public Property Password_PEC_cedente As String
        Public Property ServerSMTP_PEC_cedente As String
        ''' <summary>
        ''' The port is held as text, so it is converted to a number only where it is read.
        ''' </summary>
        Public Property PortaSMTP_PEC_cedente As String

    End Class
End Namespace
