/*
 * Holds one invoice line and derives its amount without VAT and with VAT. Both getters first
 * spread ScontoValore over the quantity, then apply the four percentage discounts one after
 * another, then multiply by Quantita. Every step is rounded to 6 decimals. Fattura sums
 * PrezzoTotale for its taxable total and its per-line tax.
 */
using Elreren;
using System;

namespace FatturaElettronicaXML
{
    public class FatturaDett
    {
        public int IdArticolo { get; set; }
        public string TipoCessionePrestazione { get; set; }
        public string Codice { get; set; }
        public string Descrizione { get; set; }
        public string UM { get; set; }
        public float Quantita { get; set; }
        public decimal Prezzo { get; set; }
        public decimal Sconto1 { get; set; }
        public decimal Sconto2 { get; set; }
        public decimal Sconto3 { get; set; }
        public decimal Sconto4 { get; set; }
        public decimal ScontoValore { get; set; }
        public string Lotto { get; set; }
        public string Scadenza { get; set; }
        public string NumeroSeriale { get; set; }
        public string DataScadenza { get; set; }
        public DateTime? DataInizioPeriodo { get; set; }
        public DateTime? DataFinePeriodo { get; set; }
        /// <summary>
        /// Whole-number percentage, divided by 100 below, so 22 means 22% and fractional rates
        /// cannot be stored.
        /// </summary>
        public int AliquotaIva { get; set; }
        public string Natura { get; set; }
        public string RiferimentoNormativo { get; set; }


        public decimal PrezzoTotale
        {
            get
            {
                // A quantity of 0 divides by 1 so there is no division by zero. Prezzo 10,
                // ScontoValore 6, Quantita 3 gives a unit price of 8.
                decimal sottoTotale = Prezzo - (ScontoValore / (Quantita==0 ? 1 :(decimal)Quantita)); //lo sconto su totale viene distribuito ad ogni riga
                sottoTotale = Math.Round(sottoTotale, 6);

                // The discounts compound rather than add: 10 and 10 leave a factor of 0.9 × 0.9 =
                // 0.81, a 19% cut, not 20%.
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto1 ).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto2 ).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto3).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto4 ).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);


             // Quantita is a float cast to decimal. Continuing the example, 3 × 8 gives 24.
             return Math.Round(  (decimal)Quantita  * sottoTotale,6, MidpointRounding.ToEven);
            }
        }

        public decimal PrezzoTotaleIvaInclusa
        {
            get
            {
                decimal sottoTotale = Prezzo - (ScontoValore / (Quantita == 0 ? 1 : (decimal)Quantita)); //lo sconto su totale viene distribuito ad ogni riga
                sottoTotale = Math.Round(sottoTotale, 6);

                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto1).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto2).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto3).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);
                sottoTotale = Math.Round(sottoTotale * (1 - (Sconto4).NulloToZeroW() / 100), 6, MidpointRounding.ToEven);

                // The rate is rounded to 4 decimals and applied per unit before multiplying by
                // quantity: 8 × 1.22 = 9.76, then × 3 = 29.28.
                sottoTotale = Math.Round(sottoTotale *(1   + Math.Round( ((decimal)AliquotaIva / 100),4,MidpointRounding.ToEven)   ), 6, MidpointRounding.ToEven);

                return Math.Round((decimal)Quantita * sottoTotale, 6, MidpointRounding.ToEven);
            }
        }

      
    }
}
