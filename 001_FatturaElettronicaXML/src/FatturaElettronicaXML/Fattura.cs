/*
 * Holds one invoice header with its related records and derives the invoice totals from the detail
 * lines in FatturaDetts. TotaleImponibile sums each line's PrezzoTotale, and TotaleImposta sums
 * each line's tax. Both round their sums to 2 decimals with banker's rounding.
 * ImportoTotaleDocumento adds those two totals. ImportoPagamento also subtracts both withholdings,
 * TotaleSconto and Arrotondamento, and leaves out the tax when SplitPayment is true. Every
 * computed total enumerates FatturaDetts on each read, so that collection must be set before any
 * total is accessed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace FatturaElettronicaXML
{
    public class Fattura
    {
        public int ID { get; set; }
        public int ProgressivoInvio { get; set; }
        public string IdTrasmittente { get; set; }
        public string RegimeFiscale { get; set; }
        public string TipoDocumentoFE { get; set; }
        public bool SplitPayment { get; set; }
        public string RiferimentoNormativo { get; set; }
        public string EsigibilitaIVA { get; set; }
        public System.DateTime Data { get; set; }
        public int Numero { get; set; }
        public string Lettera { get; set; }
        public bool? SoggettoEmittente { get; set; }
        public string BolloVirtuale { get; set; }
        public Nullable<decimal> ImpostaDiBollo { get; set; }
        public decimal ImportoRitenuta { get; set; }
        public string TipoRitenuta { get; set; }
        public Nullable<float> AliquotaRitenuta { get; set; }
        public string CausalePagamentoRitenuta { get; set; }
        public decimal ImportoRitenuta1 { get; set; }
        public string TipoRitenuta1 { get; set; }
        public Nullable<float> AliquotaRitenuta1 { get; set; }
        public string CausalePagamentoRitenuta1 { get; set; }
        public string Causale_d { get; set; }
        public string CausaleAggiuntivaFE { get; set; }
        public decimal TotaleSconto { get; set; }
        public float ScontoPercentuale { get; set; }
        public decimal Arrotondamento { get; set; }
        public string CodiceCIG { get; set; }
        public string CodiceCUP { get; set; }
        public string NOrdine { get; set; }
        public string DataOrdine { get; set; }
        public string NumItemOrdine { get; set; }
        public string DatiConvenzioneIdDocuemnto { get; set; }
        public string DatiFattureCollegateIdDocumento { get; set; }
        public string DatiFattureCollegateData { get; set; }
        public string DataInizioPeriodo { get; set; }
        public string DataFinePeriodo { get; set; }
        public string DescrizioneFE { get; set; }
        public string CodiceFE { get; set; }
        public string IbanFE { get; set; }
        public string IstitutoFinanziarioFE { get; set; }
        public string NomeAttachment { get; set; }
        public string Attachment { get; set; }
        public string FileDaAllegareAlXML { get; set; }
        public string NomeFileXML { get; set; }
        public string XML { get; set; }

        public FattureInCloudName.Invoice Invoice { get; set; }



        public string NumeroCompleto
        {
            get
            {
                // Lettera is appended after a slash only when it has non-whitespace text: Numero
                // 12 with Lettera "A" gives "12/A", and with null or "  " it gives "12".
                return Numero.ToString() + (!string.IsNullOrWhiteSpace(Lettera) ? "/" + Lettera : "");
            }
        }


        public decimal TotaleImponibile
        {
            get
            {
                decimal tot = 0;
                // A null FatturaDetts throws here, and an empty one gives 0. Each line total is
                // already rounded to 6 decimals, and only the sum is rounded to 2.
                foreach (FatturaDett fr in FatturaDetts)
                    tot += fr.PrezzoTotale;
                return Math.Round(tot,2,MidpointRounding.ToEven);
            }
        }
        public decimal TotaleImposta
        {
            get
            {
                decimal tot = 0;
                foreach (FatturaDett fr in FatturaDetts)
                    tot += Math.Round((fr.PrezzoTotale * fr.AliquotaIva / 100), 6);
                return Math.Round(tot , 2, MidpointRounding.ToEven);
            }
        }

        public decimal ImportoTotaleDocumento
        {
            // Both operands re-enumerate FatturaDetts on every read, and nothing is cached.
            // TotaleSconto, the withholdings and Arrotondamento are not subtracted here.
            get {  return TotaleImponibile + TotaleImposta; }
        }

        public decimal ImportoPagamento
        {
            get
            {
                // With imponibile 100, imposta 22, ImportoRitenuta 20 and the rest 0, this branch
                // gives 102 and the split-payment branch gives 80.
                if (!SplitPayment)
                    return TotaleImponibile + TotaleImposta - ImportoRitenuta - ImportoRitenuta1 - TotaleSconto - Arrotondamento;
                else
                    return TotaleImponibile - TotaleSconto - ImportoRitenuta - ImportoRitenuta1 - Arrotondamento;

            }
        }


        //Navigation Properties

        public virtual Anagrafica CedentePrestatore { get; set; }
        public virtual Anagrafica CessionarioCommittente { get; set; }


        /// <summary>
        /// The computed totals read only FatturaDetts and never consult this per-rate collection.
        /// </summary>
        public virtual ICollection<FatturaDettIva> FatturaDettIvas { get; set; }
        public virtual ICollection<FatturaDDT> FatturaDDTs { get; set; }
        public virtual ICollection<FatturaDett> FatturaDetts { get; set; }
        public virtual ICollection<Partitario> Partitarios { get; set; }
        public virtual Pagamento Pagamento { get; set; }

    }
}
