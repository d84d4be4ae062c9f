/*
 * Wraps calls to a remote invoicing REST API with RestSharp, plus simple models for its JSON. Each
 * static method in Lista builds a fresh client whose URL includes the company id, adds the bearer
 * token as the authorization header and runs the request synchronously. The response is then
 * printed to the console, parsed with Newtonsoft.Json, returned as raw text, or turned into an
 * exception on failure. No state is shared between calls, so they can be made in any order.
 * Vat_type_Data and Vat_type mirror a JSON envelope whose "data" array holds the entries.
 */
using FattureInCloudName;
using RestSharp;
using System;
using System.Collections.Generic;

namespace FattureInCloudName
{
    /// <summary>
    /// Carries the data for one outgoing document: the Entity, date, type, number and numeration,
    /// subject lines, payment details and the list of items.
    /// </summary>
    public class Invoice
    {
        public EntityMy Entity { get; set; }
        public DateTime Date0 { get; set; } public int Type { get; set; } public int Number { get; set; } public string Numeration { get; set; } public string Subject { get; set; } public string VisibleSubject { get; set; }
        public string PaymentMethod { get; set; } public string BankIban { get; set; } public string BankName { get; set; } public string BankBeneficiary { get; set; }
        public int PaymentMethodID { get; set; }
        public List<Articolo> Articoli { get; set; }
       
    }

    internal class Lista
    {
        /// <summary>
        /// A null or 0 document_id, which is the default, lists all issued invoices. A positive id
        /// appends "/id" to fetch one document, so companyId 5 and id 12 give
        /// ".../c/5/issued_documents/12". The type=invoice query is sent either way, and the body
        /// is only written to the console.
        /// </summary>
        public static void Issued_documents(string token, int companyId, int? document_id = 0)
        {
            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/issued_documents" + ((document_id > 0) ? "/" + document_id : ""));
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddQueryParameter("type", "invoice");
            request.AddHeader("authorization", "Bearer " + token);
            IRestResponse response = client.Execute(request);
            Console.Write(response.Content.ToString());
        }

        public static void Payment_accounts(string token, int companyId)
        {
            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/"+companyId+"/info/payment_accounts");
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddHeader("authorization", "Bearer " + token);
            IRestResponse response = client.Execute(request);
            Console.Write(response.Content.ToString());
        }

        /// <summary>
        /// Returns the body parsed into Vat_type_Data. Newtonsoft matches JSON keys to property
        /// names regardless of case, so "data" fills Data and "is_disabled" fills Is_disabled.
        /// </summary>
        public static Vat_type_Data Vat_types(string token, int companyId)
        {
            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/info/vat_types");
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddHeader("authorization", "Bearer " + token);
            IRestResponse response = client.Execute(request);

            return Newtonsoft.Json.JsonConvert.DeserializeObject<Vat_type_Data>(response.Content.ToString());
        }

        /// <summary>
        /// Reads the company's client list but parses it with the Vat_type_Data envelope. From each
        /// entry, only fields named like Vat_type's (ID, Value, Description, Is_disabled) are kept.
        /// </summary>
        public static Vat_type_Data Clienti(string token, int companyId)
        {
            
            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/entities/clients");
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddHeader("authorization", "Bearer " + token);
            IRestResponse response = client.Execute(request);

            return Newtonsoft.Json.JsonConvert.DeserializeObject<Vat_type_Data>(response.Content.ToString());

        }

        /// <summary>
        /// Fetches one fixed client record whose id is part of the URL, so companyId is the only
        /// input. The parsed Vat_type_Data is returned typed as object.
        /// </summary>
        public static object ClienteScheda(string token, int companyId)
        {

            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/entities/clients/59872641");
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddHeader("authorization", "Bearer " + token);
            IRestResponse response = client.Execute(request);

            return Newtonsoft.Json.JsonConvert.DeserializeObject<Vat_type_Data>(response.Content.ToString());
        }
        /// <summary>
        /// Asks the service to send an already issued document as an e-invoice. A normal return
        /// means RestSharp reported the response as successful.
        /// </summary>
        public static void InvioFatturaElettronica(string token, int companyId, int document_id)
        {
           var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/issued_documents/" + document_id + "/e_invoice/send");
            var request = new RestSharp.RestRequest(RestSharp.Method.POST);
            request.AddHeader("authorization", "Bearer " + token);

            // A rejected or failed send is reported to the caller as an exception.
            IRestResponse response = client.Execute(request);
            // IsSuccessful is false for non-2xx status codes and for transport failures. In the
            // latter case, ErrorException becomes the inner exception.
            if (!response.IsSuccessful)
                throw new InvalidOperationException("E-invoice send failed: " + (int)response.StatusCode + " " + response.Content, response.ErrorException);
        }

        /// <summary>
        /// Returns the e-invoice XML as raw text with no status check, so a failed request still
        /// returns whatever body came back.
        /// </summary>
        public static string RiceviXMLFatturaElettronica(string token, int companyId, int document_id)
        {
            var client = new RestSharp.RestClient("https://api-v2.fattureincloud.it/c/" + companyId + "/issued_documents/" + document_id + "/e_invoice/xml");
            var request = new RestSharp.RestRequest(RestSharp.Method.GET);
            request.AddHeader("authorization", "Bearer " + token);

            IRestResponse response = client.Execute(request);

            return response.Content;
        }
    }

    /// <summary>
    /// Same shape as Vat_type_Data: a Data list of Vat_type entries.
    /// </summary>
    public class RispostaInvioFattura
    {
        public List<Vat_type> Data { get; set; }
    }

    public class Fatture
    {
        public int ID { get; set; }
    }

    public class Vat_type_Data
    {
        public List<Vat_type> Data { get; set; }
    }
    /// <summary>
    /// One entry of the "data" array: a numeric id and Value, a Description and a disabled flag.
    /// </summary>
    public class Vat_type {
        public int ID { get; set; }
        public int Value { get; set; }
        public string Description { get; set; }
        public bool Is_disabled { get; set; }
    }
}
