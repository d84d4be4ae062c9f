/*
 * Maps one customer row of a database table to a class, using data-annotation attributes of the
 * kind Entity Framework reads. Codice carries [Key], so it is the identity used by that mapping.
 * Ordine.CodCli points at this key through the Ordine.Cliente navigation property. The class has
 * no logic and only holds name, address, tax, payment, document, card and administrative fields.
 * Nullable DateTime properties allow a missing date. The non-nullable int, decimal, float and bool
 * properties need a value in every row that is loaded.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace MineTo
{
    public class Cliente
    {
        [Key] public int Codice { get; set; } //Nel database il primo campo è un PK chiamato "Codice"

        /// <summary>
        /// Id is an ordinary column here. Codice stays the key, so the mapping does not keep Id
        /// values unique.
        /// </summary>
        public int Id { get; set; }
        public string Tipo { get; set; }


        public string Ragione { get; set; }
        public string Ragione2 { get; set; }

        public string Cap { get; set; }
        public string Indirizzo { get; set; }
        public string NumeroCivico { get; set; }
        public string Citta { get; set; }
        public string Provincia { get; set; }

        public string PartitaIva { get; set; }
        public string CodiceFiscale { get; set; }

        public string Telefono { get; set; }
        public string IndirizzoEmail { get; set; }
        public string IndirizzoSito { get; set; }
        public string Note { get; set; }




        /// <summary>
        /// ModPag, Listino and CodAgente are held as integer codes; the class does not resolve them
        /// to the records they refer to.
        /// </summary>
        public int ModPag { get; set; }
        /// <summary>
        /// The four discounts are decimal, so percentage values are stored exactly. How they are
        /// combined is left to the code that reads them.
        /// </summary>
        public decimal Sconto1 { get; set; }
        public decimal Sconto2 { get; set; }
        public decimal Sconto3 { get; set; }
        public decimal Sconto4 { get; set; }
        public int Listino { get; set; }

        /// <summary>
        /// The D_ fields form a second name and address set, kept separately from Ragione,
        /// Indirizzo, Cap, Citta and Provincia.
        /// </summary>
        public string D_Ragione { get; set; }
        public string D_Indirizzo { get; set; }
        public string D_Cap { get; set; }
        public string D_Citta { get; set; }
        public string D_Provincia { get; set; }

        /// <summary>
        /// Nullable, so a row without this date loads as null instead of DateTime.MinValue; the
        /// same holds for the other DateTime? fields.
        /// </summary>
        public DateTime? DataNascita { get; set; }
        public string LuogoNascita { get; set; }
        public string ProvNascita { get; set; }
        public string Sesso { get; set; }
        public string Nazionalità { get; set; }
        public string TipoDoc { get; set; }

        public string NumDoc { get; set; }
        public DateTime? DataRilascio { get; set; }
        public string RilasciatoDa { get; set; }

        public string TipoCarta { get; set; }
        public string NumCarta { get; set; }
        public DateTime? DataScadenza { get; set; }

        public string Profilo { get; set; }
        public string ReadyGo { get; set; }
        public string Area { get; set; }
        public string Opzioneyou { get; set; }
        public string Imei { get; set; }
        public string CodiceClienteN { get; set; }
        public string Cellulare { get; set; }
        public string CodiceCliente { get; set; }
        public string NCarta { get; set; }
        public string Videoscrittura { get; set; }
        public string MarcaTelefonino { get; set; }
        public string FornitoreScheda { get; set; }
        public int CodAgente { get; set; }
        public string Fax { get; set; }
        public string Banca { get; set; }
        public string Zona { get; set; }
        public string AgenziaCredito1 { get; set; }
        public string AgenziaCredito2 { get; set; }
        public string AgenziaCredito3 { get; set; }
        /// <summary>
        /// Nascosto and NonVisibile are independent flags, and nothing here keeps them in step.
        /// </summary>
        public bool Nascosto { get; set; }
        public DateTime? DataConsegnaSupporto { get; set; }
        public DateTime? DataConsegnaDistributore { get; set; }
        public string Memo { get; set; }
        /// <summary>
        /// Fido, SaldoDare and saldoavere are decimal, which keeps exact cents when balances are
        /// added or subtracted.
        /// </summary>
        public decimal Fido { get; set; }
        public decimal SaldoDare { get; set; }
        public decimal saldoavere { get; set; }
        public bool NonVisibile { get; set; }
        public string CoordinateBancarie { get; set; }
        public bool Privacy { get; set; }
        public DateTime? PrivacyDel { get; set; }

        public string Condizionivendita { get; set; }
        public string CodiceCig { get; set; }
        public bool PagSuBolletta { get; set; }
        public string CodiceBarre { get; set; }
        public int Punti { get; set; }
        public int Dilazione { get; set; }
        public string Categoria { get; set; }
        /// <summary>
        /// The three Provvigione fields are float, unlike the decimal amounts. Mixing them with
        /// decimals in arithmetic needs an explicit cast.
        /// </summary>
        public float Provvigione { get; set; }
        public float Provvigione2 { get; set; }
        public float Provvigione3 { get; set; }
        public bool Splitpayment { get; set; }
        public string CodiceDestinatarioPA { get; set; }
        public string CodEORI { get; set; }
        public DateTime? Rilasciopatentinofitosanitari { get; set; }
        public DateTime? Scadenzapatentinofitosanitari { get; set; }
        public string Numeropatentinofitosanitari { get; set; }
        public string Dicituradainserireinfattura { get; set; }
        public string RiferimentoAmministrazione { get; set; }
        public string Fascia { get; set; }
        public string Iban { get; set; }
        public string Pec { get; set; }
        public string Nordine { get; set; }
        /// <summary>
        /// anagraficapubblicaamministrazione, Fatturazioneaprezzidifferenziatisultrattamentoiva and
        /// CausaliConRiepiloghiArticoli are int rather than bool, so they can hold any integer, not
        /// only 0 or 1.
        /// </summary>
        public int anagraficapubblicaamministrazione { get; set; }
        public string CodiceCup { get; set; }

        public int Fatturazioneaprezzidifferenziatisultrattamentoiva { get; set; }
        public int FidoGiorni { get; set; }

        public int CausaliConRiepiloghiArticoli { get; set; }
    }
}
