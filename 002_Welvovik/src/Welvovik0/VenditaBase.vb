' Shared line fields for sale and document rows, plus computed figures that are not stored. The
' discounted unit price applies a value discount spread over the quantity, then up to four
' compounding percentage discounts. Totals multiply that price by the quantity. VAT is added or
' removed using the rate of the linked CodiceIva, found through the Aliquota column. When no
' CodiceIva is loaded, prices come back without any VAT change.
Imports System.ComponentModel.DataAnnotations.Schema
Imports Newtonsoft.Json
Imports OrdercardLibrary
Imports OrdercardLibrary.iWelvovik
Namespace Welvovik0
Public Class VenditaBase
	Public Property Codice As String
	Public Property IdArticolo As Integer?
	Public Property Descrizione As String
	Public Property UM As String
	Public Property Quantità As Decimal
	Public Property Quantità2 As Decimal
	Public Property Sconto1 As Decimal
	Public Property Sconto2 As Decimal
	Public Property Sconto3 As Decimal
	Public Property Sconto4 As Decimal
	Public Property ScontoValore As Decimal?
	Public Property Prezzo_Unitario As Decimal
	Public Property Aliquota As Integer?
	Public Property datascadenza() As Nullable(Of Date)
	Public Property Lotto() As String
	Public Property SubLotto() As String
	Public Property Taglia As String
	Public Property OraScarico As String
	Public Property Pfuvalore As Decimal
	<NotMapped>
	Public ReadOnly Property ScontoStringa As String
		Get
			' Joins the nonzero discounts with "+". For example, 10, 0, 5, 0 gives "10+5".
			Dim stringa As String = ""
			If Me.Sconto1 <> 0 Then stringa = Me.Sconto1.ToString
			If Me.Sconto2 <> 0 Then stringa += "+" & Me.Sconto2.ToString
			If Me.Sconto3 <> 0 Then stringa += "+" & Me.Sconto3.ToString
			If Me.Sconto4 <> 0 Then stringa += "+" & Me.Sconto4.ToString
			Return stringa
		End Get
	End Property
	<NotMapped>
	Public ReadOnly Property ScontoPercComplessivo As Decimal
		Get
			' The discounts compound rather than add: 10 and 20 give 0.9 × 0.8 = 0.72, so the
			' result is 28, not 30.
			Dim totalescontato As Decimal = 1
			totalescontato *= (1 - (Me.Sconto1 / 100))
			totalescontato *= (1 - (Me.Sconto2 / 100))
			totalescontato *= (1 - (Me.Sconto3 / 100))
			totalescontato *= (1 - (Me.Sconto4 / 100))
			Return (1 - totalescontato) * 100
		End Get
	End Property
	<NotMapped>
	Public ReadOnly Property PrezzoScontato As Decimal
		Get
			Dim Prezzo As Decimal = 0
			' ScontoValore is a whole-line amount, so it is divided by the quantity. A quantity of
			' zero is treated as 1 to avoid dividing by zero. Example: price 10, ScontoValore 4,
			' quantity 2 gives 8; Sconto1 of 10 then gives 7.2.
			Prezzo = Me.Prezzo_Unitario - (Me.ScontoValore.GetValueOrDefault / If(Me.Quantità = 0, 1, Me.Quantità))
			Prezzo *= (1 - (Me.Sconto1 / 100))
			Prezzo *= (1 - (Me.Sconto2 / 100))
			Prezzo *= (1 - (Me.Sconto3 / 100))
			Prezzo *= (1 - (Me.Sconto4 / 100))
			' Rounded to six decimals, with midpoints rounded away from zero.
			Return Math.Round(Prezzo, 6, MidpointRounding.AwayFromZero)
		End Get
	End Property
	Public ReadOnly Property PrezzoScontatoTogliIva As Decimal
		Get
			' Repeats the PrezzoScontato steps but skips rounding before VAT is removed. Example:
			' 12.2 at rate 22 gives 10.
			Dim Prezzo As Decimal = 0
			Prezzo = Me.Prezzo_Unitario - (Me.ScontoValore.GetValueOrDefault / If(Me.Quantità = 0, 1, Me.Quantità))
			Prezzo *= (1 - (Me.Sconto1 / 100))
			Prezzo *= (1 - (Me.Sconto2 / 100))
			Prezzo *= (1 - (Me.Sconto3 / 100))
			Prezzo *= (1 - (Me.Sconto4 / 100))
			If IsNothing(Me.CodiceIva) = False Then
				' Aliquota.Value throws if the linked CodiceIva has no rate.
				Prezzo = Prezzo / (1 + Me.CodiceIva.Aliquota.Value / 100)
			End If
			Return Prezzo
		End Get
	End Property
	<NotMapped>
	Public ReadOnly Property PrezzoTotale As Decimal
		Get
			' Uses the rounded unit price, so totals can differ slightly from
			' PrezzoScontatoTogliIva times quantity.
			Return Me.PrezzoScontato * Me.Quantità
		End Get
	End Property
	<NotMapped>
	Public ReadOnly Property PrezzoTotaleMettiIva As Decimal
		Get
			If IsNothing(Me.CodiceIva) = False Then
				' Example: discounted price 10, rate 22, quantity 3 gives 12.2 × 3 = 36.6.
				Return (Me.PrezzoScontato * (1 + Me.CodiceIva.Aliquota.Value / 100)) * Me.Quantità
			End If
			Return Me.PrezzoScontato * Me.Quantità
		End Get
	End Property
	<NotMapped>
	Public ReadOnly Property PrezzoTotaleTogliIva As Decimal
		Get
			If IsNothing(Me.CodiceIva) = False Then
				Return (Me.PrezzoScontato / (1 + Me.CodiceIva.Aliquota.Value / 100)) * Me.Quantità
			End If
			Return Me.PrezzoScontato * Me.Quantità
		End Get
	End Property
	Public ReadOnly Property PrezzoUnitarioTogliIva As Decimal
		Get
			If IsNothing(Me.CodiceIva) = False Then
				' Uses the undiscounted list price.
				Return (Me.Prezzo_Unitario / (1 + Me.CodiceIva.Aliquota.Value / 100))
			End If
			Return Me.Prezzo_Unitario
		End Get
	End Property
	Public ReadOnly Property PrezzoUnitarioMettiIva As Decimal
		Get
			If IsNothing(Me.CodiceIva) = False Then
				Return (Me.Prezzo_Unitario * (1 + Me.CodiceIva.Aliquota.Value / 100))
			End If
			Return Me.Prezzo_Unitario
		End Get
	End Property
	''' <summary>
	''' Kept out of JSON output. Overridable lets Entity Framework substitute a lazy-loading proxy.
	''' </summary>
	<JsonIgnore()>
	<ForeignKey("Aliquota")>
	Public Overridable Property CodiceIva As CodiceIva
	<JsonIgnore()>
	<ForeignKey("IdArticolo")>
	Public Overridable Property Magazz As Magazz

End Class
End Namespace
