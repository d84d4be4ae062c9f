/*
 * Holds a customer's identity, tax numbers, address, country, certified email and eiCode as plain
 * properties. These names match the customer fields that InvioFatture copies from each invoice's
 * Entity.
 */
namespace FattureInCloudName
{
    public class EntityMy
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public string VatNumber { get; set; }
        public string TaxCode { get; set; }
        public string addressStreet { get; set; }
        public string addressPostalCode { get; set; }
        public string addressCity { get; set; }
        public string addressProvince { get; set; }
        public string country { get; set; }
        public string eiCode { get; set; }
        public string certifiedEmail { get; set; }
    }
}
