' Maps rows of the magazztaglie table: a stock quantity held for one size and colour, with a row
' number and barcode.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Newtonsoft.Json
Namespace Welvovik0
<Table("magazztaglie")> Public Class MagazzTaglia
	<Key()>
	Public Property id As Integer
	''' <summary>
	''' Nullable, so a row can exist with no linked article.
	''' </summary>
	Public Property idarticolo As Integer?
	Public Property taglia As String
	Public Property colore As String
	Public Property quantita As Single
	Public Property riga As Integer
	Public Property codicebarre As String
End Class
End Namespace
