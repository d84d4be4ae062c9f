Imports System.Data.Common
Imports System.Data.Entity

Namespace Welvovik0
  ''' <summary>
  ''' Entity Framework context for the "WelvovikDB" connection string; each DbSet maps one entity to
  ''' its table.
  ''' </summary>
  Public Class DBWelvovik
    Inherits DbContext

    Public Sub New()
    ' The "name=" form requires a "WelvovikDB" entry in the config file; without it the context
    ' throws instead of creating a database by convention.
    MyBase.New("name=WelvovikDB")
      ' Because of this, the schema must already exist in the database; no tables are ever created
      ' or migrated from here.
      Database.SetInitializer(Of DBWelvovik)(Nothing) ' this command will prevent generating default tables/Migrations of the parent library
      Configuration.ValidateOnSaveEnabled = False
      'Altrimenti non ricava i Riferimenti dalle tabelle nell importazione dei dati firebird: tipo in ordinedett.ordine
    End Sub

    ''' <summary>
    ''' Builds an EntityConnection from the same "WelvovikDB" entry as the context; the caller owns
    ''' the returned connection and must open and dispose it.
    ''' </summary>
    Public Shared Function GetSqlConnection() As DbConnection

      Dim connStr As New System.Data.EntityClient.EntityConnectionStringBuilder
      ' Returns Nothing when the entry is missing, so the next line then fails with a
      ' NullReferenceException.
      Dim mm = System.Configuration.ConfigurationManager.ConnectionStrings("WelvovikDB")
      connStr.Provider = mm.ProviderName
      connStr.ProviderConnectionString = mm.ConnectionString
      ' These model resources must be embedded in the assembly, or the connection fails when it is
      ' opened.
      connStr.Metadata = "res://*/Models.TestModel.csdl|res://*/Models.TestModel.ssdl|res://*/Models.TestModel.msl"
      Return New System.Data.EntityClient.EntityConnection(connStr.ToString)

    End Function


    Public Overridable Property TabelleJsonCampos As DbSet(Of Welvovik.Welvovik0.TabelleJsonCampo)
    Public Overridable Property CausaleMovimentos As DbSet(Of Welvovik.Welvovik0.CausaleMovimento)
    Public Overridable Property Categorias As DbSet(Of Welvovik.Welvovik0.Categoria)
    Public Overridable Property Fidelitys As DbSet(Of Welvovik.Welvovik0.Fidelity)
    Public Overridable Property FidelityAnagraficas As DbSet(Of Welvovik.Welvovik0.FidelityAnagrafica)
    Public Overridable Property VenditeClienteAttivos As DbSet(Of Welvovik.Welvovik0.VenditeClienteAttivo)
    Public Overridable Property Pagamentos As DbSet(Of Welvovik.Welvovik0.Pagamento)
    Public Overridable Property EmailInviatas As DbSet(Of Welvovik.Welvovik0.EmailInviata)
    Public Overridable Property ContFatturaPagamentos As DbSet(Of Welvovik.Welvovik0.ContFatturaPagamento)
    Public Overridable Property Progressivo1s As DbSet(Of Welvovik.Welvovik0.Progressivo1)
    Public Overridable Property UtfProgressivos As DbSet(Of Welvovik.Welvovik0.UtfProgressivo)
    Public Overridable Property ParametriObjs As DbSet(Of Welvovik.Welvovik0.ParametriObj)
    Public Overridable Property LarghezzaColonnas As DbSet(Of Welvovik.Welvovik0.LarghezzaColonna)
    Public Overridable Property Partitarios As DbSet(Of Welvovik.Welvovik0.Partitario)
    Public Overridable Property PartitarioPags As DbSet(Of Welvovik.Welvovik0.PartitarioPag)
    Public Overridable Property Fatturas As DbSet(Of Welvovik.Welvovik0.Fattura)
    Public Overridable Property FatturaDetts As DbSet(Of Welvovik.Welvovik0.FatturaDett)
    Public Overridable Property EstrazioneGiornalieras As DbSet(Of Welvovik.Welvovik0.EstrazioneGiornaliera)
    Public Overridable Property ParametriPerPCs As DbSet(Of Welvovik.Welvovik0.ParametriPerPC)
    Public Overridable Property ArticoloBarres As DbSet(Of Welvovik.Welvovik0.ArticoloBarre)
    Public Overridable Property MagazzTaglias As DbSet(Of Welvovik.Welvovik0.MagazzTaglia)
    Public Overridable Property Venditas As DbSet(Of Welvovik.Welvovik0.Vendita)
    Public Overridable Property NomiUtentis As DbSet(Of Welvovik.Welvovik0.NomiUtenti)
    Public Overridable Property ChiamateHomes As DbSet(Of Welvovik.Welvovik0.ChiamateHome)
    Public Overridable Property ChatHomes As DbSet(Of Welvovik.Welvovik0.ChatHome)
    Public Overridable Property Storicos As DbSet(Of Welvovik.Welvovik0.Storico)
    Public Overridable Property Compostos As DbSet(Of Welvovik.Welvovik0.Composto)
    Public Overridable Property Magazzs As DbSet(Of Welvovik.Welvovik0.Magazz)
    Public Overridable Property Clientes As DbSet(Of Welvovik.Welvovik0.Cliente)
    Public Overridable Property Ordines As DbSet(Of Welvovik.Welvovik0.Ordine)
    Public Overridable Property OrdineDetts As DbSet(Of Welvovik.Welvovik0.OrdineDett)
    Public Overridable Property CodiceIvas As DbSet(Of Welvovik.Welvovik0.CodiceIva)
    Public Overridable Property ContCausales As DbSet(Of Welvovik.Welvovik0.ContCausale)
    Public Overridable Property ContCausaleDetts As DbSet(Of Welvovik.Welvovik0.ContCausaleDett)
    Public Overridable Property ContPianos As DbSet(Of Welvovik.Welvovik0.ContPiano)
    Public Overridable Property ContRegistraziones As DbSet(Of Welvovik.Welvovik0.ContRegistrazione)
    Public Overridable Property ContRegistrazioneDetts As DbSet(Of Welvovik.Welvovik0.ContRegistrazioneDett)
    Public Overridable Property ContCentros As DbSet(Of Welvovik.Welvovik0.ContCentro)

  End Class

End Namespace
