// Stand-in for It.FattureInCloud.Sdk.Model (FattureInCloud C# SDK): the model classes the code builds,
// with the SDK's positional constructors (Entity 30 arguments, IssuedDocument 45) and its JSON names.
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace It.FattureInCloud.Sdk.Model
{
    /// <summary>
    /// Has only two members, while the SDK's EntityType also has other values such as person;
    /// Newtonsoft's StringEnumConverter throws on any other JSON string, so such a value cannot be
    /// read into this enum.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum EntityType
    {
        [EnumMember(Value = "company")] Company = 1,
        [EnumMember(Value = "pa")] Pa = 3
    }

    /// <summary>
    /// Offers only invoice and credit note, while the SDK's IssuedDocumentType also has kinds such
    /// as quote, proforma and receipt.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum IssuedDocumentType
    {
        [EnumMember(Value = "invoice")] Invoice = 1,
        [EnumMember(Value = "credit_note")] CreditNote = 6
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum VatKind
    {
        [EnumMember(Value = "D")] D = 2
    }

    public class Entity
    {
        public Entity(int? id = null, string code = null, string name = null, EntityType? type = null, string firstName = null,
            string lastName = null, string contactPerson = null, string vatNumber = null, string taxCode = null,
            string addressStreet = null, string addressPostalCode = null, string addressCity = null, string addressProvince = null,
            string addressExtra = null, string country = null, string email = null, string certifiedEmail = null, string phone = null,
            string fax = null, string notes = null, int? defaultPaymentTerms = null, VatType defaultVat = null,
            object defaultPaymentTermsType = null, object defaultPaymentMethod = null, string bankName = null, string bankIban = null,
            string bankSwiftCode = null, string shippingAddress = null, bool? eInvoice = null, string eiCode = null)
        {
            Id = id; Code = code; Name = name; Type = type; FirstName = firstName; LastName = lastName; ContactPerson = contactPerson;
            VatNumber = vatNumber; TaxCode = taxCode; AddressStreet = addressStreet; AddressPostalCode = addressPostalCode;
            AddressCity = addressCity; AddressProvince = addressProvince; AddressExtra = addressExtra; Country = country; Email = email;
            CertifiedEmail = certifiedEmail; Phone = phone; Fax = fax; Notes = notes; DefaultPaymentTerms = defaultPaymentTerms;
            DefaultVat = defaultVat; DefaultPaymentTermsType = defaultPaymentTermsType; DefaultPaymentMethod = defaultPaymentMethod;
            BankName = bankName; BankIban = bankIban; BankSwiftCode = bankSwiftCode; ShippingAddress = shippingAddress;
            EInvoice = eInvoice; EiCode = eiCode;
        }

        [JsonProperty("id")] public int? Id { get; set; }
        [JsonProperty("code")] public string Code { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
        [JsonProperty("type")] public EntityType? Type { get; set; }
        [JsonProperty("first_name")] public string FirstName { get; set; }
        [JsonProperty("last_name")] public string LastName { get; set; }
        [JsonProperty("contact_person")] public string ContactPerson { get; set; }
        [JsonProperty("vat_number")] public string VatNumber { get; set; }
        [JsonProperty("tax_code")] public string TaxCode { get; set; }
        [JsonProperty("address_street")] public string AddressStreet { get; set; }
        [JsonProperty("address_postal_code")] public string AddressPostalCode { get; set; }
        [JsonProperty("address_city")] public string AddressCity { get; set; }
        [JsonProperty("address_province")] public string AddressProvince { get; set; }
        [JsonProperty("address_extra")] public string AddressExtra { get; set; }
        [JsonProperty("country")] public string Country { get; set; }
        [JsonProperty("email")] public string Email { get; set; }
        [JsonProperty("certified_email")] public string CertifiedEmail { get; set; }
        [JsonProperty("phone")] public string Phone { get; set; }
        [JsonProperty("fax")] public string Fax { get; set; }
        [JsonProperty("notes")] public string Notes { get; set; }
        [JsonProperty("default_payment_terms")] public int? DefaultPaymentTerms { get; set; }
        [JsonProperty("default_vat")] public VatType DefaultVat { get; set; }
        [JsonProperty("default_payment_terms_type")] public object DefaultPaymentTermsType { get; set; }
        [JsonProperty("default_payment_method")] public object DefaultPaymentMethod { get; set; }
        [JsonProperty("bank_name")] public string BankName { get; set; }
        [JsonProperty("bank_iban")] public string BankIban { get; set; }
        [JsonProperty("bank_swift_code")] public string BankSwiftCode { get; set; }
        [JsonProperty("shipping_address")] public string ShippingAddress { get; set; }
        [JsonProperty("e_invoice")] public bool? EInvoice { get; set; }
        [JsonProperty("ei_code")] public string EiCode { get; set; }
    }

    /// <summary>
    /// Holds only the fields its constructor takes, while the SDK's IssuedDocument also has
    /// computed amounts such as amount_net and amount_gross, so those parts of a response are
    /// dropped on deserialisation here.
    /// </summary>
    public class IssuedDocument
    {
        public IssuedDocument(int? id = null, Entity entity = null, IssuedDocumentType? type = null, int? number = null,
            string numeration = null, DateTime? date = null, int? year = null, Currency currency = null, Language language = null,
            string subject = null, string visibleSubject = null, string rcCenter = null, string notes = null, decimal? rivalsa = null,
            decimal? cassa = null, decimal? cassaTaxable = null, decimal? amountCassaTaxable = null, decimal? cassa2 = null,
            decimal? cassa2Taxable = null, decimal? amountCassa2Taxable = null, decimal? globalCassaTaxable = null,
            decimal? amountGlobalCassaTaxable = null, decimal? withholdingTax = null, decimal? withholdingTaxTaxable = null,
            decimal? otherWithholdingTax = null, decimal? stampDuty = null, object paymentMethod = null, bool? useSplitPayment = null,
            bool? useGrossPrices = null, bool? eInvoice = null, IssuedDocumentEiData eiData = null, string eiCassaType = null,
            string eiCassa2Type = null, string eiWithholdingTaxCausal = null, string eiOtherWithholdingTaxType = null,
            string eiOtherWithholdingTaxCausal = null, List<IssuedDocumentItemsListItem> itemsList = null, object paymentsList = null,
            DocumentTemplate template = null, DocumentTemplate deliveryNoteTemplate = null, DocumentTemplate accInvTemplate = null,
            int? hMargins = null, int? vMargins = null, bool? showPayments = null, bool? showPaymentMethod = null)
        {
            Id = id; Entity = entity; Type = type; Number = number; Numeration = numeration; Date = date; Year = year;
            Currency = currency; Language = language; Subject = subject; VisibleSubject = visibleSubject; RcCenter = rcCenter;
            Notes = notes; Rivalsa = rivalsa; Cassa = cassa; CassaTaxable = cassaTaxable; AmountCassaTaxable = amountCassaTaxable;
            Cassa2 = cassa2; Cassa2Taxable = cassa2Taxable; AmountCassa2Taxable = amountCassa2Taxable;
            GlobalCassaTaxable = globalCassaTaxable; AmountGlobalCassaTaxable = amountGlobalCassaTaxable;
            WithholdingTax = withholdingTax; WithholdingTaxTaxable = withholdingTaxTaxable; OtherWithholdingTax = otherWithholdingTax;
            StampDuty = stampDuty; PaymentMethod = paymentMethod; UseSplitPayment = useSplitPayment; UseGrossPrices = useGrossPrices;
            EInvoice = eInvoice; EiData = eiData; EiCassaType = eiCassaType; EiCassa2Type = eiCassa2Type;
            EiWithholdingTaxCausal = eiWithholdingTaxCausal; EiOtherWithholdingTaxType = eiOtherWithholdingTaxType;
            EiOtherWithholdingTaxCausal = eiOtherWithholdingTaxCausal; ItemsList = itemsList; PaymentsList = paymentsList;
            Template = template; DeliveryNoteTemplate = deliveryNoteTemplate; AccInvTemplate = accInvTemplate; HMargins = hMargins;
            VMargins = vMargins; ShowPayments = showPayments; ShowPaymentMethod = showPaymentMethod;
        }

        [JsonProperty("id")] public int? Id { get; set; }
        [JsonProperty("entity")] public Entity Entity { get; set; }
        [JsonProperty("type")] public IssuedDocumentType? Type { get; set; }
        [JsonProperty("number")] public int? Number { get; set; }
        [JsonProperty("numeration")] public string Numeration { get; set; }
        [JsonProperty("date")] public DateTime? Date { get; set; }
        [JsonProperty("year")] public int? Year { get; set; }
        [JsonProperty("currency")] public Currency Currency { get; set; }
        [JsonProperty("language")] public Language Language { get; set; }
        [JsonProperty("subject")] public string Subject { get; set; }
        [JsonProperty("visible_subject")] public string VisibleSubject { get; set; }
        [JsonProperty("rc_center")] public string RcCenter { get; set; }
        [JsonProperty("notes")] public string Notes { get; set; }
        [JsonProperty("rivalsa")] public decimal? Rivalsa { get; set; }
        [JsonProperty("cassa")] public decimal? Cassa { get; set; }
        [JsonProperty("cassa_taxable")] public decimal? CassaTaxable { get; set; }
        [JsonProperty("amount_cassa_taxable")] public decimal? AmountCassaTaxable { get; set; }
        [JsonProperty("cassa2")] public decimal? Cassa2 { get; set; }
        [JsonProperty("cassa2_taxable")] public decimal? Cassa2Taxable { get; set; }
        [JsonProperty("amount_cassa2_taxable")] public decimal? AmountCassa2Taxable { get; set; }
        [JsonProperty("global_cassa_taxable")] public decimal? GlobalCassaTaxable { get; set; }
        [JsonProperty("amount_global_cassa_taxable")] public decimal? AmountGlobalCassaTaxable { get; set; }
        [JsonProperty("withholding_tax")] public decimal? WithholdingTax { get; set; }
        [JsonProperty("withholding_tax_taxable")] public decimal? WithholdingTaxTaxable { get; set; }
        [JsonProperty("other_withholding_tax")] public decimal? OtherWithholdingTax { get; set; }
        [JsonProperty("stamp_duty")] public decimal? StampDuty { get; set; }
        /// <summary>
        /// Is typed object here, while the SDK uses its PaymentMethod model; a value read from JSON
        /// stays a loose JSON object rather than that model.
        /// </summary>
        [JsonProperty("payment_method")] public object PaymentMethod { get; set; }
        [JsonProperty("use_split_payment")] public bool? UseSplitPayment { get; set; }
        [JsonProperty("use_gross_prices")] public bool? UseGrossPrices { get; set; }
        [JsonProperty("e_invoice")] public bool? EInvoice { get; set; }
        [JsonProperty("ei_data")] public IssuedDocumentEiData EiData { get; set; }
        [JsonProperty("ei_cassa_type")] public string EiCassaType { get; set; }
        [JsonProperty("ei_cassa2_type")] public string EiCassa2Type { get; set; }
        [JsonProperty("ei_withholding_tax_causal")] public string EiWithholdingTaxCausal { get; set; }
        [JsonProperty("ei_other_withholding_tax_type")] public string EiOtherWithholdingTaxType { get; set; }
        [JsonProperty("ei_other_withholding_tax_causal")] public string EiOtherWithholdingTaxCausal { get; set; }
        [JsonProperty("items_list")] public List<IssuedDocumentItemsListItem> ItemsList { get; set; }
        [JsonProperty("payments_list")] public object PaymentsList { get; set; }
        [JsonProperty("template")] public DocumentTemplate Template { get; set; }
        [JsonProperty("delivery_note_template")] public DocumentTemplate DeliveryNoteTemplate { get; set; }
        [JsonProperty("acc_inv_template")] public DocumentTemplate AccInvTemplate { get; set; }
        [JsonProperty("h_margins")] public int? HMargins { get; set; }
        [JsonProperty("v_margins")] public int? VMargins { get; set; }
        [JsonProperty("show_payments")] public bool? ShowPayments { get; set; }
        [JsonProperty("show_payment_method")] public bool? ShowPaymentMethod { get; set; }
    }

    public class IssuedDocumentEiData
    {
        public IssuedDocumentEiData(VatKind? vatKind = null, object originalDocumentType = null, string odNumber = null,
            DateTime? odDate = null, string cig = null, string cup = null, string paymentMethod = null, string bankName = null,
            string bankIban = null, string bankBeneficiary = null)
        {
            VatKind = vatKind; OriginalDocumentType = originalDocumentType; OdNumber = odNumber; OdDate = odDate; Cig = cig; Cup = cup;
            PaymentMethod = paymentMethod; BankName = bankName; BankIban = bankIban; BankBeneficiary = bankBeneficiary;
        }

        [JsonProperty("vat_kind")] public VatKind? VatKind { get; set; }
        [JsonProperty("original_document_type")] public object OriginalDocumentType { get; set; }
        [JsonProperty("od_number")] public string OdNumber { get; set; }
        [JsonProperty("od_date")] public DateTime? OdDate { get; set; }
        [JsonProperty("cig")] public string Cig { get; set; }
        [JsonProperty("cup")] public string Cup { get; set; }
        [JsonProperty("payment_method")] public string PaymentMethod { get; set; }
        [JsonProperty("bank_name")] public string BankName { get; set; }
        [JsonProperty("bank_iban")] public string BankIban { get; set; }
        [JsonProperty("bank_beneficiary")] public string BankBeneficiary { get; set; }
    }

    public class Currency
    {
        public Currency(string id = null, string symbol = null, string exchangeRate = null, string htmlSymbol = null)
        {
            Id = id; Symbol = symbol; ExchangeRate = exchangeRate; HtmlSymbol = htmlSymbol;
        }

        [JsonProperty("id")] public string Id { get; set; }
        [JsonProperty("symbol")] public string Symbol { get; set; }
        [JsonProperty("exchange_rate")] public string ExchangeRate { get; set; }
        [JsonProperty("html_symbol")] public string HtmlSymbol { get; set; }
    }

    public class Language
    {
        public Language(string code = null, string name = null) { Code = code; Name = name; }

        [JsonProperty("code")] public string Code { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
    }

    public class DocumentTemplate
    {
        public DocumentTemplate(int? id = null) { Id = id; }

        [JsonProperty("id")] public int? Id { get; set; }
    }

    public class VatType
    {
        public VatType(int? id = null) { Id = id; }

        [JsonProperty("id")] public int? Id { get; set; }
    }

    /// <summary>
    /// Unlike the SDK's item, which has a positional constructor and more fields such as
    /// description and gross_price, this one is filled through property setters only.
    /// </summary>
    public class IssuedDocumentItemsListItem
    {
        [JsonProperty("product_id")] public int? ProductId { get; set; }
        [JsonProperty("code")] public string Code { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
        [JsonProperty("category")] public string Category { get; set; }
        [JsonProperty("qty")] public decimal? Qty { get; set; }
        [JsonProperty("measure")] public string Measure { get; set; }
        [JsonProperty("net_price")] public decimal? NetPrice { get; set; }
        [JsonProperty("vat")] public VatType Vat { get; set; }
        [JsonProperty("discount")] public decimal? Discount { get; set; }
    }

    public class IssuedDocumentOptions
    {
        public IssuedDocumentOptions(bool? fixPayments = null) { FixPayments = fixPayments; }

        [JsonProperty("fix_payments")] public bool? FixPayments { get; set; }
    }

    public class CreateIssuedDocumentRequest
    {
        public CreateIssuedDocumentRequest(IssuedDocument data = null, IssuedDocumentOptions options = null)
        {
            Data = data; Options = options;
        }

        [JsonProperty("data")] public IssuedDocument Data { get; set; }
        [JsonProperty("options")] public IssuedDocumentOptions Options { get; set; }
    }

    public class CreateIssuedDocumentResponse
    {
        [JsonProperty("data")] public IssuedDocument Data { get; set; }
    }

    public class Company
    {
        [JsonProperty("id")] public int? Id { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
    }

    public class ListUserCompaniesResponseData
    {
        [JsonProperty("companies")] public List<Company> Companies { get; set; }
    }

    public class ListUserCompaniesResponse
    {
        [JsonProperty("data")] public ListUserCompaniesResponseData Data { get; set; }
    }
}
