/*
 * Two-state status that Vendor and VenReconReasons derive from their nullable inactive flags.
 */
namespace Palladium.DAL
{
    public enum eActivityType
    {
        Active = 0,
        Inactive = 1
    }
}
