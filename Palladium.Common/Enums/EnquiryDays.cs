namespace Palladium.Common.Enums
{
    /// <summary>
    /// The weekdays of a customer's trading and delivery hours; the member name is what
    /// tblCustomerTradingTimes.strDay holds.
    /// </summary>
    public enum EnquiryDays
    {
        Sunday = 0,
        Monday = 1,
        Tuesday = 2,
        Wednesday = 3,
        Thursday = 4,
        Friday = 5,
        Saturday = 6,
    }
}
