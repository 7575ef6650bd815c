using System;
using System.Collections.Generic;

namespace Palladium.Views.FixedAssets
{
    /// <summary>
    /// Date editor of the depreciation run (RunDepreciation): holds the dates already depreciated,
    /// which the view model refuses as a new depreciation date.
    /// </summary>
    public class DateEditExtended : DevExpress.Xpf.Editors.DateEdit
    {
        public List<DateTime> DisableDates { get; } = new List<DateTime>();
    }
}
