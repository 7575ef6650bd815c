using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>The customer browser's open orders choice: all open orders, or those dated within the filter dates.</summary>
    public enum OpenOrdersEnum
    {
        [Description("All Orders")]
        AllOrders = 0,
        [Description("Filter By Date")]
        FilterDate = 1,
    }

    /// <summary>The customer browser's quotes choice: all open quotes, or those dated within the filter dates.</summary>
    public enum QuotesEnum
    {
        [Description("All Quotes")]
        AllQuotes = 0,
        [Description("Filter By Date")]
        FilterDate = 1,
    }
}
