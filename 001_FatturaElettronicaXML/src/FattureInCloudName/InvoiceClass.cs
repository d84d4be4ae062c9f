/*
 * Sends a batch of invoices to the Fatture in Cloud service through its C# SDK. A
 * FattureInCloudClass is built with an access token, a company ID and an optional SDI flag; the
 * caller then fills Invoices and calls InvioFatture. That method fetches the company's VAT types
 * once through Lista. For each invoice it builds an SDK Entity and an IssuedDocument, adds one
 * item per Articolo, creates the document, and, when the flag is set, calls
 * Lista.InvioFatturaElettronica with the new document's ID. Articolo holds the data for one
 * invoice line.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using It.FattureInCloud.Sdk.Client;
using It.FattureInCloud.Sdk.Api;
using It.FattureInCloud.Sdk.Model;


namespace FattureInCloudName
{
    /// <summary>
    /// One invoice line. Its VarID is compared with a VAT type's Value, not its ID, to choose the
    /// line's VAT.
    /// </summary>
    public class Articolo
    {
        public int ProductId { get; set; }
        public string Code { get; set; }
        public string Name { get; set; }
        public decimal netPrice { get; set; }
        public string Category { get; set; }
        public decimal Discount { get; set; }
        public decimal Qty { get; set; }
        public int VarID { get; set; }
        public string Measure { get; set; }

    }

    public class FattureInCloudClass
    {
        private string _token { get; set;  }

        private int _companyID { get;set; }
        private bool _InvioSDI { get; set; }

        public List<Invoice> Invoices { get; set;  }

        /// <summary>
        /// InvioSDI defaults to false, so documents are only created unless the caller passes true.
        /// </summary>
        public FattureInCloudClass(string Token, int CompanyID, bool InvioSDI = false)
        {
            _token = Token;
            _companyID = CompanyID;
            _InvioSDI = InvioSDI;
        }

        /// <summary>
        /// Returns 0 instead of throwing when Invoices was never set.
        /// </summary>
        public int ContaFatture()
        {
            if (Invoices != null) 
                return Invoices.Count();
            return 0;
        }
        /// <summary>
        /// Returns the number of documents created. The first ApiException stops the loop and is
        /// rethrown, so invoices already created stay created and the count is not returned.
        /// </summary>
        public int InvioFatture()
        {
            int res = 0;

            // VAT types are fetched once per call and reused for every line of every invoice.
            var vats = Lista.Vat_types(_token, _companyID);

            Configuration configuration = new Configuration();
            configuration.AccessToken = _token;
            IssuedDocumentsApi issuedDocumentsApi = new IssuedDocumentsApi(configuration);

            // Invoices must be set before this call; a null list throws here, while ContaFatture
            // returns 0 for it.
            foreach (var item in Invoices)
            {
                // Only the customer fields taken from item.Entity are filled; every other Entity
                // argument is passed as null.
                var ent = new It.FattureInCloud.Sdk.Model.Entity(item.Entity.ID, null,
                    item.Entity.Name, null, null, null, null,
                    item.Entity.VatNumber, item.Entity.TaxCode, item.Entity.addressStreet,
                    item.Entity.addressPostalCode, item.Entity.addressCity, item.Entity.addressProvince,
                    null, item.Entity.country, null, item.Entity.certifiedEmail, null, null, null, null, null, null,
                    null, null, null, null, null, null, item.Entity.eiCode);


                // The item list starts empty and is filled below; currency is fixed to EUR and
                // language to Italian for every document.
                var document = new IssuedDocument(null, ent, (IssuedDocumentType)item.Type, item.Number, item.Numeration, item.Date0, null,
                     new Currency("EUR", null, null, null), new Language("it", "italiano"), item.Subject, item.VisibleSubject, null, null,
                     null, null, null, null, null, null, null, null, null, null, null, null, null,
                     null, null, null, true,
                     new IssuedDocumentEiData(null, null, null, null, "", "", item.PaymentMethod, item.BankName, item.BankIban, item.BankBeneficiary),
                     null, null, null, null, null, new List<IssuedDocumentItemsListItem>(),
                     null, new DocumentTemplate(150), null, null, null, null, true, true);




                // Only ApiException is caught; any other exception propagates unchanged.
                try
                {

                    foreach (Articolo articolo in item.Articoli)
                    {

                    var listItem = new IssuedDocumentItemsListItem();
                    listItem.ProductId = articolo.ProductId;
                    listItem.Code = articolo.Code;
                    listItem.Name = articolo.Name;
                    listItem.NetPrice = articolo.netPrice;
                    listItem.Category = articolo.Category;
                    listItem.Discount = articolo.Discount;
                    listItem.Qty = articolo.Qty;
                    listItem.Discount = articolo.Discount;
                    listItem.Measure = articolo.Measure;

                    // If no VAT type has a Value equal to VarID, the line gets VAT ID 0. For
                    // example, VarID 22 with a type whose Value is 22 and ID is 5 gives
                    // VatType(5).
                    listItem.Vat = new VatType(vats.Data.Where(x => x.Value == articolo.VarID ).FirstOrDefault() == null ?
                       0 : vats.Data.Where(x=> x.Value == articolo.VarID)
                       .FirstOrDefault().ID);


                    document.ItemsList.Add(listItem);
                    }

                    var request = new CreateIssuedDocumentRequest(document);

                    request.Options = new IssuedDocumentOptions(true);

                    var response = issuedDocumentsApi.CreateIssuedDocument(_companyID, request);
                    // The count rises as soon as creation succeeds, before the optional SDI send.
                    res++;

                    var invoiceID = response.Data.Id.Value;

                    if(_InvioSDI)
                        Lista.InvioFatturaElettronica(_token, _companyID, invoiceID);
                 
                    
                }
                catch (ApiException e)
                {
                    // The number and numeration are joined with no separator, so number 12 with
                    // numeration "/A" adds "12/A" to the message.
                    throw new ArgumentException(e.Message +" "+ document.Number + document.Numeration, "e");
                }
            }

            return res;
        }

    }
}
