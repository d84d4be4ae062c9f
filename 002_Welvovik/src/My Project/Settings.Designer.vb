Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' Impostazioni dell'applicazione (sezione applicationSettings/Welvovik.My.MySettings di
    ''' Welvovik.exe.config); senza la voce nel file vale il valore predefinito.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo del servizio VIES di controllo della partita IVA (eu.europa.ec.checkVatService).
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ec.europa.eu/taxation_customs/vies/services/checkVatService")>  _
        Public ReadOnly Property WelvovikNMySql_eu_europa_ec_checkVatService() As String
            Get
                Return CType(Me("WelvovikNMySql_eu_europa_ec_checkVatService"), String)
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo del file aggt.xlsx di Aggiorna Tabacchi > Via FTP Excel.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://downloads.example/archivio/aggt.xlsx")>  _
        Public ReadOnly Property UrlArchivioTabacchiExcel() As String
            Get
                Return CType(Me("UrlArchivioTabacchiExcel"), String)
            End Get
        End Property

        ''' <summary>
        ''' Host che HaveInternetConnection interroga con un ping per sapere se c'è connessione.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("www.google.com")>  _
        Public ReadOnly Property HostControlloConnessione() As String
            Get
                Return CType(Me("HostControlloConnessione"), String)
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo della cartella da cui i comandi di Servizio > Download library scaricano i loro file.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8089/library/")>  _
        Public ReadOnly Property UrlDownloadLibrary() As String
            Get
                Return CType(Me("UrlDownloadLibrary"), String)
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo del servizio che risponde con l'IP pubblico (Servizio > Ip pubblico/privato).
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8089/ip")>  _
        Public ReadOnly Property UrlIpPubblico() As String
            Get
                Return CType(Me("UrlIpPubblico"), String)
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo del servizio punti Promoshop di Storico > Invia transazioni Promoshop.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/assegna_punti.asp")>  _
        Public ReadOnly Property UrlPromoshop() As String
            Get
                Return CType(Me("UrlPromoshop"), String)
            End Get
        End Property

        ''' <summary>
        ''' Indirizzo delle API v2 di FattureInCloud (Invio a FattureInCloud Auth2).
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api-v2.fattureincloud.it")>  _
        Public ReadOnly Property UrlFattureInCloudApi() As String
            Get
                Return CType(Me("UrlFattureInCloudApi"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Welvovik.My.MySettings
            Get
                Return Global.Welvovik.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
