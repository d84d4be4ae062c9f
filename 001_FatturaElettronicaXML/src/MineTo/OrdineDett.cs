/*
 * An order line row that adds a position, the parent order ID and a float Ricevuto to
 * VenditaBase's fields.
 */
namespace MineTo
{
    public class OrdineDett : VenditaBase
    {
        public int IdPos { get; set; }
        public int IdOrdine { get; set; }
        public float Ricevuto { get; set; }
    }
}
