/*
 * Declares the price-check type enumeration for the common entity namespace.
 */
namespace Palladium.Entities.CommonEntity
{
    public enum EnumPriceCheckType
    {

    }

}
