/*
 * Names the two CashGuard connection kinds: COM as 0, API as 1.
 */
namespace Palladium.Entities.ControlPanel
{
    public enum CashGuardConfigType
    {
        COM = 0,
        API = 1,
    }

}
