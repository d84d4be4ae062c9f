// Stand-in for FatturaElettronica.NET: shared FatturaPA 1.2 blocks (namespace FatturaElettronica.Common)
// and the enums of FatturaElettronica.Defaults / FatturaElettronica.Core.
// Property declaration order is the element order of the FatturaPA 1.2 schema (see XmlModel).
using System;
using System.Collections.Generic;

namespace FatturaElettronica.Defaults
{
    public enum Instance { PubblicaAmministrazione, Privati }
}

namespace FatturaElettronica.Core
{
    public enum JsonOptions { None, Indented }
}

namespace FatturaElettronica.Common
{
    public class IdFiscaleIVA
    {
        public string IdPaese { get; set; }
        public string IdCodice { get; set; }
    }

    /// <summary>
    /// The schema's Anagrafica also holds Titolo and CodEORI, which this stub omits.
    /// </summary>
    public class DenominazioneNomeCognome
    {
        public string Denominazione { get; set; }
        public string Nome { get; set; }
        public string Cognome { get; set; }

        /// <summary>Read only: Cognome and Nome joined, or null when both are empty.</summary>
        public string CognomeNome
        {
            get
            {
                var s = ((Cognome ?? "") + " " + (Nome ?? "")).Trim();
                return s.Length == 0 ? null : s;
            }
        }
    }

    public class DatiAnagrafici
    {
        public IdFiscaleIVA IdFiscaleIVA { get; set; } = new IdFiscaleIVA();
        public string CodiceFiscale { get; set; }
        public DenominazioneNomeCognome Anagrafica { get; set; } = new DenominazioneNomeCognome();
    }

    public class ScontoMaggiorazione
    {
        public string Tipo { get; set; }
        public decimal? Percentuale { get; set; }
        public decimal? Importo { get; set; }
    }

    /// <summary>
    /// The library's Allegati also has AlgoritmoCompressione, FormatoAttachment and
    /// DescrizioneAttachment, and this stub keeps only the name and the bytes.
    /// </summary>
    public class Allegati
    {
        public string NomeAttachment { get; set; }
        public byte[] Attachment { get; set; }
    }
}

namespace FatturaElettronica.Common.Address
{
    public class Sede
    {
        public string Indirizzo { get; set; }
        public string NumeroCivico { get; set; }
        public string CAP { get; set; }
        public string Comune { get; set; }
        public string Provincia { get; set; }
        public string Nazione { get; set; }
    }
}

// Namespaces that the program only imports (no type of them is used).
namespace FatturaElettronica.FatturaOrdinaria { internal static class NamespaceMarker { } }
namespace FatturaElettronica.FatturaElettronicaHeader { internal static class NamespaceMarker { } }
namespace FatturaElettronica.DatiBeniServizi { internal static class NamespaceMarker { } }
namespace FatturaElettronica.SchemaDetails { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Services { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.Anagrafica { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.CodiceArticolo { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.ContattiTrasmittente { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.DatiBeniServizi { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.DatiGenerali { internal static class NamespaceMarker { } }
namespace FatturaElettronica.Ordinaria.DatiTrasmissione { internal static class NamespaceMarker { } }
