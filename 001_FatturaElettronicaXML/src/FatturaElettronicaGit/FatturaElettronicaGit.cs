/*
 * Builds an Italian electronic invoice (FatturaPA) from a FatturaElettronicaXML.Fattura, then
 * serializes, validates or renders it with the FatturaElettronica library. All methods share the
 * FatturaGit field. RiempiFatturaOrdinariaGit, ReadXML or WriteHTMLFromXML fill it, and
 * CreaXMLGit, FatturaJson, Convalida, WriteHTML and WritePDF read it. RiempiFatturaOrdinariaGit
 * maps the header parties first, then the general data, the line details with per-rate VAT totals,
 * the payment terms and an optional attachment. The XML, HTML and PDF outputs go through fixed
 * file names in the system temp folder. The HTML transformation needs fatturaelettronica.xsl in
 * the current working directory.
 */
using Elreren;
using FatturaElettronica;
using FatturaElettronica.Common;
using FatturaElettronica.Defaults;
using FatturaElettronica.Extensions;
using FatturaElettronica.Ordinaria;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento;
using FatturaElettronica.Ordinaria.FatturaElettronicaHeader;
using FatturaElettronica.Ordinaria.FatturaElettronicaHeader.DatiTrasmissione;
using FatturaElettronica.Validators;
using FatturaElettronicaXML;
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;

using Syncfusion.HtmlConverter;
using Syncfusion.Drawing;
using Syncfusion.Pdf;
using System.Reflection;
using Syncfusion.Licensing;

namespace FatturaElettronicaGit
{
    /// <summary>
    /// Wraps one FatturaOrdinaria instance. Call a fill or read method before any output method,
    /// because every output works on whatever FatturaGit holds at that moment.
    /// </summary>
    public class FatturaElettronicaGit
    {
        /// <summary>
        /// Starts as an empty invoice. RiempiFatturaOrdinariaGit replaces it with a new instance
        /// whose type depends on the buyer, while ReadXML and WriteHTMLFromXML load data into it.
        /// </summary>
        public FatturaOrdinaria FatturaGit = new FatturaOrdinaria();

        public FatturaElettronicaGit()
        {
        }

        /// <summary>
        /// Maps every section of the source invoice onto a new FatturaGit, in the order header,
        /// general data, lines, VAT summary, payment, attachment. It writes back into the argument:
        /// CausaleAggiuntivaFE loses its line feeds, FatturaDettIvas is replaced with the computed
        /// VAT rows, and CessionarioCommittente.CodiceDestinatario may be set. It returns true when
        /// it completes, and any exception from a conversion or a missing value propagates to the
        /// caller.
        /// </summary>
        public bool RiempiFatturaOrdinariaGit(FatturaElettronicaXML.Fattura fattura)
        {
            FatturaElettronicaXML.Anagrafica Cedente = fattura.CedentePrestatore;
            FatturaElettronicaXML.Anagrafica Cessionario = fattura.CessionarioCommittente;
            // When SoggettoEmittente is true the two parties swap roles. Cedente and Cessionario
            // are used from here on; the issuer block below still reads fattura.CedentePrestatore.
            if (fattura.SoggettoEmittente == true)
            {
                Cedente = fattura.CessionarioCommittente;
                Cessionario = fattura.CedentePrestatore;
            }
            // The instance type follows the public-administration flag of the party acting as
            // buyer after any swap, not always fattura.CessionarioCommittente.
            if (Cessionario.AnagraficaPubblicaAmministrazione)
            {
                FatturaGit = FatturaOrdinaria.CreateInstance(Instance.PubblicaAmministrazione);
            }
            else
            {
                FatturaGit = FatturaOrdinaria.CreateInstance(Instance.Privati);
            }
            //CAMBIO SEGNO A DATI IN M 
            int Segno = 0;//se ci sono rivalse nella fattura per cambiare il segno agli importi
            // n is -1 when any line has a negative Quantita, and 1 otherwise. Quantities, stamp
            // duty, the document discount and payment amounts are multiplied by n, while prices,
            // line totals and the document total are copied unchanged. For example, a line with
            // Quantita -2 gives n = -1 and a written quantity of 2.
            int n = 1;
            // A single negative line is enough to flip the sign for the whole invoice.
            foreach (var FattDett in fattura.FatturaDetts)
            {
                if (FattDett.Quantita < 0)
                    Segno = -1;
            }
            if (Segno == -1)
                n = -1;

            // HEADER
            FatturaElettronicaHeader header = this.FatturaGit.FatturaElettronicaHeader;
            // The transmitter's country is fixed to IT, whatever the parties' VAT prefixes are.
            header.DatiTrasmissione.IdTrasmittente.IdPaese = "IT";
            header.DatiTrasmissione.IdTrasmittente.IdCodice = fattura.IdTrasmittente;

            header.DatiTrasmissione.ProgressivoInvio = fattura.ProgressivoInvio.ToString();
            header.DatiTrasmissione.CodiceDestinatario = fattura.ProgressivoInvio.ToString();
            if (string.IsNullOrEmpty(fattura.CessionarioCommittente.CodiceDestinatario) & !string.IsNullOrEmpty(fattura.CessionarioCommittente.PEC))
                fattura.CessionarioCommittente.CodiceDestinatario = "0000000";
            header.DatiTrasmissione.CodiceDestinatario = Cessionario.CodiceDestinatario;

            // The PEC address is trimmed and lower-cased before it is stored.
            if (!string.IsNullOrEmpty(Cessionario.PEC))
                header.DatiTrasmissione.PECDestinatario = Cessionario.PEC.Trim().ToLower();

            //CEDENTE PRESTATORE
            string Paese = "";
            string Piva = "";
            Paese = "IT";
            Piva = Cedente.PartitaIva;
            // A VAT number longer than 3 characters whose first two characters are not numeric is
            // read as country prefix plus code. For example, DE123456789 gives IdPaese DE and
            // IdCodice 123456789, while 12345678901 keeps IdPaese IT and the whole string as
            // IdCodice.
            if (!string.IsNullOrEmpty(Cedente.PartitaIva) && Cedente.PartitaIva.Length > 3 && !(Cedente.PartitaIva.Substring(0, 2).Trim().IsNumeric()))
            {
                Paese = Cedente.PartitaIva.ToUpper().Substring(0, 2).Trim();
                Piva = Cedente.PartitaIva.Trim().Substring(2);
            }
            // The seller's IdFiscaleIVA is written only when the seller (Cedente) has a VAT
            // number.
            if (!string.IsNullOrEmpty(Cedente.PartitaIva))
            {
                header.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese;
                header.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdCodice = Piva;
            }
            if (!string.IsNullOrEmpty(Cedente.CodiceFiscale))
                header.CedentePrestatore.DatiAnagrafici.CodiceFiscale = Cedente.CodiceFiscale;
            if (!string.IsNullOrEmpty(Cedente.Denominazione))
                header.CedentePrestatore.DatiAnagrafici.Anagrafica.Denominazione = Cedente.Denominazione;
            else
            {
                header.CedentePrestatore.DatiAnagrafici.Anagrafica.Nome = Cedente.Nome;
                header.CedentePrestatore.DatiAnagrafici.Anagrafica.Cognome = Cedente.Cognome;
            }
            if (!string.IsNullOrEmpty(Cedente.AlboProfessionale))
                header.CedentePrestatore.DatiAnagrafici.AlboProfessionale = Cedente.AlboProfessionale;
            if (!string.IsNullOrEmpty(Cedente.ProvinciaAlbo))
                header.CedentePrestatore.DatiAnagrafici.ProvinciaAlbo = Cedente.ProvinciaAlbo;
            if (!string.IsNullOrEmpty(Cedente.NumeroIscrizioneAlbo))
                header.CedentePrestatore.DatiAnagrafici.NumeroIscrizioneAlbo = Cedente.NumeroIscrizioneAlbo;
            if (!string.IsNullOrEmpty(Cedente.DataIscrizioneAlbo))
                header.CedentePrestatore.DatiAnagrafici.DataIscrizioneAlbo = Convert.ToDateTime(Cedente.DataIscrizioneAlbo);

            // The tax regime comes from the invoice, not from the party record, so it stays the
            // same when the parties are swapped.
            header.CedentePrestatore.DatiAnagrafici.RegimeFiscale = fattura.RegimeFiscale;



            // sede
            if (!string.IsNullOrEmpty(Cedente.Indirizzo))
                header.CedentePrestatore.Sede.Indirizzo = Cedente.Indirizzo;
            if (!string.IsNullOrEmpty(Cedente.NumeroCivico))
                header.CedentePrestatore.Sede.NumeroCivico = Cedente.NumeroCivico;
            if (!string.IsNullOrEmpty(Cedente.CAP))
                header.CedentePrestatore.Sede.CAP = Cedente.CAP;
            if (!string.IsNullOrEmpty(Cedente.Citta))
                header.CedentePrestatore.Sede.Comune = Cedente.Citta;
            if (!string.IsNullOrEmpty(Cedente.Provincia))
                header.CedentePrestatore.Sede.Provincia = Cedente.Provincia;
            if (!string.IsNullOrEmpty(Cedente.Nazione))
                header.CedentePrestatore.Sede.Nazione = Cedente.Nazione;
            // rea
            if (!string.IsNullOrEmpty(Cedente.Ufficio))
            {
                if (!string.IsNullOrEmpty(Cedente.Ufficio))
                    header.CedentePrestatore.IscrizioneREA.Ufficio = Cedente.Ufficio;
                if (!string.IsNullOrEmpty(Cedente.NumeroREA))
                    header.CedentePrestatore.IscrizioneREA.NumeroREA = Cedente.NumeroREA;
                if (!string.IsNullOrEmpty(Cedente.CapitaleSociale))
                    header.CedentePrestatore.IscrizioneREA.CapitaleSociale = Convert.ToDecimal(Cedente.CapitaleSociale);
                if (!string.IsNullOrEmpty(Cedente.SocioUnico))
                    header.CedentePrestatore.IscrizioneREA.SocioUnico = Cedente.SocioUnico;
                if (!string.IsNullOrEmpty(Cedente.StatoLiquidazione))
                    header.CedentePrestatore.IscrizioneREA.StatoLiquidazione = Cedente.StatoLiquidazione;
            }




            // Contatti
            if (!string.IsNullOrEmpty(Cedente.Telefono))
                header.CedentePrestatore.Contatti.Telefono = Cedente.Telefono;
            if (!string.IsNullOrEmpty(Cedente.IndirizzoEMail))
                header.CedentePrestatore.Contatti.Email = Cedente.IndirizzoEMail;

            // RiferimentoAmministrazione
            if (!string.IsNullOrEmpty(Cessionario.RiferimentoAmministrazione))
                header.CedentePrestatore.RiferimentoAmministrazione = fattura.CessionarioCommittente.RiferimentoAmministrazione;


            //CESSIONARIO 
            Paese = "IT";
            Piva = Cessionario.PartitaIva;
            // The same prefix rule as for the seller is applied. Paese is reused below for the
            // buyer's Nazione and CAP, so a buyer without a VAT number is always treated as IT.
            if (!string.IsNullOrEmpty(Cessionario.PartitaIva) && Cessionario.PartitaIva.Length > 3 && !(Cessionario.PartitaIva.Substring(0, 2).Trim().IsNumeric()))
            {
                Paese = Cessionario.PartitaIva.ToUpper().Substring(0, 2).Trim();
                Piva = Cessionario.PartitaIva.Trim().Substring(2);
            }
            if (!string.IsNullOrEmpty(Cessionario.PartitaIva))
            {
                header.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese;
                header.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdCodice = Piva;
            }
            if (!string.IsNullOrEmpty(Cessionario.CodiceFiscale))
                header.CessionarioCommittente.DatiAnagrafici.CodiceFiscale = Cessionario.CodiceFiscale;



            if (!string.IsNullOrEmpty(Cessionario.Denominazione))
                header.CessionarioCommittente.DatiAnagrafici.Anagrafica.Denominazione = Cessionario.Denominazione;
            else
            {
                header.CessionarioCommittente.DatiAnagrafici.Anagrafica.Nome = Cessionario.Nome;
                header.CessionarioCommittente.DatiAnagrafici.Anagrafica.Cognome = Cessionario.Cognome;
            }

            header.CessionarioCommittente.Sede.Indirizzo = Cessionario.Indirizzo;
            if (!string.IsNullOrEmpty(Cessionario.NumeroCivico))
                header.CessionarioCommittente.Sede.NumeroCivico = Cessionario.NumeroCivico;
            // A buyer whose VAT prefix is not IT gets CAP 00000 instead of its own postal code.
            if (Paese == "IT")
                header.CessionarioCommittente.Sede.CAP = Cessionario.CAP;
            else
                header.CessionarioCommittente.Sede.CAP = "00000";
            header.CessionarioCommittente.Sede.Comune = Cessionario.Citta;
            // Provincia must not be null, because ToUpper is called on it.
            header.CessionarioCommittente.Sede.Provincia = Cessionario.Provincia.ToUpper();
            // Nazione is taken from the VAT prefix, not from Cessionario.Nazione.
            header.CessionarioCommittente.Sede.Nazione = Paese;






            // When the buyer issues the document, the original fattura.CedentePrestatore (the
            // buyer after the swap) is also recorded as the issuing third party, and
            // SoggettoEmittente is set to CC.
            if (fattura.SoggettoEmittente == true)
            {
                Paese = "IT";
                Piva = fattura.CedentePrestatore.PartitaIva;
                // fattura.CedentePrestatore.PartitaIva must not be null here, because Length is
                // read before the emptiness check.
                if (fattura.CedentePrestatore.PartitaIva.Length > 3 && !(fattura.CedentePrestatore.PartitaIva.Substring(0, 2).Trim().IsNumeric()))
                {
                    Paese = fattura.CedentePrestatore.PartitaIva.ToUpper().Substring(0, 2).Trim();
                    Piva = fattura.CedentePrestatore.PartitaIva.Trim().Substring(2);
                }
                if (!string.IsNullOrEmpty(fattura.CedentePrestatore.PartitaIva))
                {
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.IdFiscaleIVA.IdCodice = Piva;
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese;
                }
                if (!string.IsNullOrEmpty(fattura.CedentePrestatore.CodiceFiscale))
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.CodiceFiscale = fattura.CedentePrestatore.CodiceFiscale;
                if (!string.IsNullOrEmpty(fattura.CedentePrestatore.Denominazione))
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Denominazione = fattura.CedentePrestatore.Denominazione;
                else
                {
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Nome = fattura.CedentePrestatore.Nome;
                    header.TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Cognome = fattura.CedentePrestatore.Cognome;
                }
                this.FatturaGit.FatturaElettronicaHeader.SoggettoEmittente = "CC";
            }
            // BODY
            this.FatturaGit.FatturaElettronicaBody.Add(new FatturaElettronicaBody());
            // Exactly one body is added, and all of the following sections write into it.
            var body = FatturaGit.FatturaElettronicaBody[0];

            // DATI GENERALI
            body.DatiGenerali.DatiGeneraliDocumento.TipoDocumento = fattura.TipoDocumentoFE;
            body.DatiGenerali.DatiGeneraliDocumento.Divisa = "EUR";
            body.DatiGenerali.DatiGeneraliDocumento.Data = fattura.Data;
            body.DatiGenerali.DatiGeneraliDocumento.Numero = fattura.NumeroCompleto;

            // AliquotaRitenuta must have a value whenever ImportoRitenuta is non-zero, because
            // reading .Value of an empty nullable throws InvalidOperationException.
            if (fattura.ImportoRitenuta != 0)
            {
                var datiRitenuta = new DatiRitenuta();
                datiRitenuta.TipoRitenuta = fattura.TipoRitenuta;
                datiRitenuta.ImportoRitenuta = fattura.ImportoRitenuta;
                datiRitenuta.AliquotaRitenuta = (decimal)fattura.AliquotaRitenuta.Value;
                datiRitenuta.CausalePagamento = fattura.CausalePagamentoRitenuta;
                body.DatiGenerali.DatiGeneraliDocumento.DatiRitenuta.Add(datiRitenuta);
            }

            // A second withholding block is added independently when ImportoRitenuta1 is non-zero,
            // with the same requirement on AliquotaRitenuta1.
            if (fattura.ImportoRitenuta1 != 0)
            {
                var datiRitenuta = new DatiRitenuta();
                datiRitenuta.TipoRitenuta = fattura.TipoRitenuta1;
                datiRitenuta.ImportoRitenuta = fattura.ImportoRitenuta1;
                datiRitenuta.AliquotaRitenuta = (decimal)fattura.AliquotaRitenuta1.Value;
                datiRitenuta.CausalePagamento = fattura.CausalePagamentoRitenuta1;
                body.DatiGenerali.DatiGeneraliDocumento.DatiRitenuta.Add(datiRitenuta);
            }

            // Stamp duty is written only when it is both non-null and non-zero.
            if (fattura.ImpostaDiBollo != null)
            {
                if (fattura.ImpostaDiBollo != 0)
                {
                    // BolloVirtuale is copied only when it is exactly SI. The amount is still
                    // written in either case.
                    if (fattura.BolloVirtuale == "SI")
                        body.DatiGenerali.DatiGeneraliDocumento.DatiBollo.BolloVirtuale = fattura.BolloVirtuale;
                    body.DatiGenerali.DatiGeneraliDocumento.DatiBollo.ImportoBollo = fattura.ImpostaDiBollo * n;
                }

            }
            // A non-zero total discount becomes one document-level SC entry with its amount
            // sign-adjusted by n. The percentage is added only when it is non-zero.
            if (fattura.TotaleSconto != 0)
            {
                var scontomagg = new ScontoMaggiorazione()
                {
                    Tipo = "SC",
                    Importo = fattura.TotaleSconto * n,
                };
                if (fattura.ScontoPercentuale != 0)
                {
                    scontomagg.Percentuale = (decimal)fattura.ScontoPercentuale;
                }
                body.DatiGenerali.DatiGeneraliDocumento.ScontoMaggiorazione.Add(scontomagg);
            }

            body.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento = fattura.ImportoTotaleDocumento;
            body.DatiGenerali.DatiGeneraliDocumento.Arrotondamento = fattura.Arrotondamento;


            // Causale_d is always added as the first Causale entry, even when it is empty.
            body.DatiGenerali.DatiGeneraliDocumento.Causale.Add(fattura.Causale_d);

            // CausaleAggiuntivaFE must not be null, because Replace is called before the emptiness
            // test. Line feeds are removed, so CR LF pairs end up as single CR separators for the
            // split below.
            fattura.CausaleAggiuntivaFE = fattura.CausaleAggiuntivaFE.Replace("\n", "");
            if (!string.IsNullOrEmpty(fattura.CausaleAggiuntivaFE))
            {
                // Each CR-separated segment is written as its own group of Causale entries, and an
                // empty segment adds nothing.
                string[] items = fattura.CausaleAggiuntivaFE.Split('\r');
                foreach (string item in items)
                {
                    // s steps by 200 starting from 1, so a 450-character item calls Mid at 1, 201
                    // and 401 and adds three entries.
                    for (int s = 1; s <= item.Length; s = s + 200)
                    {
                        body.DatiGenerali.DatiGeneraliDocumento.Causale.Add(item.Mid(s, 200));
                    }
                }
            }

            // One order-reference block is created when any of order number, CIG or CUP is
            // present. Its date and item number are optional.
            if (!string.IsNullOrEmpty(fattura.NOrdine) | !string.IsNullOrEmpty(fattura.CodiceCIG) | !string.IsNullOrEmpty(fattura.CodiceCUP))
            {
                var ordineAcquisto = new DatiOrdineAcquisto();
                if (!string.IsNullOrEmpty(fattura.NOrdine))
                    ordineAcquisto.IdDocumento = fattura.NOrdine;
                if (fattura.DataOrdine.IsDateW())
                    ordineAcquisto.Data = Convert.ToDateTime(fattura.DataOrdine);
                if (!string.IsNullOrEmpty(fattura.NumItemOrdine))
                    ordineAcquisto.NumItem = fattura.NumItemOrdine;
                if (!string.IsNullOrEmpty(fattura.CodiceCUP))
                    ordineAcquisto.CodiceCUP = fattura.CodiceCUP;
                if (!string.IsNullOrEmpty(fattura.CodiceCIG))
                    ordineAcquisto.CodiceCIG = fattura.CodiceCIG;
                body.DatiGenerali.DatiOrdineAcquisto.Add(ordineAcquisto);
            }

            if (!string.IsNullOrEmpty(fattura.DatiConvenzioneIdDocuemnto))
            {
                var datiConvenzione = new DatiConvenzione();
                int linenumber = 0;
                foreach (var FattDett in fattura.FatturaDetts)
                {
                    if (!string.IsNullOrEmpty(FattDett.Descrizione.Trim()))
                    {
                        linenumber = linenumber + 1;
                        datiConvenzione.RiferimentoNumeroLinea.Add(linenumber);
                    }
                }
                datiConvenzione.IdDocumento = fattura.DatiConvenzioneIdDocuemnto;
                body.DatiGenerali.DatiConvenzione.Add(datiConvenzione);
            }

            // FT in note di credito
            if (!string.IsNullOrEmpty(fattura.DatiFattureCollegateIdDocumento) && fattura.DatiFattureCollegateData.IsDateW())
            {
                // serve a mettere obbligatoriamente il campo
                var datiFattureCollegate = new DatiFattureCollegate();
                // The linked invoice is written only when both the document id and a valid date
                // are present.
                datiFattureCollegate.IdDocumento = fattura.DatiFattureCollegateIdDocumento;
                datiFattureCollegate.Data = Convert.ToDateTime(fattura.DatiFattureCollegateData);
                body.DatiGenerali.DatiFattureCollegate.Add(datiFattureCollegate);
            }



            // Each transport document gives one DatiDDT entry that refers to a single line number.
            foreach (var ddt in fattura.FatturaDDTs)
            {
                var datiDDT = new DatiDDT();
                datiDDT.NumeroDDT = ddt.Numero;
                datiDDT.DataDDT = ddt.Data;
                datiDDT.RiferimentoNumeroLinea.Add(ddt.RiferimentoNumeroLinea);
                body.DatiGenerali.DatiDDT.Add(datiDDT);
            }

            // BENI SERVIZi
            int linenumber2 = 0;
            decimal imponibilefattura = 0;
            int ivanum = 0;
            // These parallel arrays hold the VAT totals per rate. Slot 0 is unused and slots 1 to
            // ivanum are filled, so at most 10 distinct rates fit. An 11th distinct rate would
            // index past the end and throw IndexOutOfRangeException.
            int[] ivacalc = new int[11];
            int[] ivacalc2 = new int[11];
            string[] naturacalc = new string[11];
            decimal[] sommacalc = new decimal[11];
            decimal[] impostacalc = new decimal[11];
            string[] naturariferimento = new string[11];

            foreach (var FattDett in fattura.FatturaDetts)
            {
                linenumber2 = linenumber2 + 1;
                // The quantity is sign-adjusted and then rounded to 4 decimals.
                decimal Quantita = Decimal.Round((decimal)FattDett.Quantita * n, 4);
                DettaglioLinee DettaglioLinea = new DettaglioLinee();
                DettaglioLinea.NumeroLinea = linenumber2;
                // A non-empty article code is stored with CodiceTipo Interno.
                if (!string.IsNullOrEmpty(FattDett.Codice))
                    DettaglioLinea.CodiceArticolo.Add(new CodiceArticolo()
                    {
                        CodiceTipo = "Interno",
                        CodiceValore = FattDett.Codice,
                    });
                if (!string.IsNullOrEmpty(FattDett.TipoCessionePrestazione))
                    DettaglioLinea.TipoCessionePrestazione = FattDett.TipoCessionePrestazione;
                if (!string.IsNullOrEmpty(FattDett.Descrizione))
                    DettaglioLinea.Descrizione = FattDett.Descrizione;
                DettaglioLinea.Quantita = Quantita;
                if (!string.IsNullOrEmpty(FattDett.UM))
                    DettaglioLinea.UnitaMisura = FattDett.UM;
                // The invoice-level period dates are repeated on every line.
                if (fattura.DataInizioPeriodo.IsDateW()) DettaglioLinea.DataInizioPeriodo = Convert.ToDateTime(fattura.DataInizioPeriodo);
                if (fattura.DataFinePeriodo.IsDateW()) DettaglioLinea.DataFinePeriodo = Convert.ToDateTime(fattura.DataFinePeriodo);
                DettaglioLinea.PrezzoUnitario = FattDett.Prezzo;
                if (FattDett.ScontoValore != 0)
                    DettaglioLinea.ScontoMaggiorazione.Add(new ScontoMaggiorazione()
                    {
                        Tipo = "SC",
                        Importo = FattDett.ScontoValore,
                    });
                // The four percentage discounts are read by reflection from properties Sconto1 to
                // Sconto4. Each property must exist and hold a decimal, or the lookup or the
                // unboxing cast throws. Each non-zero percentage is added after the fixed
                // ScontoValore amount.
                for (int p = 1; p <= 4; p++)
                {
                    // Percentage discounts are added in property order, Sconto1 first.
                    if ((decimal)FattDett.GetType().GetProperty("Sconto" + p.ToString()).GetValue(FattDett, null) != 0)
                    {
                        DettaglioLinea.ScontoMaggiorazione.Add(new ScontoMaggiorazione()
                        {
                            Tipo = "SC",
                            Percentuale = (decimal)FattDett.GetType().GetProperty("Sconto" + p.ToString()).GetValue(FattDett, null),
                        });

                    }
                }

                DettaglioLinea.PrezzoTotale = FattDett.PrezzoTotale;
                imponibilefattura = imponibilefattura + FattDett.PrezzoTotale;
                int aliquota;
                aliquota = FattDett.AliquotaIva;
                DettaglioLinea.AliquotaIVA = aliquota;
                if (fattura.ImportoRitenuta != 0)
                    DettaglioLinea.Ritenuta = "SI";
                string natura = FattDett.Natura;
                if (!string.IsNullOrEmpty(natura))
                    DettaglioLinea.Natura = natura;
                if (!string.IsNullOrEmpty(FattDett.NumeroSeriale))
                    DettaglioLinea.AltriDatiGestionali.Add(new AltriDatiGestionali()
                    {
                        TipoDato = "NSeriale",
                        RiferimentoTesto = FattDett.NumeroSeriale,
                    });
                if (!string.IsNullOrEmpty(FattDett.Lotto))
                    DettaglioLinea.AltriDatiGestionali.Add(new AltriDatiGestionali()
                    {
                        TipoDato = "Lotto",
                        RiferimentoTesto = FattDett.Lotto,
                    });
                if (FattDett.DataScadenza.IsDateW())
                    DettaglioLinea.AltriDatiGestionali.Add(new AltriDatiGestionali()
                    {
                        TipoDato = "ScadLotto",
                        RiferimentoTesto = FattDett.DataScadenza,
                    });


                // Lines are grouped by AliquotaIva alone. A line whose rate is already in the
                // table adds its total and tax to that slot, and a line with a new rate opens the
                // next slot.
                bool found = false;
                for (int p = 1; p <= ivanum; p++)//ivanum parte da 0 e viene incrementato se non lo trova
                {
                    if (ivacalc[p] == FattDett.AliquotaIva)
                    {
                        sommacalc[p] = sommacalc[p] + FattDett.PrezzoTotale;
                        // Tax is computed per line without rounding and then summed. A line of
                        // 150.00 at rate 22 adds 33.00.
                        impostacalc[p] = impostacalc[p] + (FattDett.PrezzoTotale * aliquota / 100);
                        found = true;
                        break;
                    }
                }
                // The first line with a new rate sets that slot's Natura. Later lines with the
                // same rate but a different Natura are merged under it, so two zero-rate lines
                // with different Natura end up in one summary row.
                if (!found)
                {
                    ivanum++;//primo valore 1
                    ivacalc[ivanum] = FattDett.AliquotaIva;
                    ivacalc2[ivanum] = aliquota;
                    naturacalc[ivanum] = natura;

                    sommacalc[ivanum] = FattDett.PrezzoTotale;//primo valore array per ogni aliquota
                    impostacalc[ivanum] = FattDett.PrezzoTotale * aliquota / 100;

                    // Only a zero rate keeps the line's Natura as the candidate
                    // RiferimentoNormativo for the summary row.
                    if (aliquota == 0)
                        naturariferimento[ivanum] = FattDett.Natura;
                    else
                        naturariferimento[ivanum] = "";
                }
                body.DatiBeniServizi.DettaglioLinee.Add(DettaglioLinea);
            }
            // agiunte queste possibilità sulla natura e il riferimento normativo

            {
                // Any existing VAT rows on the input are discarded and rebuilt from the grouped
                // totals below.
                fattura.FatturaDettIvas = new List<FatturaDettIva>();
            }

            // Each grouped rate gives both a FatturaDettIva on the input invoice and one
            // DatiRiepilogo row in the same order.
            for (int p = 1; p <= ivanum; p++)
            {
                var iva = new FatturaDettIva();
                // dati per Fattura Elettronica
                iva.AliquotaIva = ivacalc2[p];
                iva.CodiceIva = ivacalc[p];
                iva.Natura = naturacalc[p];
                iva.Imponibile = sommacalc[p];
                iva.Imposta = impostacalc[p];
                // EsigibilitaIVA defaults to I, is overridden by the invoice value, and is
                // overridden again by S when SplitPayment is set. The last rule takes precedence.
                iva.EsigibilitaIVA = "I";
                if (!string.IsNullOrEmpty(fattura.EsigibilitaIVA)) iva.EsigibilitaIVA = fattura.EsigibilitaIVA;
                if (fattura.SplitPayment) iva.EsigibilitaIVA = "S";
                iva.RiferimentoNormativo = "";
                // Under split payment a non-zero rate takes the invoice's RiferimentoNormativo. In
                // every other case the row uses the Natura stored for a zero rate, if any.
                if (fattura.SplitPayment && ivacalc2[p] != 0)
                {
                    if (!string.IsNullOrEmpty(fattura.RiferimentoNormativo)) iva.RiferimentoNormativo = fattura.RiferimentoNormativo;
                }
                else if (!string.IsNullOrEmpty(naturariferimento[p]))
                    iva.RiferimentoNormativo = naturariferimento[p];
                var datiRiepilogo = new DatiRiepilogo();
                datiRiepilogo.AliquotaIVA = iva.AliquotaIva;
                if (!string.IsNullOrEmpty(iva.Natura))
                    datiRiepilogo.Natura = iva.Natura;
                datiRiepilogo.ImponibileImporto = iva.Imponibile;
                datiRiepilogo.Imposta = iva.Imposta;
                datiRiepilogo.EsigibilitaIVA = iva.EsigibilitaIVA;
                if (!string.IsNullOrEmpty(iva.RiferimentoNormativo))
                    datiRiepilogo.RiferimentoNormativo = iva.RiferimentoNormativo;
                fattura.FatturaDettIvas.Add(iva);
                body.DatiBeniServizi.DatiRiepilogo.Add(datiRiepilogo);
            }


            // DATI PAGAMENTO
            string Iban = fattura.IbanFE;
            string ABIBanca = fattura.IstitutoFinanziarioFE;
            // Payment conditions are always written as TP02.
            string CondizioniPagamento = "TP02";//TP02 per saldato
            string ModalitaPagamento = fattura.CodiceFE;
            string CausaleFattura = fattura.DescrizioneFE;

            var datiPagamento = new DatiPagamento();
            datiPagamento.CondizioniPagamento = CondizioniPagamento;
            decimal totaleImportiPartitario = 0;
            // Partitarios must not be null, because this loop enumerates it before the null check
            // below.
            foreach (var Riga in fattura.Partitarios) { totaleImportiPartitario = totaleImportiPartitario + Riga.Totale; }

            // One payment line for the full amount, due on the invoice date, is written when there
            // are no installments or when the installments do not add up to ImportoPagamento. With
            // ImportoPagamento 100 and installments 40 and 60 the else branch writes two lines,
            // while with installments 40 and 50 a single line of 100 is written.
            if (fattura.Partitarios == null || fattura.Partitarios.Count == 0 || (fattura.ImportoPagamento != totaleImportiPartitario))
            {
                var dettaglioPagamento = new DettaglioPagamento();
                dettaglioPagamento.ModalitaPagamento = ModalitaPagamento;
                decimal Importo = fattura.ImportoPagamento * n;
                dettaglioPagamento.DataScadenzaPagamento = fattura.Data;
                dettaglioPagamento.ImportoPagamento = Importo;
                if (!string.IsNullOrEmpty(ABIBanca))
                    dettaglioPagamento.IstitutoFinanziario = ABIBanca;
                if (!string.IsNullOrEmpty(Iban))
                    dettaglioPagamento.IBAN = Iban;
                if (!string.IsNullOrEmpty(CausaleFattura))
                    dettaglioPagamento.CodicePagamento = CausaleFattura.Left(60);
                datiPagamento.DettaglioPagamento.Add(dettaglioPagamento);
                body.DatiPagamento.Add(datiPagamento);
            }
            else
            {
                // Each installment gives its own payment line with the installment's due date and
                // sign-adjusted total. The bank, IBAN and payment code are repeated on every line.
                foreach (var Partitario in fattura.Partitarios)
                {
                    decimal Importo = Partitario.Totale * n;
                    var dettaglioPagamento = new DettaglioPagamento();
                    dettaglioPagamento.ModalitaPagamento = ModalitaPagamento;
                    dettaglioPagamento.DataScadenzaPagamento = Convert.ToDateTime(Partitario.Scadenza);
                    dettaglioPagamento.ImportoPagamento = Importo;
                    if (!string.IsNullOrEmpty(ABIBanca))
                        dettaglioPagamento.IstitutoFinanziario = ABIBanca;
                    if (!string.IsNullOrEmpty(Iban))
                        dettaglioPagamento.IBAN = Iban;
                    if (!string.IsNullOrEmpty(CausaleFattura))
                        dettaglioPagamento.CodicePagamento = CausaleFattura.Left(60);
                    datiPagamento.DettaglioPagamento.Add(dettaglioPagamento);
                }
                body.DatiPagamento.Add(datiPagamento);
            }

            // The named file is embedded whole as an attachment only if it exists at fill time.
            if (!string.IsNullOrEmpty(fattura.FileDaAllegareAlXML) && File.Exists(fattura.FileDaAllegareAlXML))
            {
                body.Allegati.Add(new Allegati()
                {
                    NomeAttachment = Path.GetFileName(fattura.FileDaAllegareAlXML),
                    Attachment = File.ReadAllBytes(fattura.FileDaAllegareAlXML)
                });
            }

            return true;
        }

        /// <summary>
        /// Serializes the current FatturaGit to indented JSON through the library's extension
        /// method.
        /// </summary>
        public string FatturaJson()
        {
            return FatturaGit.ToJson(FatturaElettronica.Core.JsonOptions.Indented);
        }

        /// <summary>
        /// Loads an invoice XML file into FatturaGit, and throws InvalidOperationException when the
        /// file is missing.
        /// </summary>
        public void ReadXML(string nomeFile)
        {
            if (!File.Exists(nomeFile))
                throw new InvalidOperationException("File xml non trovato");
            // Whitespace, comments and processing instructions are skipped, so only element
            // content reaches the library reader.
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.IgnoreWhitespace = true;
            settings.IgnoreComments = true;
            settings.IgnoreProcessingInstructions = true;
            using (var reader = XmlReader.Create(nomeFile, settings))
                FatturaGit.ReadXml(reader);
        }

        /// <summary>
        /// Runs the library's ordinary-invoice validator on the in-memory FatturaGit. The nomeFile
        /// argument is not read. It returns one string per failure in the form PropertyName -
        /// ErrorMessage - ErrorCode, and an empty list means the validator found no errors.
        /// </summary>
        public List<String> Convalida(string nomeFile)
        {

            // Controllo campi
            var validatedFile = new List<string>();//lista di stringhe per controllo errori fattura
            var ordinariaValidator = new FatturaOrdinariaValidator(); // validato fattura
            // The validity flag is also printed to the console.
            var results = ordinariaValidator.Validate(FatturaGit);
            Console.WriteLine(results.IsValid);
            foreach (var failure in results.Errors)
            {
                validatedFile.Add(failure.PropertyName + " - " + failure.ErrorMessage + " - " + failure.ErrorCode);
            }
            return validatedFile;
        }

        /// <summary>
        /// Renders the current invoice to HTML through WriteHTML, so it has the same requirements
        /// on the xsl file and the temp folder. It then converts that HTML to PDF with the
        /// Syncfusion Blink converter and returns the PDF bytes.
        /// </summary>
        public byte[] WritePDF()
        {
            string stringaHtmlFattura = WriteHTML();



            // Any earlier PDF at this fixed temp path is removed. This method itself never writes
            // there.
            if (File.Exists(Path.GetTempPath() + "\\IT00000000000.pdf"))
                File.Delete(Path.GetTempPath() + "\\IT00000000000.pdf");



            //Registra Licenza Syncfusion
            SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY");

            //Initialize HTML to PDF converter 
            HtmlToPdfConverter htmlConverter = new HtmlToPdfConverter();
            BlinkConverterSettings settings = new BlinkConverterSettings();

            //Set viewport as PageSize - To enable proper view of the fullscreen HTML. 
            settings.ViewPortSize = new Size(0, 0);
            // The temp folder is passed as the base URL, so relative references in the HTML
            // resolve against it.
            string url = Path.GetTempPath();
            //Assign BlinkConverter settings to HTML converter. 
            htmlConverter.ConverterSettings = settings;

            //Convert HTML to PDF document. 
            PdfDocument document = htmlConverter.Convert(stringaHtmlFattura, url);
            // The document is saved to memory and then closed, and the bytes are read back from
            // the stream after the close.
            MemoryStream ms = new MemoryStream();
            document.Save(ms);
            document.Close(true);
            return ms.ToArray();

        }

        /// <summary>
        /// Parses the XML string as UTF-8 into FatturaGit, which replaces the in-memory invoice for
        /// later calls. It then renders it through the xsl and returns the HTML text. It throws
        /// InvalidOperationException on an empty string or when the xsl file is missing.
        /// </summary>
        public string WriteHTMLFromXML(string xml)
        {
            if (string.IsNullOrEmpty(xml))
                throw new InvalidOperationException("Stringa XML vuota");
            // The stylesheet path is resolved from the process's current working directory, so it
            // changes if the working directory changes.
            string fileXslPath = System.IO.Directory.GetCurrentDirectory() + "\\fatturaelettronica.xsl";
            if (!System.IO.File.Exists(fileXslPath))
                throw new InvalidOperationException("File fatturaelettronica.xsl non trovato");

            // Convert string to Stream for ReadXML
            MemoryStream xmlStream = new MemoryStream(Encoding.UTF8.GetBytes(xml));
            // Parsing happens before the old HTML file is deleted, so a malformed string throws
            // before any file is touched.
            FatturaGit.ReadXml(xmlStream);
            if (File.Exists(Path.GetTempPath() + "\\IT00000000000.html"))
                File.Delete(Path.GetTempPath() + "\\IT00000000000.html");
            FatturaGit.WriteHtml(Path.GetTempPath() + "\\IT00000000000.html", fileXslPath);

            return File.ReadAllText(Path.GetTempPath() + "\\IT00000000000.html");
        }
        /// <summary>
        /// Renders the current FatturaGit through fatturaelettronica.xsl into a fixed temp HTML
        /// file and returns its text. Any previous file with that name is deleted first.
        /// </summary>
        public string WriteHTML()
        {
            if (FatturaGit == null)
                throw new InvalidOperationException("Fattura ordinaria null");
            string fileXslPath = System.IO.Directory.GetCurrentDirectory() + "\\fatturaelettronica.xsl";
            if (!System.IO.File.Exists(fileXslPath))
                throw new InvalidOperationException("File fatturaelettronica.xsl non trovato");
            if (File.Exists(Path.GetTempPath() + "\\IT00000000000.html"))
                File.Delete(Path.GetTempPath() + "\\IT00000000000.html");
            FatturaGit.WriteHtml(Path.GetTempPath() + "\\IT00000000000.html", fileXslPath);

            return File.ReadAllText(Path.GetTempPath() + "\\IT00000000000.html");
        }

        /// <summary>
        /// Writes the current FatturaGit as indented XML to a fixed temp file and returns the
        /// file's text. Every call overwrites the same file.
        /// </summary>
        public string CreaXMLGit()
        {
            if (FatturaGit == null)
                throw new InvalidOperationException("Fattura ordinaria null");

            XmlWriterSettings settings = new XmlWriterSettings();
            settings.Indent = true;

            // The writer is disposed before the file is read back, so all the XML is flushed to
            // disk by then.
            using (var writer = XmlWriter.Create(Path.GetTempPath() + "\\IT00000000000.xml", settings))
                FatturaGit.WriteXml(writer);

            return File.ReadAllText(Path.GetTempPath() + "\\IT00000000000.xml");
        }
    }
}
