/*
 * Groups the token, company ID, SDI flag and invoice list that FattureInCloudClass is built from
 * and filled with.
 */
using System.Collections.Generic;

namespace FattureInCloudName
{
    public class FattureInput
    {
        public string Token { get; set; }
        public int CompanyID { get; set; }
        public bool InvioSDI { get; set; }
        public List<Invoice> Invoices { get; set; }
    }
}
