Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Namespace Welvovik0
<Table("magazz")>
Public Class Magazz
    <Key()>
    Public Property Id As Integer
    Public Property Codice As String
    Public Property CodiceBarre As String
    Public Property Descrizione As String
    Public Property Descrizioneb As String
    Public Property CodiceIva As Integer?
    Public Property Categoria As String
    Public Property UM1 As String ' Unità di scarico
    Public Property UM2 As String ' Unità di carico
    Public Property Costo As Decimal
    Public Property Prezzo1 As Decimal
    Public Property Prezzo2 As Decimal
    Public Property Prezzo3 As Decimal
    Public Property NonCalcolareRendimento As Boolean            ' Serve per evitare che il programma ogni volta che si fa il carico ricalcoli tutti i rendimenti degli articoli collegati al magazz
    Public Property Conver12 As Single
    Public Property Esistenza1 As Single? ' Le 3 esistenze rappresentano il deposito
    Public Property Esistenza2 As Single?
    Public Property Esistenza3 As Single?
    Public Property Ordinato As Single? ' Ordinato da ordini da fornitore
    Public Property Impegnato As Single? ' ordinato da clienti (da sottrarre)
    Public Property Note As String
    ''' <summary>
    ''' A livello di deposito 1
    ''' </summary>
    Public Property scortaminima As Single
    ''' <summary>
    ''' A livello di deposito 1
    ''' </summary>
    Public Property scortaminima1 As Single
    ''' <summary>
    ''' A livello di deposito 1
    ''' </summary>
    Public Property scortaminima2 As Single

    ''' <summary>
    ''' A livello di deposito 1
    ''' </summary>
    Public Property scortaminima3 As Single

    Public Property UltimoAggiornamento1 As Date?
    Public Property UltimoAggiornamento2 As Date?
    Public Property UltimoAggiornamento3 As Date?
    Public Property LeadTime As Integer
    Public Property codfornitore As Integer?
    Public Property ultimadtac As Date?
    Public Property numdocac As String
    Public Property ultimadtve As Date?

    ''' <summary>
    ''' Ultima data inventario registrato
    ''' </summary>
    Public Property DataUltimoInventario As Date?

    Public Property numdocve As String
    Public Property prezzolistino As Decimal
    Public Property CostoMedio As Decimal?
    Public Property QuantCarico As Integer? 'Usato in registrazione scarichi
    Public Property SCONTO1 As Decimal
    Public Property SCONTO2 As Decimal 'Fatture
    Public Property Sconto3 As Decimal 'Fatture
    Public Property Sconto4 As Decimal
    Public Property Alternativo1 As String
    Public Property alternativo2 As String
    ''' <summary>
    ''' Whole-number markup percentages used by CalcolaPrezziConRicaricaBloccata for the three
    ''' prices. 30 means +30% over the VAT-inclusive cost.
    ''' </summary>
    Public Property RicaricaFissa1 As Integer
    Public Property RicaricaFissa2 As Integer
    Public Property RicaricaFissa3 As Integer
    Public Property Taglia As String ' Questo serve a mettere una property libera in cui possono inserire il valore che vogliono
    Public Property Colore As String ' Questo serve a mettere una property libera in cui possono inserire il valore che vogliono
    Public Property CodArtFornitore As String
    Public Property NonVisibile As Boolean
    Public Property CostoInventario As Decimal?
    Public Property UltimaModifica As Date?
    Public Property GPL As Boolean
    Public Property BTG As Boolean
    Public Property Scaffale As String
    Public Property Provvigione As Integer?
    Public Property CostoMedioIniziale As Decimal?
    Public Property GiacenzaIniziale1 As Single?
    Public Property GiacenzaIniziale2 As Single?
    Public Property GiacenzaIniziale3 As Single?
    Public Property SpeseTrasporto As Decimal?
    Public Property SpeseVarie As Decimal?
    Public Property DataInizioPromozione As Date?
    Public Property DataFinePromozione As Date?
    Public Property RichiestaNumeroSeriale As Boolean
    Public Property TipoPromozione As Integer
    Public Property gruppo As String
    Public Property giacenzainizialedel As Date?
    Public Property stagione As String
    ''' <summary>
    ''' Sconto evidenziato sul riquadro destro del documento fiscale
    ''' </summary>
    Public Property sconto As Integer?
    Public Property prendi As Integer?
    Public Property paghi As Integer?
    Public Property documentofile As String
    Public Property codiceivacarico As Integer
    Public Property marca As String
    Public Property Provvigioneperc As Decimal?
    Public Property grigliacassacategoria As String
    Public Property grigliacassacolore As String
    ''' <summary>
    ''' 0=comparirà nella categoria coorrispondente, 1 = nella cetagoria ci sarà il nome descritto in
    ''' grigliacassatesto
    ''' </summary>
    Public Property grigliacassa As Integer

    Public Property grigliacassatesto As String
    Public Property scontop As Integer?

    Public Property prezzoofferta As Decimal?
    Public Property pezzixcartone As Integer?
    Public Property numeroregistrazione As String
    Public Property CONFEZIONE As Single
    Public Property pfu As String
    Public Property MisuraLarghezza As Single
    Public Property MisuraAltezza As Single
    Public Property MisuraProfondita As Single
    ''' <summary>
    ''' Campo carbuurante etichettatura
    ''' </summary>
    Public Property etic_co_carburante As String
    Public Property etic_ad_bagnato As String
    Public Property etic_rumore As String
    Public Property articoloecommerce As Boolean
    Public Property specificapfu As String
    Public Property costomedioinventarioiniziale As Decimal?
    Public Property prezzoquantita1 As Integer
    Public Property prezzoquantita2 As Integer
    Public Property prezzoquantita3 As Integer

    Public Property PFUVALORE As Decimal
    Public Property spesespedizione As Decimal 'Spese necessarie sulla vendita
    Public Property tipopneumatico As String 'Usare con i pneumatici
    Public Property dimensionepneumatico1 As String 'Usare con i pneumatici
    Public Property dimensionepneumatico2 As String 'Usare con i pneumatici
    Public Property dimensionepneumaticor As String 'Usare con i pneumatici
    Public Property nongestirestorico As Integer
    Public Property datagiacenzainiziale As Date?
    ''' <summary>
    ''' Categoria presente nel catalogo
    ''' </summary>
    Public Property categoriacatalogo As String
    Public Property prezzointero As Decimal
    Public Property prezzofidelity As Decimal
    Public Property importdaaltratabella As Integer
    Public Property prezzointerosenzacard As Integer
    Public Property idprodottoprestashop As Integer
    Public Property prezzopromozione As Decimal
    Public Property prezzofinepromozione As Decimal
    Public Property umcontenuto As String
    Public Property contenutonetto As Single
    Public Property flagofferta As Integer
    Public Property numeropromozione As String
    Public Property statusarticolo As Integer
    Public Property reparto As String
    Public Property evidenziazioneofferta As String
    Public Property codicearticoloimpostadiconsumo As String
    Public Property quantitaperimpostadiconsumo As Integer
    Public Property datamodificaprezzo As Date?
    Public Property ScortaMassima As Integer
    Public Property TipoCodiceBarre As Integer
    Public Property NonScontare As Integer
    Public Property Peso As Single
    Public Property Volume As Single
    Public ReadOnly Property Prezzo1IE As Decimal
        Get
            If IsNothing(CodiceIva0) = False Then
                ' Removes VAT from the stored price, for example 122 / 1.22 = 100 at 22%. When no
                ' VAT code is loaded, the stored price is returned as is.
                Return Prezzo1 / (1 + (CodiceIva0.Aliquota / 100))
            Else
                Return Prezzo1
            End If
        End Get
    End Property
    Public ReadOnly Property Prezzo2IE As Decimal
        Get

            If IsNothing(CodiceIva0) = False Then
                Return Prezzo2 / (1 + (CodiceIva0.Aliquota / 100))
            Else
                Return Prezzo2
            End If

        End Get
    End Property
    Public ReadOnly Property Prezzo3IE As Decimal
        Get
            If IsNothing(CodiceIva0) = False Then
                Return Prezzo3 / (1 + (CodiceIva0.Aliquota / 100))
            Else
                Return Prezzo3
            End If
        End Get
    End Property

    ''' <summary>
    ''' La giacenza in formato stringa
    ''' </summary>
    Public ReadOnly Property GiacenzaStringa As String
        Get
            ' This is stock value, not quantity: the total units of all three warehouses times
            ' Costo, formatted with two decimals in the current culture. For example, 3 + 2 + 0
            ' units at 4.50 gives 22.50.
            Return (CDec(Me.Esistenza1.GetValueOrDefault + Esistenza2.GetValueOrDefault + Esistenza3.GetValueOrDefault) * Me.Costo).ToString("n2")
        End Get


    End Property

    ''' <summary>
    ''' Calcola la somma della giacenza nei 3 depositi
    ''' </summary>
    Public ReadOnly Property EsistenzaTotale() As Decimal
        Get
            ' A warehouse with no stock recorded counts as 0. The sum is done in Single, so large
            ' or fractional quantities carry Single precision into the Decimal.
            Dim giaci As Single? = Me.Esistenza1.GetValueOrDefault + Me.Esistenza2.GetValueOrDefault + Me.Esistenza3.GetValueOrDefault
            Return CDec(giaci)
        End Get
    End Property
    ''' <summary>
    ''' Ricarica in percentuale calcolata dal prezzo1 - costo iva esclusa
    ''' </summary>
    Public ReadOnly Property RicaricaCalcolo1 As Decimal
        Get
            ' A zero cost would divide by zero, so the markup is reported as 0.
            If Me.Costo = 0 Then Return 0


            ' Markup over cost on the VAT-free price. Prezzo1IE 100 against Costo 80 gives (100 -
            ' 80) / 80 * 100 = 25.
            Return ((Prezzo1IE - Costo) / Costo) * 100
        End Get
    End Property

    ''' <summary>
    ''' Ricarica in percentuale calcolata dal prezzo2 - costo iva esclusa
    ''' </summary>
    Public ReadOnly Property RicaricaCalcolo2 As Decimal
        Get
            If Me.Costo = 0 Then Return 0

            Return ((Prezzo2IE - Costo) / Costo) * 100
        End Get
    End Property

    ''' <summary>
    '''  Ricarica in percentuale calcolata dal prezzo3 - costo iva esclusa
    ''' </summary>
    Public ReadOnly Property RicaricaCalcolo3 As Decimal
        Get
            If Me.Costo = 0 Then Return 0

            Return ((Prezzo3IE - Costo) / Costo) * 100
        End Get
    End Property

    Public ReadOnly Property Giacenza As String
        Get
            ' Same value as GiacenzaStringa, but the Decimal is turned into text without the "n2"
            ' formatting.
            Return EsistenzaTotale * Costo
        End Get
    End Property

    ''' <summary>
    ''' Questo valore andrà mostrato nel lato immediato del documento fiscale
    ''' </summary>
    Public ReadOnly Property CostoIvato As Decimal
        Get
            If IsNothing(CodiceIva0) = False Then
                ' Adds VAT to the cost, for example 100 * 1.22 = 122 at 22%. Without a VAT code
                ' the cost is returned unchanged.
                Return Costo * (1 + CodiceIva0.Aliquota / 100)
            Else
                Return Costo
            End If
        End Get
    End Property
    ''' <summary>
    ''' The supplier is linked through codfornitore to a Cliente row.
    ''' </summary>
    <ForeignKey(NameOf([codfornitore]))> Public Overridable Property Cliente As Cliente
    ''' <summary>
    ''' Every VAT-based figure in this class reads Aliquota through this navigation. If it is not
    ''' loaded, those figures fall back to the price or cost without VAT.
    ''' </summary>
    <ForeignKey(NameOf([CodiceIva]))> Public Overridable Property CodiceIva0 As CodiceIva
    <ForeignKey("idarticolo")> Public Overridable Property MagazzTaglias As ICollection(Of MagazzTaglia)
    ''' <summary>
    ''' Barcodes, history and category are left out of JSON. Sizes, supplier and VAT code are still
    ''' serialized with the article.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore>
    <ForeignKey("IdArticolo")> Public Overridable Property ArticoloBarres As ICollection(Of ArticoloBarre)
    <Newtonsoft.Json.JsonIgnore>
    <ForeignKey("IdArticolo")> Public Overridable Property Storicos As ICollection(Of Storico)
    <Newtonsoft.Json.JsonIgnore>
    <ForeignKey(NameOf([Categoria]))> Public Overridable Property Categoria0 As Categoria


    ''' <summary>
    ''' Calcola i 3 prezzi dell'articolo in base ai parametri in input relativi ai valori non accessibili dal reportsql
    ''' </summary>
    ''' <param name="magazz">articolo del ministock</param>
    ''' <param name="NuovoCosto">Nuovo costo inserito</param>
    ''' <param name="bloccoRicaricaSoloInAumento">Se è true, i prezzi non variaranno se NuovoCosto sarà minore di magazz.costo</param>
    Public Shared Function CalcolaPrezziConRicaricaBloccata(ByVal magazz As Magazz, ByVal NuovoCosto As Decimal,
ByVal RicaricheFisseRange As String, Optional ByVal bloccoRicaricaSoloInAumento As Boolean = True, Optional BloccoricaricaEscludi1 As Boolean = False) As (Decimal, Decimal, Decimal)
        ' Returns the three new sale prices for NuovoCosto. RicaricheFisseRange is a JSON list of
        ' price ranges with rounding steps. A missing article returns (0, 0, 0).
        If magazz IsNot Nothing Then
            'Calcolo nuovi prezzi se blocco ricarica è attivo
            If (bloccoRicaricaSoloInAumento = False Or magazz.Costo < NuovoCosto) Then

                Dim IvaCarico As Decimal = 1

                ' The VAT factor comes from the article's CodiceIva0. Without a loaded VAT code
                ' the factor is 1, and costs and prices are treated as VAT-free.
                If Not IsNothing(magazz.CodiceIva0) Then IvaCarico = 1 + magazz.CodiceIva0.Aliquota / 100

                ' A zero new cost skips recalculation and falls through to the stored prices.
                If NuovoCosto <> 0 Then

                    Dim RicaricaSingolo1 As Double = mylibreria.CdblX((magazz.Prezzo1 / IvaCarico) - magazz.Costo) * 100 / Convert.ToDouble(magazz.Costo)
                    Dim RicaricaSingolo2 As Double = mylibreria.CdblX((magazz.Prezzo2 / IvaCarico) - magazz.Costo) * 100 / Convert.ToDouble(magazz.Costo)
                    Dim RicaricaSingolo3 As Double = mylibreria.CdblX((magazz.Prezzo3 / IvaCarico) - magazz.Costo) * 100 / Convert.ToDouble(magazz.Costo)

                    Dim venditaNuoPrezzo1 As Decimal = 0
                    Dim venditaNuoPrezzo2 As Decimal = 0
                    Dim venditaNuoPrezzo3 As Decimal = 0

                    ' When BloccoricaricaEscludi1 is True, the first returned value stays 0 rather
                    ' than the stored Prezzo1.
                    If BloccoricaricaEscludi1 = False Then
                        ' This is the VAT-inclusive cost times the fixed markup. A cost of 10 with
                        ' 22% VAT and RicaricaFissa1 30 gives 10 * 1.22 * 1.30 = 15.86. The markup
                        ' percentages are whole numbers.
                        venditaNuoPrezzo1 = Convert.ToDouble(NuovoCosto * IvaCarico) * (1 + magazz.RicaricaFissa1 / 100)
                    End If


                    ' Prices 2 and 3 are always recalculated, whatever BloccoricaricaEscludi1
                    ' says.
                    venditaNuoPrezzo2 = Convert.ToDouble(NuovoCosto * IvaCarico) * (1 + magazz.RicaricaFissa2 / 100)
                    venditaNuoPrezzo3 = Convert.ToDouble(NuovoCosto * IvaCarico) * (1 + magazz.RicaricaFissa3 / 100)

                    ' When the range JSON is not valid, the prices keep the plain markup with no
                    ' rounding.
                    If Funzioni.JsonValido(RicaricheFisseRange) = True Then
                        Dim rg = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of RicariceFisseRange))(RicaricheFisseRange)
                        ' Ranges with a category sort ahead of ranges with an empty or null
                        ' category, and each group runs from the lowest DalPrezzo up. Each price is
                        ' rounded only by the first range it falls into.
                        rg = rg.OrderByDescending(Function(x) x.Categoria).ThenBy(Function(x) x.DalPrezzo).ToList
                        Dim arrotondato1 As Boolean = False
                        Dim arrotondato2 As Boolean = False
                        Dim arrotondato3 As Boolean = False

                        For Each ricr In rg

                            ' A range applies when its category equals the article's or is null or
                            ' empty. A range whose category is only whitespace never applies.
                            If (String.IsNullOrWhiteSpace(ricr.Categoria) = False And ricr.Categoria = magazz.Categoria) Or String.IsNullOrEmpty(ricr.Categoria) = True Then
                                ' Ranges are half-open: DalPrezzo is included and AlPrezzo is not.
                                ' With CifreArrotondamento 0.5, a price of 15.86 becomes
                                ' Ceiling(31.72) * 0.5 = 16.00, so rounding only ever goes up.
                                If arrotondato1 = False And venditaNuoPrezzo1 >= ricr.DalPrezzo And venditaNuoPrezzo1 < ricr.AlPrezzo Then
                                    venditaNuoPrezzo1 = Math.Ceiling(venditaNuoPrezzo1 / ricr.CifreArrotondamento) * ricr.CifreArrotondamento
                                    arrotondato1 = True
                                End If
                                If arrotondato2 = False And venditaNuoPrezzo2 >= ricr.DalPrezzo And venditaNuoPrezzo2 < ricr.AlPrezzo Then
                                    venditaNuoPrezzo2 = Math.Ceiling(venditaNuoPrezzo2 / ricr.CifreArrotondamento) * ricr.CifreArrotondamento
                                    arrotondato2 = True
                                End If
                                If arrotondato3 = False And venditaNuoPrezzo3 >= ricr.DalPrezzo And venditaNuoPrezzo3 < ricr.AlPrezzo Then
                                    venditaNuoPrezzo3 = Math.Ceiling(venditaNuoPrezzo3 / ricr.CifreArrotondamento) * ricr.CifreArrotondamento
                                    arrotondato3 = True
                                End If
                            End If
                        Next

                    End If

                    Return (venditaNuoPrezzo1, venditaNuoPrezzo2, venditaNuoPrezzo3)
                End If

            End If
            ' Reached when recalculation is blocked or NuovoCosto is 0.
            Return (magazz.Prezzo1, magazz.Prezzo2, magazz.Prezzo3)
        Else
            Return (0, 0, 0)
        End If
    End Function

    Public Property LinkFotoEsterna As String
    Public Property LinkDocumento1PDF As String
    Public Property LinkDocumento2PDF As String
End Class
End Namespace
