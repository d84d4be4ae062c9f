/*
 * Unit tests that build a small two-line invoice, run it through the library's XML generators and
 * read values back from the parsed result by element path. Most tests go through
 * FatturaElettronicaMia: the invoice is added to Fatturas, CreaXMLs writes the XML string into the
 * invoice's XML property, and the shared Crea helper parses it. Two tests instead fill a
 * FatturaElettronicaGit object with RiempiFatturaOrdinariaGit and read the string from CreaXMLGit,
 * so both paths are checked against the same input. The last tests call Controllo without
 * generating XML and inspect the single error it returns.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using FatturaElettronicaXML;
using Xunit;

namespace FatturaElettronicaXML.Tests
{
    public class FatturaElettronicaMiaTests
    {
        // A two-line invoice as the program hands it to the library: seller, buyer, lines at 22% and 4%.
        private static Fattura DueRighe()
        {
            // Expected amounts follow from these lines: ART1 is 2 × 50 = 100 taxed at 22% (22),
            // ART2 is 30 less 10% = 27 taxed at 4% (1.08), so the document total is 100 + 22 + 27
            // + 1.08 = 150.08. Tests that change a field start from a fresh copy, so no test sees
            // another's edits.
            return new Fattura
            {
                ID = 7,
                ProgressivoInvio = 12,
                IdTrasmittente = "01234567897",
                RegimeFiscale = "RF01",
                TipoDocumentoFE = "TD01",
                Data = new DateTime(2024, 3, 15),
                Numero = 42,
                Lettera = "A",
                Causale_d = "Vendita",
                CausaleAggiuntivaFE = "",
                CodiceFE = "MP05",
                DescrizioneFE = "Bonifico 30 gg",
                IbanFE = "IT60X0542811101000000123456",
                IstitutoFinanziarioFE = "Banca Prova",
                CedentePrestatore = new Anagrafica
                {
                    Denominazione = "Welvovik Srl", PartitaIva = "01234567897", CodiceFiscale = "01234567897",
                    Indirizzo = "Via Roma", NumeroCivico = "1", CAP = "20100", Citta = "Milano", Provincia = "MI",
                    Telefono = "021234567", IndirizzoEMail = "info@welvovik.example"
                },
                CessionarioCommittente = new Anagrafica
                {
                    Denominazione = "Cliente Spa", PartitaIva = "09876543217", CodiceFiscale = "09876543217",
                    Indirizzo = "Corso Italia", NumeroCivico = "5", CAP = "00100", Citta = "Roma", Provincia = "rm",
                    CodiceDestinatario = "ABC1234"
                },
                FatturaDDTs = new List<FatturaDDT>(),
                Partitarios = new List<Partitario>(),
                FatturaDetts = new List<FatturaDett>
                {
                    new FatturaDett { Codice = "ART1", Descrizione = "Sedia", UM = "PZ", Quantita = 2, Prezzo = 50m, AliquotaIva = 22 },
                    new FatturaDett { Codice = "ART2", Descrizione = "Libro", UM = "PZ", Quantita = 1, Prezzo = 30m, Sconto1 = 10m, AliquotaIva = 4 }
                }
            };
        }

        /// <summary>
        /// Every CreaXMLs test goes through this helper, so a failed or empty generation stops at
        /// the assertion below rather than as a parse error.
        /// </summary>
        private static XElement Crea(Fattura fattura)
        {
            var fe = new FatturaElettronicaMia();
            fe.Fatturas.Add(fattura);
            fe.CreaXMLs();
            Assert.False(string.IsNullOrEmpty(fattura.XML));
            return XDocument.Parse(fattura.XML).Root;
        }

        /// <summary>
        /// Follows a slash-separated path of child element names. A missing step leaves e null and
        /// the next access throws NullReferenceException, which fails the test at that path.
        /// </summary>
        private static string V(XElement e, string path)
        {
            foreach (var name in path.Split('/'))
                e = e.Element(name);
            return e.Value;
        }

        [Fact]
        public void CreaXMLs_DueRighe_ScriveTestataPartiRigheRiepilogoPagamentoETotali()
        {
            var root = Crea(DueRighe());

            Assert.Equal("FPR12", root.Attribute("versione").Value);
            var header = root.Element("FatturaElettronicaHeader");
            Assert.Equal("01234567897", V(header, "DatiTrasmissione/IdTrasmittente/IdCodice"));
            // ProgressivoInvio 12 is expected zero-padded to five characters.
            Assert.Equal("00012", V(header, "DatiTrasmissione/ProgressivoInvio"));
            Assert.Equal("ABC1234", V(header, "DatiTrasmissione/CodiceDestinatario"));
            Assert.Equal("01234567897", V(header, "CedentePrestatore/DatiAnagrafici/IdFiscaleIVA/IdCodice"));
            Assert.Equal("Welvovik Srl", V(header, "CedentePrestatore/DatiAnagrafici/Anagrafica/Denominazione"));
            Assert.Equal("RF01", V(header, "CedentePrestatore/DatiAnagrafici/RegimeFiscale"));
            Assert.Equal("Milano", V(header, "CedentePrestatore/Sede/Comune"));
            Assert.Equal("09876543217", V(header, "CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA/IdCodice"));
            Assert.Equal("Cliente Spa", V(header, "CessionarioCommittente/DatiAnagrafici/Anagrafica/Denominazione"));
            // The buyer's province was given in lower case ("rm") and must come out upper-cased.
            Assert.Equal("RM", V(header, "CessionarioCommittente/Sede/Provincia"));

            var body = root.Element("FatturaElettronicaBody");
            Assert.Equal("TD01", V(body, "DatiGenerali/DatiGeneraliDocumento/TipoDocumento"));
            Assert.Equal("2024-03-15", V(body, "DatiGenerali/DatiGeneraliDocumento/Data"));
            // Numero 42 and Lettera "A" are expected to be joined with a slash.
            Assert.Equal("42/A", V(body, "DatiGenerali/DatiGeneraliDocumento/Numero"));
            // The total is taxable amount plus tax over both lines, traced in DueRighe as 150.08.
            Assert.Equal("150.08", V(body, "DatiGenerali/DatiGeneraliDocumento/ImportoTotaleDocumento"));

            var linee = body.Element("DatiBeniServizi").Elements("DettaglioLinee").ToList();
            Assert.Equal(2, linee.Count);
            Assert.Equal("ART1", V(linee[0], "CodiceArticolo/CodiceValore"));
            // Quantities and line totals are expected with six decimals, VAT rates with two.
            Assert.Equal("2.000000", V(linee[0], "Quantita"));
            Assert.Equal("100.000000", V(linee[0], "PrezzoTotale"));
            Assert.Equal("22.00", V(linee[0], "AliquotaIVA"));
            Assert.Equal("10.00", V(linee[1], "ScontoMaggiorazione/Percentuale"));
            // ART2: 1 × 30 = 30, less the 10% discount asserted just above, gives 27.
            Assert.Equal("27.000000", V(linee[1], "PrezzoTotale"));

            var riepilogo = body.Element("DatiBeniServizi").Elements("DatiRiepilogo").ToList();
            Assert.Equal(2, riepilogo.Count);
            // The test relies on the 22% summary group coming first and the 4% group second.
            // Imposta is 100 × 22% = 22.00; only the first group's EsigibilitaIVA is checked.
            Assert.Equal(new[] { "22.00", "100.00", "22.00", "I" },
                new[] { V(riepilogo[0], "AliquotaIVA"), V(riepilogo[0], "ImponibileImporto"), V(riepilogo[0], "Imposta"), V(riepilogo[0], "EsigibilitaIVA") });
            Assert.Equal(new[] { "4.00", "27.00", "1.08" },
                new[] { V(riepilogo[1], "AliquotaIVA"), V(riepilogo[1], "ImponibileImporto"), V(riepilogo[1], "Imposta") });

            var pagamento = body.Element("DatiPagamento");
            // The input sets no payment condition, yet TP02 is expected. The due date below is
            // expected to equal the invoice date, and the payment amount to equal the document
            // total.
            Assert.Equal("TP02", V(pagamento, "CondizioniPagamento"));
            Assert.Equal("MP05", V(pagamento, "DettaglioPagamento/ModalitaPagamento"));
            Assert.Equal("2024-03-15", V(pagamento, "DettaglioPagamento/DataScadenzaPagamento"));
            Assert.Equal("150.08", V(pagamento, "DettaglioPagamento/ImportoPagamento"));
            Assert.Equal("IT60X0542811101000000123456", V(pagamento, "DettaglioPagamento/IBAN"));
        }

        [Fact]
        public void CreaXMLs_NotaDiCredito_QuantitaEPagamentoPositivi()
        {
            // A credit note is modelled here as type TD04 with negated quantities. The XML must
            // still show positive quantities and a positive payment amount.
            var nota = DueRighe();
            nota.TipoDocumentoFE = "TD04";
            foreach (var riga in nota.FatturaDetts)
                riga.Quantita = -riga.Quantita;

            var root = Crea(nota);
            var body = root.Element("FatturaElettronicaBody");

            Assert.Equal("TD04", V(body, "DatiGenerali/DatiGeneraliDocumento/TipoDocumento"));
            Assert.Equal(new[] { "2.000000", "1.000000" },
                body.Element("DatiBeniServizi").Elements("DettaglioLinee").Select(l => V(l, "Quantita")).ToArray());
            Assert.Equal("150.08", V(body, "DatiPagamento/DettaglioPagamento/ImportoPagamento"));
            // The test expects CreaXMLs to set Invoice.Type to 6 for this document type.
            Assert.Equal(6, nota.Invoice.Type);
        }

        [Fact]
        public void CreaXMLs_CausaleAggiuntivaSuPiuRighe_UnaCausalePerRigaSenzaACapo()
        {
            var fattura = DueRighe();
            // The extra reason uses a CRLF break, which must produce one Causale element per line.
            // Each follows the main Causale_d text, with no line-break characters left in them.
            fattura.CausaleAggiuntivaFE = "Consegna al magazzino\r\nOrdine 15";

            var body = Crea(fattura).Element("FatturaElettronicaBody");

            Assert.Equal(new[] { "Vendita", "Consegna al magazzino", "Ordine 15" },
                body.Element("DatiGenerali").Element("DatiGeneraliDocumento").Elements("Causale").Select(c => c.Value).ToArray());
        }

        [Fact]
        public void RiempiFatturaOrdinariaGit_DueRighe_CreaXMLGitScriveLaStessaFattura()
        {
            // RiempiFatturaOrdinariaGit must report success before CreaXMLGit is called. The
            // assertions repeat key values from the first test, so both generators must agree on
            // the same invoice.
            var git = new FatturaElettronicaGit.FatturaElettronicaGit();
            Assert.True(git.RiempiFatturaOrdinariaGit(DueRighe()));

            var root = XDocument.Parse(git.CreaXMLGit()).Root;
            var header = root.Element("FatturaElettronicaHeader");
            var body = root.Element("FatturaElettronicaBody");

            Assert.Equal("ABC1234", V(header, "DatiTrasmissione/CodiceDestinatario"));
            Assert.Equal("Cliente Spa", V(header, "CessionarioCommittente/DatiAnagrafici/Anagrafica/Denominazione"));
            Assert.Equal("42/A", V(body, "DatiGenerali/DatiGeneraliDocumento/Numero"));
            Assert.Equal(2, body.Element("DatiBeniServizi").Elements("DettaglioLinee").Count());
            Assert.Equal(2, body.Element("DatiBeniServizi").Elements("DatiRiepilogo").Count());
            Assert.Equal("150.08", V(body, "DatiPagamento/DettaglioPagamento/ImportoPagamento"));
        }

        [Fact]
        public void RiempiFatturaOrdinariaGit_PubblicaAmministrazioneSenzaPartitaIva_FormatoPAConPartitaIvaDelCedente()
        {
            var fattura = DueRighe();
            // Marks the buyer as a public administration with no VAT number and a six-character
            // destination code. The test expects the FPA12 transmission format, while the seller's
            // IdCodice still comes from the seller's VAT number.
            fattura.CessionarioCommittente.AnagraficaPubblicaAmministrazione = true;
            fattura.CessionarioCommittente.PartitaIva = "";
            fattura.CessionarioCommittente.CodiceDestinatario = "UFABC1";
            var git = new FatturaElettronicaGit.FatturaElettronicaGit();
            git.RiempiFatturaOrdinariaGit(fattura);

            var header = XDocument.Parse(git.CreaXMLGit()).Root.Element("FatturaElettronicaHeader");

            Assert.Equal("FPA12", V(header, "DatiTrasmissione/FormatoTrasmissione"));
            Assert.Equal("01234567897", V(header, "CedentePrestatore/DatiAnagrafici/IdFiscaleIVA/IdCodice"));
        }

        [Fact]
        public void CreaXMLs_ImportiOltreMille_PuntoDecimaleSenzaSeparatoreMigliaia()
        {
            // The culture is switched to it-IT, which formats numbers with a decimal comma and a
            // dot for thousands. The assertions require a decimal point and no thousands separator
            // in every amount. The finally block restores the saved culture, so later tests on
            // this thread are not affected.
            var cultura = System.Threading.Thread.CurrentThread.CurrentCulture;
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("it-IT");
            try
            {
                var fattura = DueRighe();
                // 617.28 × 2 = 1234.56. Its tax is 271.6032, which rounds to 271.60; adding ART2's
                // 27 + 1.08 gives 1534.24.
                fattura.FatturaDetts.First().Prezzo = 617.28m;
                var body = Crea(fattura).Element("FatturaElettronicaBody");

                Assert.Equal("1234.560000", V(body.Element("DatiBeniServizi").Element("DettaglioLinee"), "PrezzoTotale"));
                Assert.Equal("1234.56", V(body.Element("DatiBeniServizi").Element("DatiRiepilogo"), "ImponibileImporto"));
                Assert.Equal("1534.24", V(body, "DatiGenerali/DatiGeneraliDocumento/ImportoTotaleDocumento"));
                Assert.Equal("1534.24", V(body, "DatiPagamento/DettaglioPagamento/ImportoPagamento"));
            }
            finally
            {
                System.Threading.Thread.CurrentThread.CurrentCulture = cultura;
            }
        }

        [Fact]
        public void Controllo_ClienteSenzaPartitaIvaNeCodiceFiscale_Segnalato()
        {
            var fattura = DueRighe();
            fattura.CessionarioCommittente.PartitaIva = "";
            fattura.CessionarioCommittente.CodiceFiscale = "";
            var fe = new FatturaElettronicaMia();
            fe.Fatturas.Add(fattura);

            // Controllo works on the invoices in Fatturas without calling CreaXMLs first.
            var errori = fe.Controllo();

            var errore = Assert.Single(errori);
            // The message is compared character for character, including its spacing, so any
            // change to its text breaks this assertion. IDFattura carries the invoice's ID (7) so
            // the error can be traced to its invoice.
            Assert.Equal("Partita iva o codice  fiscale non presente ", errore.Descrizione);
            Assert.Equal(7, errore.IDFattura);
        }

        [Fact]
        public void Controllo_ClienteSenzaCodiceDestinatarioNePec_Segnalato()
        {
            var fattura = DueRighe();
            // A null destination code with no PEC address set must give exactly one error. The
            // test matches only the start of its message and expects the buyer's Denominazione in
            // the error's Anagrafica field.
            fattura.CessionarioCommittente.CodiceDestinatario = null;
            var fe = new FatturaElettronicaMia();
            fe.Fatturas.Add(fattura);

            var errore = Assert.Single(fe.Controllo());
            Assert.StartsWith("Pec o Codice univoco destinatario obbligatori", errore.Descrizione);
            Assert.Equal("Cliente Spa", errore.Anagrafica);
        }
    }
}
