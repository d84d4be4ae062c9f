/*
 * Builds Italian electronic invoice XML text from Fattura objects and, in the same pass, fills a
 * cloud invoice model (MyInvoice) with the customer, numbering, article and payment data. CreaXMLs
 * walks Fatturas and calls CreaXML for each one. CreaXML writes the whole document through an
 * XmlTextWriter into a StringWriter and leaves its results in the FatturaElettronicaXML and
 * MyInvoice fields, which CreaXMLs then assigns to that Fattura. Those two fields are overwritten
 * on every call, so they always hold the last invoice built. Controllo validates the same list
 * into Errore entries, RiempiFatturaDDT derives transport document references from line
 * descriptions, and PulisciDaCaratteriSpecialiFE cleans text before it reaches the XML.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Data;
using System.Reflection;
using System.Transactions;
using Elreren;

namespace  FatturaElettronicaXML
{

	/// <summary>
	/// Holds the invoices to process in Fatturas, plus the output of the most recent CreaXML call,
	/// which CreaXMLs moves onto each Fattura.
	/// </summary>
	public class FatturaElettronicaMia
	{
		private const string SFormato_FE = "0.#0";
		private const string SFormato_FE_L = "0.#00000";
		/// <summary>
		/// XML text of the last completed CreaXML call; it stays empty until the first call
		/// finishes.
		/// </summary>
		private string FatturaElettronicaXML = "";
		/// <summary>
		/// Replaced at the start of every CreaXML call. CreaXMLs reads it right after each call, so
		/// each Fattura receives the instance built for it.
		/// </summary>
		private FattureInCloudName.Invoice MyInvoice = new FattureInCloudName.Invoice();



		/// <summary>
		/// Public and assignable, so it can be null. ContaFatture returns 0 in that case, while
		/// CreaXMLs and Controllo iterate it without a null check.
		/// </summary>
		public List<Fattura> Fatturas = new List<Fattura>();

		public FatturaElettronicaMia()
		{

		}

		public int ContaFatture()
		{
			if (Fatturas != null)
			{
				return Fatturas.Count;
			}

			return 0;
		}




		/// <summary>
		/// Results are assigned only when CreaXML returns true. An exception thrown inside CreaXML
		/// stops the loop, so later invoices keep whatever Invoice and XML they had before.
		/// </summary>
		public void CreaXMLs()
		{

			foreach (var item in Fatturas)
			{
				// CreaXML sets its return value to true only after the writer is closed, so true
				// here means the whole document was produced.
				if (CreaXML(item))
				{
					item.Invoice = MyInvoice;
					item.XML = FatturaElettronicaXML;
				}
			}
		}

		/// <summary>
		/// Writes the header (transmission data, seller, buyer, optional issuing third party), then
		/// the body (general data, line details with VAT summaries, payment, optional attachment).
		/// It also changes the Fattura passed in: CodiceDestinatario may be filled,
		/// CausaleAggiuntivaFE loses its line feeds, and FatturaDettIvas is replaced.
		/// </summary>
		public bool CreaXML(Fattura fattura)
		{
			bool bReturn = false;


			// A single line with a negative quantity turns the sign for the whole document
			// negative. Quantities, withholding, stamp duty, document discount and payment amounts
			// are then multiplied by it. Example: Quantita -2 gives Segno -1, so the line is
			// written as 2.000000. ImportoTotaleDocumento and PrezzoTotale are written as stored,
			// without the sign.
			var SegnoMeno = 0;

			foreach (var FatturaDett in fattura.FatturaDetts)
			{
				if (FatturaDett.Quantita < 0)
				{
					SegnoMeno = -1;
				}
			}
			var Segno = 1;
			if (SegnoMeno == -1)
			{
				Segno = -1;
			}


			// A fresh model is created so that entity, articles and payment data from the previous
			// invoice cannot carry over.
			MyInvoice = new FattureInCloudName.Invoice();
			MyInvoice.Entity = new FattureInCloudName.EntityMy();

			// The entity always comes from CessionarioCommittente, even when SoggettoEmittente
			// later swaps the XML roles. Its country is the fixed text "Italia".
			MyInvoice.Entity.Name = fattura.CessionarioCommittente.DenominazioneFinale;
			MyInvoice.Entity.addressStreet = fattura.CessionarioCommittente.Indirizzo;
			MyInvoice.Entity.addressPostalCode = fattura.CessionarioCommittente.CAP;
			MyInvoice.Entity.addressCity = fattura.CessionarioCommittente.Citta;
			MyInvoice.Entity.addressProvince = fattura.CessionarioCommittente.Provincia;
			MyInvoice.Entity.country = "Italia";
			MyInvoice.Entity.VatNumber = fattura.CessionarioCommittente.PartitaIva;
			MyInvoice.Entity.TaxCode = fattura.CessionarioCommittente.CodiceFiscale;
			MyInvoice.Entity.country = "Italia";
			MyInvoice.Entity.eiCode = fattura.CessionarioCommittente.CodiceDestinatario;
			MyInvoice.Entity.certifiedEmail = fattura.CessionarioCommittente.PEC;


			// TD04 maps to model type 6, and every other TipoDocumentoFE maps to 1. The XML still
			// receives TipoDocumentoFE unchanged.
			var TipoDocumentoFE = 1;
			if (fattura.TipoDocumentoFE == "TD04") // NOTA DI CREDITO
			{ TipoDocumentoFE = 6; }

			MyInvoice.Type = (short)TipoDocumentoFE;
			MyInvoice.Number = fattura.Numero;
			MyInvoice.Numeration = fattura.Lettera;
			MyInvoice.Date0 = fattura.Data;

			using (StringWriter stringWriter = new StringWriter())
			{
				// Element nesting relies on each WriteEndElement pairing with the latest open
				// WriteStartElement. Adding or removing an element without its matching end shifts
				// every later section into the wrong parent.
				XmlTextWriter w = new XmlTextWriter(stringWriter);
				w.Formatting = Formatting.Indented;
				var VersioneFE = "";
				// A true public-administration flag selects FPA12 and anything else selects FPR12.
				// The same value goes into the root versione attribute and into
				// FormatoTrasmissione.
				if (fattura.CessionarioCommittente.AnagraficaPubblicaAmministrazione == true)
				{ VersioneFE = "FPA12"; }
				else
				{ VersioneFE = "FPR12"; }



				w.WriteStartElement("p:FatturaElettronica");
				w.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance");
				w.WriteAttributeString("xmlns:p", "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2");
				w.WriteAttributeString("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#");
				w.WriteAttributeString("versione", VersioneFE);
				w.WriteAttributeString("xsi:schemaLocation", "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2 fatturaordinaria_v1.2.xsd ");

				w.WriteStartElement("FatturaElettronicaHeader");
				w.WriteStartElement("DatiTrasmissione");
				w.WriteStartElement("IdTrasmittente");
				w.WriteElementString("IdPaese", "IT");
				w.WriteElementString("IdCodice", fattura.IdTrasmittente); //  completa codice ID trasmittente
				w.WriteEndElement();
				// Progressivo invio nomenclatura univoca del file

				w.WriteElementString("ProgressivoInvio", fattura.ProgressivoInvio.ToString().PadLeft(5, '0'));
				// ProgressivoInvio, written just above, is left-padded with zeros to five
				// characters, so 42 becomes 00042. A longer value is kept whole.
				w.WriteElementString("FormatoTrasmissione", VersioneFE);


				// By default the seller goes under CedentePrestatore and the buyer under
				// CessionarioCommittente. When SoggettoEmittente is true the two exchange places,
				// and the real CedentePrestatore is also written later as
				// TerzoIntermediarioOSoggettoEmittente.
				var FromAnagrafica = fattura.CedentePrestatore;
				var ToAnagrafica = fattura.CessionarioCommittente;

				if (fattura.SoggettoEmittente == true)
				{
					FromAnagrafica = fattura.CessionarioCommittente;
					ToAnagrafica = fattura.CedentePrestatore;
				}

				// A buyer with a PEC but no recipient code gets "0000000" stored on the Fattura
				// object itself. The element below reads ToAnagrafica, which is that same object
				// only when no role swap took place. The single & evaluates both sides, which does
				// no harm because IsNullOrEmpty accepts null.
				if (string.IsNullOrEmpty(fattura.CessionarioCommittente.CodiceDestinatario) &
				   !string.IsNullOrEmpty(fattura.CessionarioCommittente.PEC))
				{
					fattura.CessionarioCommittente.CodiceDestinatario = "0000000";
				}
				w.WriteElementString("CodiceDestinatario", ToAnagrafica.CodiceDestinatario);

				// The PEC address is trimmed and lower-cased before being written.
				if (!string.IsNullOrEmpty(ToAnagrafica.PEC))
				{ w.WriteElementString("PECDestinatario", ToAnagrafica.PEC.Trim().ToLower()); }

				w.WriteEndElement();

				// modificato il 13/12/2017 e completata sezione intestazione cedente
				var IDPaeseP = "";
				var IDCodiceP = "";
				// 23/03/2021 ha grandezza != 12
				w.WriteStartElement("CedentePrestatore");
				w.WriteStartElement("DatiAnagrafici");
				IDPaeseP = "IT";
				// Defaults to country IT with the whole VAT number as the code. Only a value
				// longer than 3 characters whose first two characters are not numeric is split.
				// Example: "de123456789" gives IdPaese "DE" and IdCodice "123456789", while
				// "01234567890" stays IT with all eleven digits.
				IDCodiceP = FromAnagrafica.PartitaIva;
				if (!string.IsNullOrEmpty(FromAnagrafica.PartitaIva))
				{
					if (FromAnagrafica.PartitaIva.Length > 3)
					{
						if (FromAnagrafica.PartitaIva.Substring(0, 2).Trim().IsNumeric() == false)
						{
							IDPaeseP = FromAnagrafica.PartitaIva.ToUpper().Substring(0, 2).Trim();
							IDCodiceP = FromAnagrafica.PartitaIva.Trim().Substring(2);
						}
					}
				}

				// IdFiscaleIVA is left out when there is no VAT number. CodiceFiscale is written
				// on its own whenever it is present.
				if (!string.IsNullOrEmpty(FromAnagrafica.PartitaIva))
				{
					w.WriteStartElement("IdFiscaleIVA");
					w.WriteElementString("IdPaese", IDPaeseP);
					w.WriteElementString("IdCodice", IDCodiceP);
					w.WriteEndElement();
				}

				if (!string.IsNullOrEmpty(FromAnagrafica.CodiceFiscale))
				{
					w.WriteElementString("CodiceFiscale", FromAnagrafica.CodiceFiscale);
				}
				w.WriteStartElement("Anagrafica");
				// Denominazione wins when present. Otherwise Nome and Cognome are both written,
				// each as an empty string when missing, because the cleaner returns "" for null or
				// empty input.
				if (!string.IsNullOrEmpty(FromAnagrafica.Denominazione))
				{
					w.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(FromAnagrafica.Denominazione));
				}
				else
				{
					w.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(FromAnagrafica.Nome));
					w.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(FromAnagrafica.Cognome));
				}

				// This closes Anagrafica only. The register fields and RegimeFiscale that follow
				// still belong to DatiAnagrafici, which is closed further down.
				w.WriteEndElement();
				if (!string.IsNullOrEmpty(FromAnagrafica.AlboProfessionale))
				{ w.WriteElementString("AlboProfessionale", FromAnagrafica.AlboProfessionale); }
				if (!string.IsNullOrEmpty(FromAnagrafica.ProvinciaAlbo))
				{ w.WriteElementString("ProvinciaAlbo", FromAnagrafica.ProvinciaAlbo); }
				if (!string.IsNullOrEmpty(FromAnagrafica.NumeroIscrizioneAlbo))
				{ w.WriteElementString("NumeroIscrizioneAlbo", FromAnagrafica.NumeroIscrizioneAlbo); }
				if (!string.IsNullOrEmpty(FromAnagrafica.DataIscrizioneAlbo))
				{ w.WriteElementString("DataIscrizioneAlbo", FromAnagrafica.DataIscrizioneAlbo); }
				// RegimeFiscale comes from the Fattura, not from the seller record, and is written
				// even when it is empty.
				w.WriteElementString("RegimeFiscale", fattura.RegimeFiscale);

				w.WriteEndElement();
				// Each address part is written only when present, and Citta is written as Comune.
				w.WriteStartElement("Sede");
				if (!string.IsNullOrEmpty(FromAnagrafica.Indirizzo))
				{ w.WriteElementString("Indirizzo", FromAnagrafica.Indirizzo); }
				if (!string.IsNullOrEmpty(FromAnagrafica.NumeroCivico))
				{ w.WriteElementString("NumeroCivico", FromAnagrafica.NumeroCivico); }
				if (!string.IsNullOrEmpty(FromAnagrafica.CAP))
				{ w.WriteElementString("CAP", FromAnagrafica.CAP); }
				if (!string.IsNullOrEmpty(FromAnagrafica.Citta))
				{ w.WriteElementString("Comune", FromAnagrafica.Citta); }
				if (!string.IsNullOrEmpty(FromAnagrafica.Provincia))
				{ w.WriteElementString("Provincia", FromAnagrafica.Provincia); }
				if (!string.IsNullOrEmpty(FromAnagrafica.Nazione))
				{ w.WriteElementString("Nazione", FromAnagrafica.Nazione); }
				w.WriteEndElement();
				// The REA block is emitted only when Ufficio is set. Its other fields are optional
				// inside the block.
				if (!string.IsNullOrEmpty(FromAnagrafica.Ufficio))
				{
					w.WriteStartElement("IscrizioneREA");
					if (!string.IsNullOrEmpty(FromAnagrafica.Ufficio))
					{ w.WriteElementString("Ufficio", FromAnagrafica.Ufficio); }
					if (!string.IsNullOrEmpty(FromAnagrafica.NumeroREA))
					{ w.WriteElementString("NumeroREA", FromAnagrafica.NumeroREA); }
					if (!string.IsNullOrEmpty(FromAnagrafica.CapitaleSociale))
					{ w.WriteElementString("CapitaleSociale", FromAnagrafica.CapitaleSociale); }
					if (!string.IsNullOrEmpty(FromAnagrafica.SocioUnico))
					{ w.WriteElementString("SocioUnico", FromAnagrafica.SocioUnico); }
					if (!string.IsNullOrEmpty(FromAnagrafica.StatoLiquidazione))
					{ w.WriteElementString("StatoLiquidazione", FromAnagrafica.StatoLiquidazione); };
					w.WriteEndElement();
				}

				// Contatti is always opened, so it appears empty when there is neither a phone
				// number nor an email.
				w.WriteStartElement("Contatti");
				if (!string.IsNullOrEmpty(FromAnagrafica.Telefono))
				{ w.WriteElementString("Telefono", FromAnagrafica.Telefono); }

				if (!string.IsNullOrEmpty(FromAnagrafica.IndirizzoEMail))
				{ w.WriteElementString("Email", FromAnagrafica.IndirizzoEMail); }
				w.WriteEndElement();


				// The test reads ToAnagrafica but the value comes from CessionarioCommittente; the
				// two are the same object unless the roles are swapped. The element is written
				// inside CedentePrestatore, before that element closes.
				if (!string.IsNullOrEmpty(ToAnagrafica.RiferimentoAmministrazione))
				{ w.WriteElementString("RiferimentoAmministrazione", fattura.CessionarioCommittente.RiferimentoAmministrazione); }
				w.WriteEndElement();


				// INTESTAZIONE CLIENTE 
				// 17/02/2020 ora la sezione è stata cambiata
				w.WriteStartElement("CessionarioCommittente");
				// Same country-prefix rule as for the seller. IDPaeseP also drives the CAP and
				// Nazione values written below.
				IDPaeseP = "IT";
				IDCodiceP = ToAnagrafica.PartitaIva;
				if (!string.IsNullOrEmpty(ToAnagrafica.PartitaIva))
				{// 20/04/2021 (ha grandezza 12 )
					if (ToAnagrafica.PartitaIva.Length > 3)
					{
						if (ToAnagrafica.PartitaIva.Substring(0, 2).Trim().IsNumeric() == false)
						{
							IDPaeseP = ToAnagrafica.PartitaIva.ToUpper().Substring(0, 2).Trim();
							IDCodiceP = ToAnagrafica.PartitaIva.Trim().Substring(2);
						}
					}
				}
				w.WriteStartElement("DatiAnagrafici");
				if (!string.IsNullOrEmpty(ToAnagrafica.PartitaIva))
				{
					w.WriteStartElement("IdFiscaleIVA");
					w.WriteElementString("IdPaese", IDPaeseP);
					w.WriteElementString("IdCodice", IDCodiceP);
					w.WriteEndElement();
				}

				if (!string.IsNullOrEmpty(ToAnagrafica.CodiceFiscale))
				{
					w.WriteElementString("CodiceFiscale", ToAnagrafica.CodiceFiscale);
				}
				w.WriteStartElement("Anagrafica");
				if (!string.IsNullOrEmpty(ToAnagrafica.Denominazione))
				{
					w.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(ToAnagrafica.Denominazione));
				}
				else
				{
					w.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(ToAnagrafica.Nome));
					w.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(ToAnagrafica.Cognome));
				}

				w.WriteEndElement();
				// Closes DatiAnagrafici, after Anagrafica was closed on the line above.
				w.WriteEndElement();
				w.WriteStartElement("Sede");
				// Indirizzo, Comune and Provincia are always written for the buyer. Provincia must
				// not be null, because ToUpper is called on it; Controllo reports an empty
				// Provincia.
				w.WriteElementString("Indirizzo", PulisciDaCaratteriSpecialiFE(ToAnagrafica.Indirizzo));
				if (!string.IsNullOrEmpty(ToAnagrafica.NumeroCivico))
				{ w.WriteElementString("NumeroCivico", PulisciDaCaratteriSpecialiFE(ToAnagrafica.NumeroCivico)); };
				// 20/04/2021  BV,CH,EE,EL... hanno codici  stati esteri con CAP inesistente
				if (IDPaeseP =="IT")
				{
					// Only an IT buyer gets its real CAP; any foreign prefix gets "00000". Nazione
					// is IDPaeseP, so a VAT number without a letter prefix yields IT.
					w.WriteElementString("CAP", ToAnagrafica.CAP);
				}
				else { w.WriteElementString("CAP", "00000"); }

				w.WriteElementString("Comune", ToAnagrafica.Citta);
				w.WriteElementString("Provincia", ToAnagrafica.Provincia.ToUpper());
				w.WriteElementString("Nazione", IDPaeseP);
				w.WriteEndElement();
				w.WriteEndElement();
				// fine del modificato del 13/12/2017

				// aggiunto il 17/02/2020
				if (fattura.SoggettoEmittente == true)
				{
					// In this branch CedentePrestatore.PartitaIva must be non-null, because its
					// Length is read before any empty check. The section closes its three elements
					// and is followed by SoggettoEmittente "CC" inside the header.
					w.WriteStartElement("TerzoIntermediarioOSoggettoEmittente");
					w.WriteStartElement("DatiAnagrafici");
					IDPaeseP = "IT";
					IDCodiceP = fattura.CedentePrestatore.PartitaIva;
					if (fattura.CedentePrestatore.PartitaIva.Length > 3)
					{
						if (fattura.CedentePrestatore.PartitaIva.Substring(0, 2).Trim().IsNumeric() == false)
						{
							IDPaeseP = fattura.CedentePrestatore.PartitaIva.ToUpper().Substring(0, 2).Trim();
							IDCodiceP = fattura.CedentePrestatore.PartitaIva.Trim().Substring(2);
						}
					}

					if (!string.IsNullOrEmpty(fattura.CedentePrestatore.PartitaIva))
					{
						w.WriteStartElement("IdFiscaleIVA");
						w.WriteElementString("IdPaese", IDPaeseP);
						w.WriteElementString("IdCodice", IDCodiceP);
						w.WriteEndElement();
					}

					if (!string.IsNullOrEmpty(fattura.CedentePrestatore.CodiceFiscale))
					{
						w.WriteElementString("CodiceFiscale", fattura.CedentePrestatore.CodiceFiscale);
					}
					w.WriteStartElement("Anagrafica");
					if (!string.IsNullOrEmpty(fattura.CedentePrestatore.Denominazione))
					{
						w.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(fattura.CedentePrestatore.Denominazione));
					}
					else
					{
						w.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(fattura.CedentePrestatore.Nome));
						w.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(fattura.CedentePrestatore.Cognome));
					}

					w.WriteEndElement();
					w.WriteEndElement();
					w.WriteEndElement();
					w.WriteElementString("SoggettoEmittente", "CC");
				}


				// Closes FatturaElettronicaHeader.
				w.WriteEndElement();
				// body fattura elettronica
				w.WriteStartElement("FatturaElettronicaBody");
				w.WriteStartElement("DatiGenerali");
				w.WriteStartElement("DatiGeneraliDocumento");
				w.WriteElementString("TipoDocumento", fattura.TipoDocumentoFE);
				w.WriteElementString("Divisa", "EUR");
				w.WriteElementString("Data", fattura.Data.DataXMLW());
				w.WriteElementString("Numero", fattura.NumeroCompleto);

				//<!-- Dati specifici per la ritenuta d'acconto -->
				if (fattura.ImportoRitenuta != 0)
				{
					// Written only for a non-zero amount. AliquotaRitenuta must then have a value,
					// or .Value throws. Controllo checks this for the first withholding only.
					w.WriteStartElement("DatiRitenuta");
					w.WriteElementString("TipoRitenuta", fattura.TipoRitenuta);
					w.WriteElementString("ImportoRitenuta", (fattura.ImportoRitenuta * Segno).ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("AliquotaRitenuta", fattura.AliquotaRitenuta.Value.ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("CausalePagamento", fattura.CausalePagamentoRitenuta); // 'W17
					w.WriteEndElement();
				}


				// Second, independent withholding block with the same layout and the same
				// requirement on AliquotaRitenuta1.
				if (fattura.ImportoRitenuta1 != 0)
				{
					w.WriteStartElement("DatiRitenuta");
					w.WriteElementString("TipoRitenuta", fattura.TipoRitenuta1);
					w.WriteElementString("ImportoRitenuta", (fattura.ImportoRitenuta1 * Segno).ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("AliquotaRitenuta", fattura.AliquotaRitenuta1.Value.ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("CausalePagamento", fattura.CausalePagamentoRitenuta1); // 'W17
					w.WriteEndElement();
				}

				// Stamp duty is written only when it is non-null and non-zero. BolloVirtuale
				// appears only when it is exactly "SI".
				if (fattura.ImpostaDiBollo != null)
				{
					if (fattura.ImpostaDiBollo != 0)
					{
						w.WriteStartElement("DatiBollo");
						if (fattura.BolloVirtuale == "SI")
						{
							w.WriteElementString("BolloVirtuale", fattura.BolloVirtuale);
						}
						w.WriteElementString("ImportoBollo", (fattura.ImpostaDiBollo * Segno).Value.ToString("0.00", CultureInfo.InvariantCulture));
						w.WriteEndElement();
					}
				}


				// sconto anche fuori dal corpo fattura su imponibili da saldo fine fattura
				if (fattura.TotaleSconto != 0)
				{
					// Document-level discount. The percentage is added only when non-zero, and the
					// amount carries the document sign.
					w.WriteStartElement("ScontoMaggiorazione");
					w.WriteElementString("Tipo", "SC");
					if (fattura.ScontoPercentuale != 0)
					{
						w.WriteElementString("Percentuale", fattura.ScontoPercentuale.ToString("0.00", CultureInfo.InvariantCulture));
					}
					w.WriteElementString("Importo", (fattura.TotaleSconto * Segno).ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteEndElement();
				}


				// Total and rounding are written as stored, with two decimals and invariant
				// culture, so the separator is always a dot.
				w.WriteElementString("ImportoTotaleDocumento", fattura.ImportoTotaleDocumento.ToString("0.00", CultureInfo.InvariantCulture));
				w.WriteElementString("Arrotondamento", fattura.Arrotondamento.ToString("0.00", CultureInfo.InvariantCulture));
				w.WriteElementString("Causale", fattura.Causale_d);


				// Dropping line feeds turns CRLF pairs into a lone carriage return before the
				// split. Each resulting line is emitted in 200-character pieces after the
				// mandatory Causale_d. Example: "A\r\nB" gives two Causale elements, "A" and "B".
				// A 450-character line runs with i at 1, 201 and 401, giving three elements. An
				// empty segment produces none, because the loop does not run for length 0.
				fattura.CausaleAggiuntivaFE = fattura.CausaleAggiuntivaFE?.Replace("\n", "");

				if (!string.IsNullOrEmpty(fattura.CausaleAggiuntivaFE))
				{
					var strCausali = fattura.CausaleAggiuntivaFE.Split('\r');
					foreach (var itemMyCausali in strCausali)
					{
						for (var i = 1; i <= itemMyCausali.Length; i += 200)
						{

							w.WriteElementString("Causale", PulisciDaCaratteriSpecialiFE(itemMyCausali.Mid(i, 200)));
						}
					}
				}

				// Closes DatiGeneraliDocumento.
				w.WriteEndElement();
				// Dati specifici degli ordini acquisto 


				if (!string.IsNullOrEmpty(fattura.NOrdine) |
					!string.IsNullOrEmpty(fattura.CodiceCIG) | !string.IsNullOrEmpty(fattura.CodiceCUP))
				{
					// Opened when any of the order number, CIG or CUP is present. The children
					// follow the order IdDocumento, Data, NumItem, CodiceCUP, CodiceCIG.
					w.WriteStartElement("DatiOrdineAcquisto");
					if (!string.IsNullOrEmpty(fattura.NOrdine))
					{ w.WriteElementString("IdDocumento", fattura.NOrdine); }
					if (fattura.DataOrdine.IsDateW())
					{
						w.WriteElementString("Data", fattura.DataOrdine.DataXMLW());
					}
					if (!string.IsNullOrEmpty(fattura.NumItemOrdine))
					{ w.WriteElementString("NumItem", fattura.NumItemOrdine); }
					if (!string.IsNullOrEmpty(fattura.CodiceCUP))
					{ w.WriteElementString("CodiceCUP", fattura.CodiceCUP); }
					if (!string.IsNullOrEmpty(fattura.CodiceCIG))
					{ w.WriteElementString("CodiceCIG", fattura.CodiceCIG); }
					w.WriteEndElement();
				}


				if (!string.IsNullOrEmpty(fattura.DatiConvenzioneIdDocuemnto))
				{
					w.WriteStartElement("DatiConvenzione");

					var rNL = 0;

					foreach (var itemFatturaDett in fattura.FatturaDetts)
					{

						if (!string.IsNullOrEmpty(itemFatturaDett.Descrizione.Trim()))
						{
							rNL += 1;
							w.WriteElementString("RiferimentoNumeroLinea", rNL.ToString());
						}
					}
					w.WriteElementString("IdDocumento", fattura.DatiConvenzioneIdDocuemnto);
					w.WriteEndElement();
				}

				// A linked invoice is written only when it has both an id and a date accepted by
				// IsDateW.
				if (!string.IsNullOrEmpty(fattura.DatiFattureCollegateIdDocumento))
				{
					if (fattura.DatiFattureCollegateData.IsDateW())
					{
						w.WriteStartElement("DatiFattureCollegate");
						w.WriteElementString("IdDocumento", fattura.DatiFattureCollegateIdDocumento);
						w.WriteElementString("Data", fattura.DatiFattureCollegateData.DataXMLW());
						w.WriteEndElement();
					}
				}




				// FatturaDDTs must not be null. RiempiFatturaDDT produces entries whose line
				// references use the same non-blank counting as above.
				foreach (var item in fattura.FatturaDDTs)
				{
					w.WriteStartElement("DatiDDT");
					w.WriteElementString("NumeroDDT", item.Numero);
					w.WriteElementString("DataDDT", item.Data.DataXMLW());
					w.WriteElementString("RiferimentoNumeroLinea", item.RiferimentoNumeroLinea.ToString());
					w.WriteEndElement();
				}


				// Closes DatiGenerali.
				w.WriteEndElement();

				var LineaNumero = 0;
				decimal TotImp = 0;
				var MaxAliquota = 0;
				var mNRigheAliquote = 0;


				// Slot 0 is never filled, so each array holds at most 10 distinct rate and Natura
				// groups. An eleventh group throws IndexOutOfRangeException.
				int[] mIva = new int[11];
				int[] mAliquota = new int[11];
				string[] mNatura = new string[11];
				decimal[] mTotaleImpIva = new decimal[11];
				decimal[] mTotaleIva = new decimal[11];
				string[] mRifNorm = new string[11];


				// The article list is rebuilt for each invoice, one entry per detail line.
				MyInvoice.Articoli = new List<FattureInCloudName.Articolo>();

				w.WriteStartElement("DatiBeniServizi");
				// ============ ARTICOLI IN FATTURA ===========
				foreach (var oItem in fattura.FatturaDetts)
				{
					LineaNumero++;
					w.WriteStartElement("DettaglioLinee");


					// The quantity is signed first, then rounded to 4 decimals with banker's
					// rounding: 2.00005 becomes 2.0000 and 2.00015 becomes 2.0002. The unit price
					// subtracts the line's value discount spread over the quantity, and a zero
					// quantity divides by 1. Example: Prezzo 10, ScontoValore 6, quantity 3 gives
					// 8.
					var MyQuantita = decimal.Round((decimal)oItem.Quantita * Segno, 4, MidpointRounding.ToEven);
					var PrezzoPerUnita = oItem.Prezzo - (oItem.ScontoValore / (MyQuantita == 0 ? 1 : MyQuantita));

					w.WriteElementString("NumeroLinea", LineaNumero.ToString());
					if (!string.IsNullOrEmpty(oItem.Codice))
					{
						w.WriteStartElement("CodiceArticolo");
						w.WriteElementString("CodiceTipo", "Interno");
						w.WriteElementString("CodiceValore", PulisciDaCaratteriSpecialiFE(oItem.Codice));
						w.WriteEndElement();
					}
					if (!string.IsNullOrEmpty(oItem.TipoCessionePrestazione))
					{ w.WriteElementString("TipoCessionePrestazione", oItem.TipoCessionePrestazione); };

					if (!string.IsNullOrEmpty(oItem.Descrizione))
					{
						w.WriteElementString("Descrizione", PulisciDaCaratteriSpecialiFE(oItem.Descrizione));
					}

					// Written with six decimals even though only four survive the rounding.
					w.WriteElementString("Quantita", MyQuantita.ToString("0.000000", CultureInfo.InvariantCulture));

					if (!string.IsNullOrEmpty(oItem.UM))
					{ w.WriteElementString("UnitaMisura", oItem.UM); }
					// The period dates are invoice-level values, repeated on every line.
					if ((fattura.DataInizioPeriodo).IsDateW())
					{
						w.WriteElementString("DataInizioPeriodo", fattura.DataInizioPeriodo.DataXMLW());
					}
					if (fattura.DataFinePeriodo.IsDateW())
					{
						w.WriteElementString("DataFinePeriodo", fattura.DataFinePeriodo.DataXMLW());
					}
					w.WriteElementString("PrezzoUnitario", PrezzoPerUnita.ToString("0.000000", CultureInfo.InvariantCulture));
					// Reads Sconto1 to Sconto4 by reflection. FatturaDett must keep properties
					// with exactly these names and type decimal, or this loop fails at run time.
					// Each non-zero value becomes its own percentage-only discount element.
					for (int i = 1; i <= 4; i++)
					{
						if ((decimal)oItem.GetType().GetProperty("Sconto" + i.ToString()).GetValue(oItem, null) != 0)
						{
							w.WriteStartElement("ScontoMaggiorazione");
							w.WriteElementString("Tipo", "SC");
							w.WriteElementString("Percentuale", ((decimal)oItem.GetType().GetProperty("Sconto" + i.ToString()).GetValue(oItem, null)).ToString("0.00", CultureInfo.InvariantCulture));
							w.WriteEndElement();
						}
					}
					// PrezzoTotale is taken as stored. It is not recomputed from quantity, price
					// and discounts, and not signed.
					w.WriteElementString("PrezzoTotale", oItem.PrezzoTotale.ToString("0.000000", CultureInfo.InvariantCulture));


					TotImp = TotImp + oItem.PrezzoTotale;
					// The rate is written with two decimals, so 22 becomes 22.00.
					var Aliquota = oItem.AliquotaIva;
					//' 23/03/2021  ha grandezza 2
					w.WriteElementString("AliquotaIVA", Aliquota.ToString("0.00", CultureInfo.InvariantCulture));


					// Every line is marked for withholding when the first withholding amount is
					// non-zero. The second amount is not considered here.
					if (fattura.ImportoRitenuta != 0)
					{
						w.WriteElementString("Ritenuta", "SI");
					}
					var Natura = oItem.Natura;

					if (!string.IsNullOrEmpty(Natura))
					{ w.WriteElementString("Natura", Natura); }


					if (Aliquota >= MaxAliquota)
					{
						MaxAliquota = Aliquota;
					}

					if (!string.IsNullOrEmpty(oItem.NumeroSeriale))
					{
						w.WriteStartElement("AltriDatiGestionali");
						w.WriteElementString("TipoDato", "NSeriale");
						w.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(oItem.NumeroSeriale));
						w.WriteEndElement();
					}

					if (!string.IsNullOrEmpty(oItem.Lotto))
					{
						w.WriteStartElement("AltriDatiGestionali");
						w.WriteElementString("TipoDato", "Lotto");
						w.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(oItem.Lotto));
						w.WriteEndElement();
					}

					if ((oItem.DataScadenza).IsDateW())
					{
						w.WriteStartElement("AltriDatiGestionali");
						w.WriteElementString("TipoDato", "ScadLotto");
						w.WriteElementString("RiferimentoData", oItem.DataScadenza.DataXMLW());
						w.WriteEndElement();
					}

					// Closes DettaglioLinee before the line is added to the VAT summary groups.
					w.WriteEndElement();
					// per la sezione imponibile
					var lTrovato = false;
					// Groups lines by VAT rate and Natura into slots 1..mNRigheAliquote; slot 0 of each array
					// is never used. Example: lines of 100 and 50 at 22 give one summary with
					// Imponibile 150 and Imposta 33. The normative reference for a group
					// comes only from its first line.
					for (int i = 1, loopTo = mNRigheAliquote; i <= loopTo; i++)
					{
						if ((float)mIva[i] == oItem.AliquotaIva && (mNatura[i] ?? "") == (Natura ?? ""))
						{
							mTotaleImpIva[i] += oItem.PrezzoTotale;
							// Tax is accumulated unrounded and rounded only when formatted for
							// DatiRiepilogo. Example: two lines each taxed 33.333 sum to 66.666,
							// written as 66.67.
							mTotaleIva[i] += (oItem.PrezzoTotale * Aliquota) / 100;
							lTrovato = true;
							break;
						}
					}

					if (!lTrovato)
					{
						mNRigheAliquote++;
						mIva[mNRigheAliquote] = oItem.AliquotaIva;
						mAliquota[mNRigheAliquote] = Aliquota;
						mNatura[mNRigheAliquote] = Natura;
						mTotaleImpIva[mNRigheAliquote] = oItem.PrezzoTotale;
						mTotaleIva[mNRigheAliquote] = oItem.PrezzoTotale * Aliquota / 100;
						// For a zero rate, the group's reference text is its Natura code; for
						// other rates it stays empty unless split payment supplies one later.
						if (Aliquota == 0)
						{ mRifNorm[mNRigheAliquote] = oItem.Natura; }
						else
						{
							mRifNorm[mNRigheAliquote] = "";
						}
					}

					// PREPARO IL MODELLO FATTURE IN CLOUD
					FattureInCloudName.Articolo InvoiceArticle = new FattureInCloudName.Articolo();


					// The model article takes the unsigned original quantity and the per-unit
					// price after the value discount computed above.
					InvoiceArticle.ProductId = oItem.IdArticolo;
					InvoiceArticle.Code = oItem.Codice;
					InvoiceArticle.Name = oItem.Descrizione;
					InvoiceArticle.Qty = (decimal)oItem.Quantita;
					InvoiceArticle.Category = "";
					InvoiceArticle.netPrice = PrezzoPerUnita;
					InvoiceArticle.VarID = oItem.AliquotaIva;
					// The cloud discount combines the four percentages in cascade.
					// Example: Sconto1 10, Sconto2 5, Sconto3 0, Sconto4 0 gives 100 - 90 × 0.95 = 14.5.
					InvoiceArticle.Discount = 100 - 100 * (1 - oItem.Sconto1 / 100) * (1 - oItem.Sconto2 / 100) * (1 - oItem.Sconto3 / 100) * (1 - oItem.Sconto4 / 100);
					InvoiceArticle.Measure = oItem.UM;



					MyInvoice.Articoli.Add(InvoiceArticle);
				}

				// chiude articoli


				// per la sezione imponibile

				fattura.FatturaDettIvas = new List<FatturaDettIva>(); // dal 2019 aggiunta lista per report imponibile  1.6.3 Scrittura di ulteriori informazioni in base alla tipoogia di imposta

				// One DatiRiepilogo is written per group, in the order each group first appeared.
				// fattura.FatturaDettIvas is replaced, so any earlier summary list is discarded.
				for (int i = 1, loopTo1 = mNRigheAliquote; i <= loopTo1; i++)
				{
					var tempIva = new FatturaDettIva();

					tempIva.AliquotaIva = mAliquota[i];
					tempIva.CodiceIva = mIva[i];
					tempIva.Natura = mNatura[i];
					tempIva.Imponibile = mTotaleImpIva[i];
					tempIva.Imposta = mTotaleIva[i];
					// Default "I", replaced by the invoice's own value when set. Split payment
					// forces "S" over both.
					tempIva.EsigibilitaIVA = "I";
					if (!string.IsNullOrEmpty(fattura.EsigibilitaIVA))
					{ tempIva.EsigibilitaIVA = fattura.EsigibilitaIVA; }
					if (fattura.SplitPayment == true) { tempIva.EsigibilitaIVA = "S"; }

					tempIva.RiferimentoNormativo = "";
					// regole per inserimento riferimento normativo
					// in caso di split payment non può non essere indicato, quindi solo in questo caso viene riempito (VERSIONE FPA12)
					// in tutti gli altri casi è previsto il riempimento in caso di aliquota zero

					if (fattura.SplitPayment == true && mAliquota[i] != 0)
					{
						// Under split payment a non-zero rate takes the invoice's
						// RiferimentoNormativo. Any other case, including split payment at zero
						// rate, uses the group's cleaned reference.
						if (!string.IsNullOrEmpty(fattura.RiferimentoNormativo))
						{ tempIva.RiferimentoNormativo = fattura.RiferimentoNormativo; }
					}
					else
					{
						if (!string.IsNullOrEmpty(mRifNorm[i]))
						{ tempIva.RiferimentoNormativo = PulisciDaCaratteriSpecialiFE(mRifNorm[i]); }
					}



					w.WriteStartElement("DatiRiepilogo");
					w.WriteElementString("AliquotaIVA", mAliquota[i].ToString("0.00", CultureInfo.InvariantCulture));
					if (!string.IsNullOrEmpty(mNatura[i]))
					{ w.WriteElementString("Natura", mNatura[i]); }

					w.WriteElementString("ImponibileImporto", tempIva.Imponibile.ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("Imposta", tempIva.Imposta.ToString("0.00", CultureInfo.InvariantCulture));
					w.WriteElementString("EsigibilitaIVA", tempIva.EsigibilitaIVA);
					// RiferimentoNormativo is omitted when empty.
					if (!string.IsNullOrEmpty(tempIva.RiferimentoNormativo)) { w.WriteElementString("RiferimentoNormativo", tempIva.RiferimentoNormativo); }


					w.WriteEndElement();
					fattura.FatturaDettIvas.Add(tempIva);
				}



				// Closes DatiBeniServizi.
				w.WriteEndElement();
				w.WriteStartElement("DatiPagamento");


				// 13/03/2020 inseriti dal 14/01/2020
				// individuazione modalità di pagamento  grazie a riferimento FIC
				var IbanDaInserire = fattura.IbanFE;
				var IstitutoFinanziarioFE = fattura.IstitutoFinanziarioFE;
				// Payment conditions are always TP02, whether one or several installments are
				// written.
				var CondizioniPagamento = "TP02";


				var codiceFE = fattura.CodiceFE;
				var descrizioneFE = fattura.DescrizioneFE;

				// The model's payment fields are set before the branch, so they are filled on both
				// the single-payment and the installment path.
				MyInvoice.PaymentMethodID = 1954402;
				MyInvoice.PaymentMethod = codiceFE;
				MyInvoice.BankBeneficiary = fattura.CedentePrestatore.DenominazioneFinale;
				MyInvoice.BankIban = IbanDaInserire;
				MyInvoice.BankName = IstitutoFinanziarioFE;

				w.WriteElementString("CondizioniPagamento", CondizioniPagamento);


				// A null installment list makes the loop bound -1, so nothing is summed.
				var vTotaleRate = 0.0M;

				for (int i = 0, loopTo2 = (fattura.Partitarios?.Count ?? 0) - 1; i <= loopTo2; i++)
				{
					vTotaleRate += fattura.Partitarios.ElementAt(i).Totale;
				}

				// One payment block is written when there are no installments or when their sum
				// differs from ImportoPagamento; the comparison is exact. Example:
				// ImportoPagamento 122 with installments 61 and 61 writes two blocks, while 60 and
				// 61 writes a single block of 122.
				if (fattura.Partitarios == null || fattura.Partitarios.Count == 0 || fattura.ImportoPagamento != vTotaleRate)
				{
					w.WriteStartElement("DettaglioPagamento");

					w.WriteElementString("ModalitaPagamento", codiceFE);
					// With no usable installments, the due date is the invoice date itself.
					var ScadenzaFE = fattura.Data.ToString();

					var ImportoFE = fattura.ImportoPagamento * Segno;
					w.WriteElementString("DataScadenzaPagamento", ScadenzaFE.DataXMLW());
					w.WriteElementString("ImportoPagamento", ImportoFE.ToString("0.00", CultureInfo.InvariantCulture));

					if (!string.IsNullOrEmpty(IstitutoFinanziarioFE))
					{
						w.WriteElementString("IstitutoFinanziario", IstitutoFinanziarioFE);
					}


					MyInvoice.PaymentMethodID = 1954402;
					MyInvoice.PaymentMethod = codiceFE;
					MyInvoice.BankBeneficiary = fattura.CedentePrestatore.DenominazioneFinale;
					MyInvoice.BankIban = IbanDaInserire;
					MyInvoice.BankName = IstitutoFinanziarioFE;


					if (!string.IsNullOrEmpty(IbanDaInserire))
					{ w.WriteElementString("IBAN", IbanDaInserire); }

					// Only the first 60 characters of DescrizioneFE are written, as returned by
					// Left.
					if (!string.IsNullOrEmpty(descrizioneFE))
					{ w.WriteElementString("CodicePagamento", descrizioneFE.Left(60)); }

					w.WriteEndElement();
				}
				else
				{
					foreach (var oItem in fattura.Partitarios)
					{
						// ToShortDateString follows the current culture, and that text is what
						// DataXMLW receives.
						var ScadenzaFE = oItem.Scadenza.ToShortDateString();
						var ImportoFE = oItem.Totale * Segno;
						w.WriteStartElement("DettaglioPagamento");

						// MODALITÀ PAGAMENTO OBBLIGATORIA

						w.WriteElementString("ModalitaPagamento", codiceFE);


						w.WriteElementString("DataScadenzaPagamento", ScadenzaFE.DataXMLW());
						w.WriteElementString("ImportoPagamento", ImportoFE.ToString("0.00", CultureInfo.InvariantCulture));

						if (!string.IsNullOrEmpty(IstitutoFinanziarioFE))
						{
							w.WriteElementString("IstitutoFinanziario", IstitutoFinanziarioFE);
						}
						if (!string.IsNullOrEmpty(IbanDaInserire))
						{ w.WriteElementString("IBAN", IbanDaInserire); }

						if (!string.IsNullOrEmpty(descrizioneFE))
						{ w.WriteElementString("CodicePagamento", descrizioneFE.Left(60)); }

						w.WriteEndElement();
					}
				}
				w.WriteEndElement();

				// The attachment is added only when the path is set and the file exists. The whole
				// file is read into memory and encoded in base64 with a line break every 76
				// characters.
				if (!string.IsNullOrEmpty(fattura.FileDaAllegareAlXML) && File.Exists(fattura.FileDaAllegareAlXML))
				{
					w.WriteStartElement("Allegati");
					w.WriteElementString("NomeAttachment", Path.GetFileName(fattura.FileDaAllegareAlXML));
					w.WriteElementString("Attachment", Convert.ToBase64String(File.ReadAllBytes(fattura.FileDaAllegareAlXML), Base64FormattingOptions.InsertLineBreaks));
					w.WriteEndElement();
				}



				// Closes FatturaElettronicaBody; the next end closes the root element.
				w.WriteEndElement();


				w.WriteEndElement();


				w.Flush();

				// The text is taken only after Flush and Close, so nothing is left buffered in the
				// writer.
				w.Close();

				FatturaElettronicaXML = stringWriter.ToString();

				bReturn = true;

			} // close using stringwriter

			return bReturn;
		}

		/// <summary>
		/// Effettua i controlli al documento:
		/// DataFATTURA valorizzata
		/// ClienteXFElettronica non vuoto
		/// Dati azienda parametri corretti
		/// </summary>
		/// <returns>Errore()</returns>
		public List<Errore> Controllo()
		{

			// One list collects errors for all invoices. Each check creates a new Errore, so one
			// invoice can add several entries.
			var myReturn = new List<Errore>();
			var myErrore = new Errore();





			foreach (var item in Fatturas)
			{
				// probabilmente fatture non compare mai
				if (string.IsNullOrEmpty(item.ID.ToString()))
				{
					myErrore = new Errore();
					myErrore.Descrizione = "Id fattura inesistente";
					myReturn.Add(myErrore);
				}

				if (!item.Data.IsDateW())
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.NumDoc = item.NumeroCompleto;
					myErrore.Descrizione = "Data fattura inesistente";
					myReturn.Add(myErrore);
				}

				if (string.IsNullOrEmpty(item.Numero.ToString()))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.Descrizione = "Numero fattura inesistente";
					myReturn.Add(myErrore);
				}



				// The non-short-circuit | evaluates both operands, so IdTrasmittente must be
				// non-null for the Trim call.
				if (!Funzioni.CON_CF_PI(item.IdTrasmittente) | string.IsNullOrEmpty(item.IdTrasmittente.Trim()))
				{
					myErrore = new Errore();
					myErrore.Descrizione = "IdTrasmittente in parametri non valido";
					myReturn.Add(myErrore);
				}

				// The same two-part test applies to the seller's VAT number, which must also be
				// non-null.
				if (!Funzioni.CON_CF_PI(item.CedentePrestatore.PartitaIva) | string.IsNullOrEmpty(item.CedentePrestatore.PartitaIva.Trim()))
				{
					myErrore = new Errore();
					myErrore.Descrizione = "IdCodice in parametri non valido";
					myReturn.Add(myErrore);
				}

				// A missing buyer adds one error, and continue skips every remaining check for
				// that invoice, line checks included.
				if (item.CessionarioCommittente == null)
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					myErrore.Descrizione = "Anagrafica cliente assente";
					myReturn.Add(myErrore);
					continue;
				}

				// Reported only when Cognome, Nome and Denominazione are all empty.
				if (string.IsNullOrEmpty(item.CessionarioCommittente.Cognome) &
				   string.IsNullOrEmpty(item.CessionarioCommittente.Nome) &
				   string.IsNullOrEmpty(item.CessionarioCommittente.Denominazione))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					myErrore.Descrizione = "Anagrafica cliente mancante";
					myReturn.Add(myErrore);
				}

				// A recipient code or a PEC is required. With only a PEC, CreaXML later writes
				// "0000000" as the code.
				if (string.IsNullOrEmpty(item.CessionarioCommittente.CodiceDestinatario) &
				  string.IsNullOrEmpty(item.CessionarioCommittente.PEC))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Pec o Codice univoco destinatario obbligatori in anagrafica cliente. inserire 0000000 èer cassetto fiscale.";
					myReturn.Add(myErrore);
				}


				// One error when any of Indirizzo, Citta, CAP or Provincia is empty.
				if (string.IsNullOrEmpty(item.CessionarioCommittente.Indirizzo) |
				   string.IsNullOrEmpty(item.CessionarioCommittente.Citta) |
				   string.IsNullOrEmpty(item.CessionarioCommittente.CAP) |
				   string.IsNullOrEmpty(item.CessionarioCommittente.Provincia))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Indirizzo cliente incompleto (Indirizzo, Città, Numero civico, Cap, Provincia)";
					myReturn.Add(myErrore);
				}

				// A CIG without an order number is reported.
				if (!string.IsNullOrEmpty(item.CodiceCIG) &
				   string.IsNullOrEmpty(item.NOrdine))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Presenza di codice CIG, indicare il numero ordine in fattura";
					myReturn.Add(myErrore);
				}
				if (string.IsNullOrEmpty(item.TipoDocumentoFE))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Tipo documento assente (TD01,...)";
					myReturn.Add(myErrore);
				}

				// Reported when both the VAT number and the tax code are empty.
				if (string.IsNullOrEmpty(item.CessionarioCommittente.PartitaIva) &
				   string.IsNullOrEmpty(item.CessionarioCommittente.CodiceFiscale))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Partita iva o codice  fiscale non presente ";
					myReturn.Add(myErrore);
				}

				// Both values go through CON_CF_PI, and one error is added if either check fails.
				if (!Funzioni.CON_CF_PI(item.CessionarioCommittente.PartitaIva) |
					!Funzioni.CON_CF_PI(item.CessionarioCommittente.CodiceFiscale))
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Partita iva o codice  fiscale formalmente errati ";
					myReturn.Add(myErrore);
				}


				// 4.4.0 ModalitaPagamentoFE
				if (string.IsNullOrEmpty(item.CodiceFE))
				{
					// An empty payment code is reported.
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Codice pagamento non valido";
					myReturn.Add(myErrore);
				}


				var lAliquotaZeroSenzaNatura = false;
				var SegnoMeno = 1;
				var lSegno = false;
				var lDescVuote = false;
				// The first line's quantity sets the reference sign, so FatturaDetts must be
				// non-empty for First. Example: quantities 2 and -1 take + as reference, and the
				// -1 then marks the invoice. Zero quantities never mark it.
				if (item.FatturaDetts != null && item.FatturaDetts.First().Quantita < 0)
				{
					SegnoMeno = -1;
				}

				foreach (var itemFatturaDett in item.FatturaDetts)
				{
					if (string.IsNullOrEmpty(itemFatturaDett.Descrizione.Trim()))
					{ lDescVuote = true; }
					// A zero rate with no Natura on any line produces a single error for the
					// invoice.
					if (itemFatturaDett.AliquotaIva == 0 & string.IsNullOrEmpty(itemFatturaDett.Natura))
					{ lAliquotaZeroSenzaNatura = true; }

					if ((itemFatturaDett.Quantita > 0 & SegnoMeno == -1))
					{ lSegno = true; }

					if ((itemFatturaDett.Quantita < 0 & SegnoMeno == 1))
					{ lSegno = true; }
				}

				if (lAliquotaZeroSenzaNatura == true)
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Codice iva in corpo fattura inesistenti o senza natura specificata";
					myReturn.Add(myErrore);
				}

				if (lSegno == true)
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Quantità disomogenee non ammesse in fattura, negative/positive.";
					myReturn.Add(myErrore);
				}

				if (lDescVuote == true)
				{
					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Righe con descrizione vuota in fattura non ammesse";
					myReturn.Add(myErrore);
				}
				// Ritenuta
				if (item.ImportoRitenuta != 0)
				{
					// Complete withholding data means a type, a non-zero rate and a payment
					// reason. The continue then only moves on to the next invoice, since this is
					// the last check. Only the first withholding is examined.
					if (!string.IsNullOrEmpty(item.TipoRitenuta))
					{
						if (item.AliquotaRitenuta != null && item.AliquotaRitenuta != 0)
						{
							if (!string.IsNullOrEmpty(item.CausalePagamentoRitenuta))
							{ continue; }
						}
					}

					myErrore = new Errore();
					myErrore.IDFattura = item.ID;
					myErrore.DataDoc = item.Data;
					myErrore.NumDoc = item.NumeroCompleto;
					if (item.CessionarioCommittente != null)
					{ myErrore.Anagrafica = item.CessionarioCommittente.Denominazione; };
					myErrore.Descrizione = "Dati ritenuta d'acconto incompleti";
					myReturn.Add(myErrore);

				}
			}

			// An empty list means no check failed.
			return myReturn;
		}



		/// <summary>
		/// Picks lines whose description starts, case-insensitively, with "RIF. DDT " followed by "
		/// DEL " and a date. Example: "Rif. DDT 15 del &lt;date&gt;" gives i1 0 and i2 11, so
		/// Substring(9, 2) yields Numero "15" and the date text starts at 16. Only non-blank
		/// descriptions are counted, matching DatiConvenzione. Convert.ToDateTime uses the current
		/// culture and throws FormatException on text it cannot parse.
		/// </summary>
		public List<FatturaDDT> RiempiFatturaDDT(List<FatturaDett> fatturaDetts)
		{
			var myDDT = new List<FatturaDDT>();

			var LineaNumero = 0;

			var s = "RIF. DDT ";
			var t = " DEL ";

			foreach (var item in fatturaDetts)
			{
				// A new entry is created for every line but added only when both markers are
				// found.
				var rigaDDT = new FatturaDDT();

				if (!string.IsNullOrEmpty(item.Descrizione.Trim()))
				{
					LineaNumero += 1;
					if (item.Descrizione.ToUpper().StartsWith(s))
					{
						int i1 = item.Descrizione.ToUpper().IndexOf(s);
						int i2 = item.Descrizione.ToUpper().IndexOf(t);
						if (i1 >= 0 & i2 > 0)
						{
							var myddt = item.Descrizione.Substring(i1 + s.Length, i2 - (i1 + s.Length));
							var mydata = item.Descrizione.Substring(i2 + t.Length);
							rigaDDT.Numero = myddt;
							rigaDDT.Data = Convert.ToDateTime(mydata);
							rigaDDT.RiferimentoNumeroLinea = LineaNumero;
							myDDT.Add(rigaDDT);
						}
					}
				}
			}
			return myDDT;
		}


		// tolte caratteri speciali 
		public string PulisciDaCaratteriSpecialiFE(string mytesto)
		{
			var sNewString = "";
			// Null or empty input returns "".
			if (string.IsNullOrEmpty(mytesto)) { return ""; }

			// Characters in the listed set, such as accented vowels, quotes, angle brackets and
			// the euro sign, are replaced by a space. The regex then deletes any remaining
			// non-ASCII character outright. Example: "Città" becomes "Citt " with a trailing
			// space, while "Niño" becomes "Nio".
			for (int i = 1, loopTo = mytesto.Length; i <= loopTo; i++)
			{
				var sMyChar = mytesto.Substring(i - 1, 1);
				if ("'`àèìòù<>€’°\"".IndexOf(sMyChar) == -1)
				{
					sNewString += sMyChar;
				}
				else
				{
					sNewString += " ";
				}
			}
			System.Text.RegularExpressions.RegexOptions options = System.Text.RegularExpressions.RegexOptions.None;

			// The pattern matches anything outside 0 to 127, so only ASCII text is returned.
			System.Text.RegularExpressions.Regex regex = new System.Text.RegularExpressions.Regex("[^\\u0000-\\u007F]", options);
			sNewString = regex.Replace(sNewString, string.Empty);
			return sNewString;
		}

	}
}
