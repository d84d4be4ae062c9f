/*
 * Per-rate VAT summary row holding a taxable amount and its tax for one rate or Natura. Imposta is
 * stored here, not computed from Imponibile.
 */
using System.ComponentModel.DataAnnotations;

namespace FatturaElettronicaXML
{
    public class FatturaDettIva
    {
        public int CodiceIva { get; set; }
        public int AliquotaIva { get; set; }
        public decimal Imponibile { get; set; }
        public decimal Imposta { get; set; }
        public string RiferimentoNormativo { get; set; }
        public string Natura { get; set; }
        public string EsigibilitaIVA { get; set; }
    }
}
