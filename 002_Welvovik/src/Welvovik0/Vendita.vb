' Maps rows of the Vendite table. Each row adds till and document identifiers, costs, alternative
' prices and transport data to the line fields and price calculations it inherits from
' VenditaBase. IdPos is the key, because the base class declares none.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Newtonsoft.Json
Namespace Welvovik0
<Table("Vendite")> Public Class Vendita
	Inherits VenditaBase
	<Key()>
	Public Property IdPos As Integer
	Public Property Cassan As Integer
	Public Property SottoCassaN As Integer
	Public Property TipoOperazione As Integer
	''' <summary>
	''' The nullable columns below may be empty in stored rows, so readers need GetValueOrDefault or
	''' HasValue before using them.
	''' </summary>
	Public Property CodFornitoreDa As Integer?
	Public Property Bancalen As Integer?
	Public Property Bancalepeso As Single?
	Public Property Quantitàlorda As Single?
	Public Property Colli As Integer?
	Public Property Costo As Decimal?
	Public Property Prezzo1 As Decimal?
	Public Property Prezzo2 As Decimal?
	Public Property Prezzo3 As Decimal?
	Public Property CostoInventario As Decimal?
	Public Property SpeseTrasporto As Decimal?
	Public Property SpeseVarie As Decimal?
	Public Property Iddocumentoriferimento As Integer?
	Public Property Idfatturearticoli As Integer?
	Public Property Iddocumentofatturearticoli As Integer?
	Public Property Note As String
	Public Property Prezzointero As Decimal?
	Public Property Promozione As Integer?
	Public Property TaraCollo As Single?         'tara collo
	Public Property Provvigione As Decimal?   'provvigione su fatturato inserito manualmente al carico
	Public Property NumeroSeriale As String

	''' <summary>
	''' Three states: Nothing, True or False.
	''' </summary>
	Public Property BloccoRicarica As Boolean?
End Class
End Namespace
