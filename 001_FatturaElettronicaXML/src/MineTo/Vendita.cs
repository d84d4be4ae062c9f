/*
 * An internal sale line row that adds IdPos, cassan and sottocassan to VenditaBase's shared
 * fields.
 */
namespace MineTo
{
    class Vendita : VenditaBase
    {
        public int IdPos { get; set; }
        public int cassan { get; set; }
        public int sottocassan { get; set; }
    }
}
