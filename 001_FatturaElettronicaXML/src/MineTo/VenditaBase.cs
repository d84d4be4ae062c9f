/*
 * Holds the line fields shared by OrdineDett and Vendita: article reference, quantities, prices,
 * four percentage discounts and assorted costs. It derives one value, a rounded discounted unit
 * price.
 */
using System;

namespace MineTo
{
    public class VenditaBase
    {
        public string Codice { get; set; }

        public int IdArticolo { get; set; }

        public string Descrizione { get; set; }

        public string UM { get; set; }

        public decimal Quantità { get; set; }

        public decimal Quantità2 { get; set; }

        public decimal Sconto1 { get; set; }

        public decimal Sconto2 { get; set; }

        public decimal Sconto3 { get; set; }

        public decimal Sconto4 { get; set; }

        public decimal Prezzo_unitario { get; set; }

        public decimal Prezzo1 { get; set; }

        public decimal Prezzo2 { get; set; }

        public decimal Prezzo3 { get; set; }

        public decimal ScontoValore { get; set; }

        /// <summary>
        /// Takes ScontoValore away from the unit price, spread over the quantity, with a quantity
        /// of 0 treated as 1. It then applies Sconto1 to Sconto4 in turn and rounds to 2 decimals
        /// away from zero. Example: price 100, ScontoValore 20 and quantity 4 give 100 - 5 = 95. A
        /// Sconto1 of 10 then gives 85.5, and a Sconto2 of 5 gives 81.225, which rounds to 81.23.
        /// </summary>
        public decimal PrezzoScontato
        {
            get
            {
                return Math.Round((Prezzo_unitario - ScontoValore / (Quantità == 0 ? 1 : Quantità)) * (1 - Sconto1 / 100) * (1 - Sconto2 / 100) * (1 - Sconto3 / 100) * (1 - Sconto4 / 100), 2, MidpointRounding.AwayFromZero);
            }
        }


    public decimal Costo { get; set; }
        /// <summary>
        /// Aliquota is an int, so it cannot hold a fractional rate.
        /// </summary>
        public int Aliquota { get; set; }
        public double Provvigione { get; set; }
        public string NumeroSeriale { get; set; }
        public int Colli { get; set; }
        public DateTime? DataScadenza { get; set; }
        public string Lotto { get; set; }
        public int Promozione { get; set; }
        public string Note { get; set; }
        public decimal CostoInventario { get; set; }
        public decimal SpeseTrasporto { get; set; }
        public decimal SpeseVarie { get; set; }
        public int IdDocumentoRiferimento { get; set; }
        public int IdDocumentoFattureArticoli { get; set; }
        /// <summary>
        /// PrezzoIntero and PfuValore are double, while the other prices are decimal, so mixing
        /// them needs an explicit cast.
        /// </summary>
        public double PrezzoIntero { get; set; }
        public int IdFattureArticoli { get; set; }
        public string OraScarico { get; set; }
        public double PfuValore { get; set; }
        public string Taglia { get; set; }
        public int CodFornitoreda { get; set; }

    }
}
