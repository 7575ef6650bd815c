/*
 * Declares AccountClass, a one-member enum whose INV member is 0.
 */
using System.ComponentModel;

namespace Palladium.Common.Constants
{
    public enum AccountClass
    {
        INV = 0,
    }

}
