// Stand-in for FatturaElettronica.NET: FatturaPA 1.2 <FatturaElettronicaBody> model
// (namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody and its sub-namespaces).
// Property declaration order is the element order of the schema.
using System;
using System.Collections.Generic;
using FatturaElettronica.Common;

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody
{
    /// <summary>
    /// The FatturaPA schema and the library also have an optional DatiVeicoli block between
    /// DatiBeniServizi and DatiPagamento, which this stub leaves out.
    /// </summary>
    public class FatturaElettronicaBody
    {
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiGenerali DatiGenerali { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiGenerali();
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.DatiBeniServizi DatiBeniServizi { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.DatiBeniServizi();
        public List<global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento.DatiPagamento> DatiPagamento { get; set; } = new List<global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento.DatiPagamento>();
        public List<Allegati> Allegati { get; set; } = new List<Allegati>();
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali
{
    /// <summary>
    /// FatturaPA 1.2 also has DatiContratto, DatiRicezione, DatiSAL, DatiTrasporto and
    /// FatturaPrincipale in this block, and the stub models none of them.
    /// </summary>
    public class DatiGenerali
    {
        public DatiGeneraliDocumento DatiGeneraliDocumento { get; set; } = new DatiGeneraliDocumento();
        public List<DatiOrdineAcquisto> DatiOrdineAcquisto { get; set; } = new List<DatiOrdineAcquisto>();
        public List<DatiConvenzione> DatiConvenzione { get; set; } = new List<DatiConvenzione>();
        public List<DatiFattureCollegate> DatiFattureCollegate { get; set; } = new List<DatiFattureCollegate>();
        public List<DatiDDT> DatiDDT { get; set; } = new List<DatiDDT>();
    }

    public class DatiGeneraliDocumento
    {
        public string TipoDocumento { get; set; }
        public string Divisa { get; set; }
        public DateTime Data { get; set; }
        public string Numero { get; set; }
        public List<DatiRitenuta> DatiRitenuta { get; set; } = new List<DatiRitenuta>();
        public DatiBollo DatiBollo { get; set; } = new DatiBollo();
        public List<ScontoMaggiorazione> ScontoMaggiorazione { get; set; } = new List<ScontoMaggiorazione>();
        public decimal? ImportoTotaleDocumento { get; set; }
        public decimal? Arrotondamento { get; set; }
        /// <summary>
        /// The schema's Art73 element, which follows Causale, has no property in this stub.
        /// </summary>
        public List<string> Causale { get; set; } = new List<string>();
    }

    public class DatiRitenuta
    {
        public string TipoRitenuta { get; set; }
        public decimal ImportoRitenuta { get; set; }
        public decimal AliquotaRitenuta { get; set; }
        public string CausalePagamento { get; set; }
    }

    public class DatiBollo
    {
        public string BolloVirtuale { get; set; }
        public decimal? ImportoBollo { get; set; }
    }

    /// <summary>DatiDocumentiCorrelatiType of the schema.</summary>
    public class DatiDocumentiCorrelati
    {
        public List<int> RiferimentoNumeroLinea { get; set; } = new List<int>();
        public string IdDocumento { get; set; }
        public DateTime? Data { get; set; }
        public string NumItem { get; set; }
        /// <summary>
        /// The schema's CodiceCommessaConvenzione, which comes before CodiceCUP, has no property in
        /// this stub.
        /// </summary>
        public string CodiceCUP { get; set; }
        public string CodiceCIG { get; set; }
    }

    public class DatiOrdineAcquisto : DatiDocumentiCorrelati { }
    public class DatiConvenzione : DatiDocumentiCorrelati { }
    public class DatiFattureCollegate : DatiDocumentiCorrelati { }

    public class DatiDDT
    {
        public string NumeroDDT { get; set; }
        public DateTime DataDDT { get; set; }
        public List<int> RiferimentoNumeroLinea { get; set; } = new List<int>();
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi
{
    public class DatiBeniServizi
    {
        public List<DettaglioLinee> DettaglioLinee { get; set; } = new List<DettaglioLinee>();
        public List<DatiRiepilogo> DatiRiepilogo { get; set; } = new List<DatiRiepilogo>();
    }

    public class DettaglioLinee
    {
        public int NumeroLinea { get; set; }
        public string TipoCessionePrestazione { get; set; }
        public List<CodiceArticolo> CodiceArticolo { get; set; } = new List<CodiceArticolo>();
        public string Descrizione { get; set; }
        public decimal? Quantita { get; set; }
        public string UnitaMisura { get; set; }
        public DateTime? DataInizioPeriodo { get; set; }
        public DateTime? DataFinePeriodo { get; set; }
        public decimal PrezzoUnitario { get; set; }
        public List<ScontoMaggiorazione> ScontoMaggiorazione { get; set; } = new List<ScontoMaggiorazione>();
        public decimal PrezzoTotale { get; set; }
        public decimal AliquotaIVA { get; set; }
        public string Ritenuta { get; set; }
        public string Natura { get; set; }
        public string RiferimentoAmministrazione { get; set; }
        public List<AltriDatiGestionali> AltriDatiGestionali { get; set; } = new List<AltriDatiGestionali>();
    }

    public class CodiceArticolo
    {
        public string CodiceTipo { get; set; }
        public string CodiceValore { get; set; }
    }

    public class AltriDatiGestionali
    {
        public string TipoDato { get; set; }
        public string RiferimentoTesto { get; set; }
        public decimal? RiferimentoNumero { get; set; }
        public DateTime? RiferimentoData { get; set; }
    }

    public class DatiRiepilogo
    {
        public decimal AliquotaIVA { get; set; }
        public string Natura { get; set; }
        public decimal ImponibileImporto { get; set; }
        public decimal Imposta { get; set; }
        public string EsigibilitaIVA { get; set; }
        public string RiferimentoNormativo { get; set; }
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento
{
    public class DatiPagamento
    {
        public string CondizioniPagamento { get; set; }
        public List<DettaglioPagamento> DettaglioPagamento { get; set; } = new List<DettaglioPagamento>();
    }

    /// <summary>
    /// Of the schema's payment detail fields, which also include Beneficiario,
    /// DataRiferimentoTerminiPagamento, ABI, CAB and BIC, this stub keeps only these six.
    /// </summary>
    public class DettaglioPagamento
    {
        public string ModalitaPagamento { get; set; }
        public DateTime? DataScadenzaPagamento { get; set; }
        public decimal ImportoPagamento { get; set; }
        public string IstitutoFinanziario { get; set; }
        public string IBAN { get; set; }
        public string CodicePagamento { get; set; }
    }
}
