/*
 * One instalment: amount Totale due on date Scadenza.
 */
using System;

namespace FatturaElettronicaXML
{
    public class Partitario
    {

        public decimal Totale { get; set; }
        public DateTime Scadenza { get; set; }
    }
}
