/*
 * Declares an empty public class with no members or behaviour.
 */
namespace Palladium.DAL.BAL
{
    public class BAL
    {
    }
}
