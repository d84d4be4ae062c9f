/*
 * Plain property bag: nullable invoice id and date, plus NumDoc, Anagrafica and Descrizione text.
 */
using System;

namespace FatturaElettronicaXML
{
    public class Errore
    {
        public int? IDFattura { get; set; }
        public DateTime? DataDoc { get; set; }
        public string NumDoc { get; set; }
        public string Anagrafica { get; set; }
        public string Descrizione { get; set; }
    }
}
