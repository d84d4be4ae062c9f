// Stand-in for FatturaElettronica.NET: FatturaPA 1.2 <FatturaElettronicaHeader> model
// (namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader and its sub-namespaces).
// Property declaration order is the element order of the schema.
using System;
using FatturaElettronica.Common;
using FatturaElettronica.Common.Address;

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader
{
    /// <summary>
    /// Carries no RappresentanteFiscale block, which the FatturaPA header and the library model
    /// place between CedentePrestatore and CessionarioCommittente; Fill skips such an element read
    /// from XML, so it is never written back.
    /// </summary>
    public class FatturaElettronicaHeader
    {
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.DatiTrasmissione.DatiTrasmissione DatiTrasmissione { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.DatiTrasmissione.DatiTrasmissione();
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CedentePrestatore.CedentePrestatore CedentePrestatore { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CedentePrestatore.CedentePrestatore();
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CessionarioCommittente.CessionarioCommittente CessionarioCommittente { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CessionarioCommittente.CessionarioCommittente();
        public global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.TerzoIntermediarioOSoggettoEmittente.TerzoIntermediarioOSoggettoEmittente TerzoIntermediarioOSoggettoEmittente { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.TerzoIntermediarioOSoggettoEmittente.TerzoIntermediarioOSoggettoEmittente();
        public string SoggettoEmittente { get; set; }
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader.DatiTrasmissione
{
    /// <summary>
    /// Has no ContattiTrasmittente, which the schema places between CodiceDestinatario and
    /// PECDestinatario.
    /// </summary>
    public class DatiTrasmissione
    {
        public IdFiscaleIVA IdTrasmittente { get; set; } = new IdFiscaleIVA();
        public string ProgressivoInvio { get; set; }
        public string FormatoTrasmissione { get; set; }
        public string CodiceDestinatario { get; set; }
        public string PECDestinatario { get; set; }
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CedentePrestatore
{
    /// <summary>
    /// Has no StabileOrganizzazione, which the schema places between Sede and IscrizioneREA.
    /// </summary>
    public class CedentePrestatore
    {
        public DatiAnagraficiCedentePrestatore DatiAnagrafici { get; set; } = new DatiAnagraficiCedentePrestatore();
        public Sede Sede { get; set; } = new Sede();
        public IscrizioneREA IscrizioneREA { get; set; } = new IscrizioneREA();
        public Contatti Contatti { get; set; } = new Contatti();
        public string RiferimentoAmministrazione { get; set; }
    }

    public class DatiAnagraficiCedentePrestatore : DatiAnagrafici
    {
        public string AlboProfessionale { get; set; }
        public string ProvinciaAlbo { get; set; }
        public string NumeroIscrizioneAlbo { get; set; }
        public DateTime? DataIscrizioneAlbo { get; set; }
        public string RegimeFiscale { get; set; }

        public FluentValidation.Results.ValidationResult Validate()
        {
            return new global::FatturaElettronica.Validators.DatiAnagraficiCedentePrestatoreValidator().Validate(this);
        }
    }

    public class IscrizioneREA
    {
        public string Ufficio { get; set; }
        public string NumeroREA { get; set; }
        public decimal? CapitaleSociale { get; set; }
        public string SocioUnico { get; set; }
        public string StatoLiquidazione { get; set; }
    }

    public class Contatti
    {
        public string Telefono { get; set; }
        public string Email { get; set; }
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CessionarioCommittente
{
    public class CessionarioCommittente
    {
        public DatiAnagrafici DatiAnagrafici { get; set; } = new DatiAnagrafici();
        public Sede Sede { get; set; } = new Sede();
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader.TerzoIntermediarioOSoggettoEmittente
{
    public class TerzoIntermediarioOSoggettoEmittente
    {
        public DatiAnagrafici DatiAnagrafici { get; set; } = new DatiAnagrafici();
    }
}
