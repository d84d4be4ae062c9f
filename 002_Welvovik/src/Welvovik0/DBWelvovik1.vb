' Defines the Entity Framework DbContext for the WelvovikDB1 configuration entry, with one DbSet
' per entity type for querying and saving. The constructor turns off database initialization and
' save-time validation. The shared GetSqlConnection reads the same entry to build an
' EntityConnection with the model's metadata paths.
Imports System.Data.Common
Imports System.Data.Entity
Imports System.Configuration
Imports System.Data.EntityClient
Namespace Welvovik0
    Public Class DBWelvovik1
        Inherits DbContext
        Public Sub New()
            ' The "name=" form requires a connection string named WelvovikDB1 in the config file;
            ' without it the context fails to construct.
            MyBase.New("name=WelvovikDB1")
            ' Passing Nothing disables every initializer, so EF never creates or alters the
            ' database, and the schema must already match the entity types.
            Database.SetInitializer(Of DBWelvovik1)(Nothing)
            ' With validation off, SaveChanges skips entity validation, and bad values are
            ' rejected only by the database, if at all.
            Me.Configuration.ValidateOnSaveEnabled = False
        End Sub
        ''' <summary>
        ''' DbContext finds these public DbSet properties and fills them when it is constructed, and
        ''' Overridable lets a derived class replace them.
        ''' </summary>
        Public Overridable Property ParametriObjs() As DbSet(Of ParametriObj)
        Public Overridable Property LarghezzaColonnas() As DbSet(Of LarghezzaColonna)
        Public Overridable Property Partitarios() As DbSet(Of Partitario)
        Public Overridable Property PartitarioPags() As DbSet(Of PartitarioPag)
        Public Overridable Property Fatturas() As DbSet(Of Fattura)
        Public Overridable Property FatturaDetts() As DbSet(Of FatturaDett)
        Public Overridable Property ParametriPerPCs() As DbSet(Of ParametriPerPC)
        Public Overridable Property ArticoloBarres() As DbSet(Of ArticoloBarre)
        Public Overridable Property MagazzTaglias() As DbSet(Of MagazzTaglia)
        Public Overridable Property Venditas() As DbSet(Of Vendita)
        Public Overridable Property ChiamateHomes() As DbSet(Of ChiamateHome)
        Public Overridable Property Storicos() As DbSet(Of Storico)
        Public Overridable Property Magazzs() As DbSet(Of Magazz)
        Public Overridable Property Clientes() As DbSet(Of Cliente)
        Public Overridable Property Ordines() As DbSet(Of Ordine)
        Public Overridable Property OrdineDetts() As DbSet(Of OrdineDett)
        Public Overridable Property CodiceIvas() As DbSet(Of CodiceIva)
        Public Overridable Property ContCausales() As DbSet(Of ContCausale)
        Public Overridable Property ContCausaleDetts() As DbSet(Of ContCausaleDett)
        Public Overridable Property ContPianos() As DbSet(Of ContPiano)
        Public Overridable Property ContRegistraziones() As DbSet(Of ContRegistrazione)
        Public Overridable Property ContRegistrazioneDetts() As DbSet(Of ContRegistrazioneDett)
        Public Overridable Property ContCentros() As DbSet(Of ContCentro)


        Public Shared Function GetSqlConnection() As DbConnection
            Dim sqlBuilder As New EntityConnectionStringBuilder()
            ' This reads "WelvovikDB1", as the constructor does; if the entry is
            ' missing, css is Nothing and the next line throws.
            Dim css = ConfigurationManager.ConnectionStrings("WelvovikDB1")
            ' Set the Provider name.
            sqlBuilder.Provider = css.ProviderName

            ' Set the provider-specific connection string.
            sqlBuilder.ProviderConnectionString = css.ConnectionString

            sqlBuilder.Metadata = "res://*/Models.TestModel.csdl|" +
                                  "res://*/Models.TestModel.ssdl|" +
                                  "res://*/Models.TestModel.msl"
            ' The EntityConnection is returned unopened, and the caller must open and dispose it.
            Return New EntityConnection(sqlBuilder.ToString())
        End Function
    End Class


End Namespace
