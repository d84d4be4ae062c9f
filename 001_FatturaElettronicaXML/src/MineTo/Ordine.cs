/*
 * Maps an order header row for Entity Framework-style mapping and links it to its customer and its
 * detail lines. Id is the key. CodCli is the foreign key behind the Cliente navigation, so it
 * holds the customer's Codice (Cliente's key), not Cliente.Id. CodFor is a plain int with no
 * navigation. Both navigation properties are virtual, so a mapper can load them lazily.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace MineTo
{
    public class Ordine
    {
        [Key] public int Id { get; set; }
        public int Tipo { get; set; }
        public DateTime Data { get; set; }
        public int Numero { get; set; }
        public string TabellaCollegata { get; set; }
        /// <summary>
        /// Non-nullable, so under this mapping every order needs a matching customer.
        /// </summary>
        [ForeignKey("Cliente")] public int CodCli { get; set; }
        public int CodFor { get; set; }
        public string DatiCliFor { get; set; }
        public bool AggQuantità { get; set; }
        public bool AggCosti { get; set; }
        public string Anno { get; set; }
        public bool OrdineChiuso { get; set; }
        public string CondFornitura { get; set; }
        public string CondTrasporto { get; set; }
        public string CondConsegna { get; set; }
        public int CondPagamento { get; set; }
        public decimal SpeseTrasporto { get; set; }
        public decimal Imballo { get; set; }
        public decimal SpeseAccessorie { get; set; }
        public int CodAgente { get; set; }
        public string Riferimento { get; set; }
        public string Note { get; set; }
        public string preventivo { get; set; }
        /// <summary>
        /// importo, lavoriExtra and acconto1..5 are separate decimal columns; no total is derived
        /// from them here.
        /// </summary>
        public decimal importo { get; set; }
        public decimal lavoriExtra { get; set; }
        public decimal acconto1 { get; set; }
        public decimal acconto2 { get; set; }
        public decimal acconto3 { get; set; }
        public decimal acconto4 { get; set; }
        public decimal acconto5 { get; set; }
        public bool TotaleDocumentoInStampa { get; set; }
        /// <summary>
        /// PrezziIvaInclusa, DettaglioAPrezziIvaEsclusa and CalcoloAPrezziIvaInclusa are
        /// independent flags, and nothing here keeps them consistent.
        /// </summary>
        public bool PrezziIvaInclusa { get; set; }
        public bool OrdineAccettato { get; set; }
        public bool OrdineSospeso { get; set; }
        public bool DettaglioAPrezziIvaEsclusa { get; set; }
        public bool CalcoloAPrezziIvaInclusa { get; set; }
        public string Stato { get; set; }
        public string Operatore { get; set; }


        public virtual Cliente Cliente { get; set; }
        /// <summary>
        /// Detail lines of this order; OrdineDett.IdOrdine holds the parent order's ID.
        /// </summary>
        public virtual ICollection<OrdineDett> OrdineDett { get; set; }
    }
}
