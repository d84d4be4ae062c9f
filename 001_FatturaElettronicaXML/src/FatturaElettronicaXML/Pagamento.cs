/*
 * Payment-terms record with instalment and due-date settings and bank details, and no logic. The
 * [Key] attribute makes the nullable Codice, not ID, its key.
 */
using System.ComponentModel.DataAnnotations;

namespace FatturaElettronicaXML
{
    public class Pagamento
    {
        public int? ID { get; set; }
        [Key]
        public int? Codice { get; set; }
        public string Descrizione { get; set; }
        public int TipoPagamento { get; set; }
        public int NRate { get; set; }
        public int TipoScadenza1 { get; set; }
        public int ScadenzaGG { get; set; }
        public int Decorrenza { get; set; }
        public int Frequenza { get; set; }

        public int TipoScadenza2 { get; set; }
        public decimal ImportoBollo { get; set; }
        public string Codice_FE { get; set; }
        public string IbanFE { get; set; }
        public string IstitutoFinanziarioFE { get; set; }
    }
}
