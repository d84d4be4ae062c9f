/*
 * Holds one party's registry record as settable strings plus one public-administration flag. The
 * constructor presets Nazione to "IT", and a read-only display name is rebuilt from the three name
 * fields on each read.
 */
namespace FatturaElettronicaXML
{
    public class Anagrafica
    {
        public string Denominazione { get; set; }
        public string Cognome { get; set; }
        public string Nome { get; set; }
        public string Indirizzo { get; set; }
        public string NumeroCivico { get; set; }
        public string CAP { get; set; }
        public string Citta { get; set; }
        public string Provincia { get; set; }
        public string Nazione { get; set; }
        public string PartitaIva { get; set; }
        public string CodiceFiscale { get; set; }
        public string CodiceDestinatario { get; set; }
        public bool AnagraficaPubblicaAmministrazione { get; set; }
        public string RiferimentoAmministrazione { get; set; }
        public string Telefono { get; set; }
        public string Cellulare { get; set; }
        public string PEC { get; set; }
        public string IndirizzoEMail { get; set; }
        public string AlboProfessionale { get; set; }
        public string ProvinciaAlbo { get; set; }
        public string NumeroIscrizioneAlbo { get; set; }
        public string DataIscrizioneAlbo { get; set; }
        public string Ufficio { get; set; }
        public string NumeroREA { get; set; }
        public string CapitaleSociale { get; set; }
        public string SocioUnico { get; set; }
        public string StatoLiquidazione { get; set; }

        public Anagrafica()
        {
            // This runs before any object initializer, so "IT" stays only when the caller assigns
            // no other Nazione, null included.
            this.Nazione = "IT";
        }

        /// <summary>
        /// For Denominazione "A", Cognome null and Nome "B" the result is "A  B" with two inner
        /// spaces. With all three null it is the empty string.
        /// </summary>
        public string DenominazioneFinale
        {
            get
            {
                // Missing parts count as empty text and Trim only strips the ends.
                return (Denominazione + " " + Cognome + " " + Nome).Trim();
            }
        }
    }
}
