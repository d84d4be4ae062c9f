/*
 * Carries the electronic-invoice settings as public read-write properties for XmlSerializer, which
 * maps each one to a child element of the same name under the root. Reading creates the object
 * through the parameterless constructor and then sets each property whose element appears. Writing
 * emits one element per non-null property, in the declared order, so reordering the properties
 * changes the element order of the written XML.
 */
namespace FatturaElettronicaXML
{
    /// <summary>
    /// Electronic-invoice settings stored as XML (root TracciaFE) in ParametriObj.traccia_fe; the
    /// same XML as Welvovik.FatturaElettronicaLocal.TracciaFE. Every value is text.
    /// </summary>
    [System.Xml.Serialization.XmlRoot("TracciaFE")]
    public class TracciaFE
    {
        public string AnnoContabile { get; set; }
        public string CodiceControllo { get; set; }
        public string RegimeFiscale { get; set; }
        public string EsigibilitaIva { get; set; }
        public string CodiceDestinatario { get; set; }
        public string IdPaese { get; set; }
        public string IdTrasmittente { get; set; }
        public string IdCodice { get; set; }
        public string CodiceFiscale { get; set; }
        public string Denominazione { get; set; }
        public string Nome { get; set; }
        public string Cognome { get; set; }
        public string Titolo { get; set; }
        public string CodEORI { get; set; }
        public string AlboProfessionale { get; set; }
        public string ProvinciaAlbo { get; set; }
        public string NumeroIscrizioneAlbo { get; set; }
        public string DataIscrizioneAlbo { get; set; }
        public string Indirizzo { get; set; }
        public string NumeroCivico { get; set; }
        public string CAP { get; set; }
        public string Comune { get; set; }
        public string Provincia { get; set; }
        /// <summary>
        /// Unlike Anagrafica, which starts Nazione at IT, this class gives no default, so a
        /// document without a Nazione element leaves it null.
        /// </summary>
        public string Nazione { get; set; }
        public string Telefono { get; set; }
        public string Email { get; set; }
        public string Ufficio { get; set; }
        public string NumeroREA { get; set; }
        public string CapitaleSociale { get; set; }
        public string SocioUnico { get; set; }
        public string StatoLiquidazione { get; set; }
        public string RiferimentoAmministrazione { get; set; }
        public string PEC_SDI { get; set; }
        public string PEC_Cedente { get; set; }
        public string NomeUtente_PEC_cedente { get; set; }
        public string Password_PEC_cedente { get; set; }
        public string ServerSMTP_PEC_cedente { get; set; }
        public string PortaSMTP_PEC_cedente { get; set; }

        /// <summary>
        /// XmlSerializer needs this public parameterless constructor; it sets nothing, so every
        /// setting absent from the XML stays null.
        /// </summary>
        public TracciaFE()
        {
        }
    }
}
