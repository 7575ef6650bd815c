using System.ComponentModel;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>Which years of general-ledger history the conversion wizard imports.</summary>
    public enum GLSelectionList
    {
        [Description("All Years")]
        AllYears,
        [Description("Current Year & Previous Year")]
        CurrentAndPreviousYear,
        [Description("Current Year")]
        CurrentYear
    }
}
