/*
 * Plain delivery-document reference: a date, a string number and a referenced line number.
 */
using System;

namespace FatturaElettronicaXML
{
    public class FatturaDDT
    {
        public DateTime Data { get; set; }
        public string Numero { get; set; }
        public int RiferimentoNumeroLinea { get; set; }
    }
}
