/*
 * Names how deliveries are billed: a fixed or weight-based billing type, and seven delivery
 * billing methods numbered from zero.
 */
using System.ComponentModel;

namespace Palladium.Common.Enums.Messaging
{
    public enum EnumBillingType
    {
        Fixed = 0,
        Weight = 1,
    }

    public enum EnumDeliveryBillingMethod
    {
        PerPallet = 0,
        PerOrder = 1,
        PerPhysicalWeight = 2,
        PerVolumetricWeight = 3,
        PerWhicheverHigher = 4,
        PerOrderUnit = 5,
        PerDistance = 6,
    }

}
