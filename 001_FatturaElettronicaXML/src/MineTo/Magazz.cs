/*
 * Maps one article row of a stock table to a class with no behaviour. No property carries [Key],
 * so a mapper that follows the Entity Framework naming convention takes Id as the key. Codice and
 * CodiceBarre are plain strings with no uniqueness rule here. Price and cost fields are decimal,
 * stock quantities such as Esistenza1..3, Ordinato and Impegnato are float, and Ricarica1..3 and
 * Qcaricoinv are double. Moving a value between these groups changes its type and precision. Dates
 * are nullable, while every other value type needs a value in each row.
 */
using System;

namespace MineTo
{
    public class Magazz
    {
        public int Id { get; set; }
        public string Codice { get; set; }
        public string CodiceBarre { get; set; }
        public string Descrizione { get; set; }
        public string Descrizioneb { get; set; }
        /// <summary>
        /// CodiceIva is an integer code, not a rate; turning it into a percentage is left to the
        /// code that reads it.
        /// </summary>
        public int CodiceIva { get; set; }
        public string Categoria { get; set; }
        public string UM1 { get; set; }
        public string UM2 { get; set; }
        public decimal Costo { get; set; }
        public decimal Prezzo1 { get; set; }
        public decimal Prezzo2 { get; set; }
        public decimal Prezzo3 { get; set; }
        public float Conver12 { get; set; }
        /// <summary>
        /// These three stock fields are float, so sums over them carry binary rounding. For
        /// example, adding 0.1f ten times does not give exactly 1.
        /// </summary>
        public float Esistenza1 { get; set; }
        public float Esistenza2 { get; set; }
        public float Esistenza3 { get; set; }
        public float Ordinato { get; set; }
        public float Impegnato { get; set; }
        public string Note { get; set; }
        public float scortaminima { get; set; }
        public int codfornitore { get; set; }
        public DateTime? ultimadtac { get; set; }
        public string numdocac { get; set; }
        public DateTime? ultimadtve { get; set; }
        public string numdocve { get; set; }
        public decimal prezzolistino { get; set; }
        public decimal CostoMedio { get; set; }
        public int QuantCarico { get; set; }
        /// <summary>
        /// SCONTO1 and SCONTO2 are cased differently from Sconto3 and Sconto4. Under default
        /// mapping the property name is the column name, so renaming any of them changes the column
        /// it binds to.
        /// </summary>
        public decimal SCONTO1 { get; set; }
        public decimal SCONTO2 { get; set; }
        public decimal Sconto3 { get; set; }
        public decimal Sconto4 { get; set; }
        public string Alternativo1 { get; set; }
        public string alternativo2 { get; set; }
        /// <summary>
        /// Ricarica1..3 are double while the prices are decimal. C# does not mix the two in
        /// arithmetic, so an explicit cast is needed.
        /// </summary>
        public double Ricarica3 { get; set; }
        public string Taglia { get; set; }
        public string Colore { get; set; }
        public string CodArtFornitore { get; set; }
        public bool NonVisibile { get; set; }
        public double Ricarica1 { get; set; }
        public double Ricarica2 { get; set; }
        public decimal CostoInventario { get; set; }
        public double Qcaricoinv { get; set; }
        public decimal CostomedioInv { get; set; }
        /// <summary>
        /// GiacenzaIniziale, GiacenzaIniziale1..3, Esistenza1..3 and Ordinato are float, while
        /// QuantCarico and scortamassima are int, so comparing these quantities converts between
        /// integer and floating values.
        /// </summary>
        public float GiacenzaIniziale { get; set; }
        public DateTime? UltimaModifica { get; set; }
        public string Scaffale { get; set; }
        public int Provvigione { get; set; }
        public decimal CostoMedioIniziale { get; set; }
        public float GiacenzaIniziale1 { get; set; }
        public float GiacenzaIniziale2 { get; set; }
        public float GiacenzaIniziale3 { get; set; }
        public decimal SpeseTrasporto { get; set; }
        public decimal SpeseVarie { get; set; }
        public DateTime? DataInizioPromozione { get; set; }
        public DateTime? DataFinePromozione { get; set; }
        public bool RichiestaNumeroSeriale { get; set; }
        public int TipoPromozione { get; set; }
        public string gruppo { get; set; }
        public DateTime? giacenzainizialedel { get; set; }
        public string stagione { get; set; }
        /// <summary>
        /// sconto, prendi and paghi are plain ints. Zero or negative values are accepted as stored,
        /// since the class has no checks.
        /// </summary>
        public int sconto { get; set; }
        public int prendi { get; set; }
        public int paghi { get; set; }
        public string documentofile { get; set; }
        public int codiceivacarico { get; set; }
        public string marca { get; set; }
        public decimal Provvigioneperc { get; set; }
        public string grigliacassacategoria { get; set; }
        public string grigliacassacolore { get; set; }
        public int grigliacassa { get; set; }
        public string grigliacassatesto { get; set; }
        public int scontop { get; set; }
        public decimal prezzoofferta { get; set; }
        public int pezzixcartone { get; set; }
        public string numeroregistrazione { get; set; }
        public float CONFEZIONE { get; set; }
        public string pfu { get; set; }
        public string etic_co_carburante { get; set; }
        public string etic_ad_bagnato { get; set; }
        public string etic_rumore { get; set; }
        public bool articoloecommerce { get; set; }
        public string specificapfu { get; set; }
        public decimal costomedioinventarioiniziale { get; set; }
        /// <summary>
        /// prezzoquantita1..3 are int, not decimal like the price fields, so they cannot hold
        /// fractional amounts.
        /// </summary>
        public int prezzoquantita1 { get; set; }
        public int prezzoquantita2 { get; set; }
        public int prezzoquantita3 { get; set; }
        public decimal PFUVALORE { get; set; }
        public decimal spesespedizione { get; set; }
        public string tipopneumatico { get; set; }
        public string dimensionepneumatico1 { get; set; }
        public string dimensionepneumatico2 { get; set; }
        public string dimensionepneumaticor { get; set; }
        /// <summary>
        /// nongestirestorico, importdaaltratabella, prezzointerosenzacard and NonScontare are int
        /// rather than bool, so any integer can be stored, not only 0 or 1.
        /// </summary>
        public int nongestirestorico { get; set; }
        public DateTime? datagiacenzainiziale { get; set; }
        public string categoriacatalogo { get; set; }
        public decimal prezzointero { get; set; }
        public decimal prezzofidelity { get; set; }
        public int importdaaltratabella { get; set; }
        public int prezzointerosenzacard { get; set; }
        /// <summary>
        /// idprodottoprestashop is a plain int with no navigation property, so nothing here checks
        /// that the ID it holds exists.
        /// </summary>
        public int idprodottoprestashop { get; set; }
        public decimal prezzopromozione { get; set; }
        public decimal prezzofinepromozione { get; set; }
        public string umcontenuto { get; set; }
        public float contenutonetto { get; set; }
        public int flagofferta { get; set; }
        public string numeropromozione { get; set; }
        public int statusarticolo { get; set; }
        public string reparto { get; set; }
        public string evidenziazioneofferta { get; set; }
        public string codicearticoloimpostadiconsumo { get; set; }
        public int quantitaperimpostadiconsumo { get; set; }
        /// <summary>
        /// datamodificaprezzo is separate from UltimaModifica and is not kept in step with it by
        /// this class.
        /// </summary>
        public DateTime? datamodificaprezzo { get; set; }
        public int scortamassima { get; set; }
        public int TipoCodiceBarre { get; set; }
        public int NonScontare { get; set; }

    }
}
