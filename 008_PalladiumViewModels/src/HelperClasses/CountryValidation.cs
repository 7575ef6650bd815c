using System.Windows;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Helper class to validate functionality against particular countries
    /// </summary>
    public class CountryValidation
    {
        /// <summary>
        /// Get setting allow Inventory Adjustment in Obberen 
        /// </summary>
        /// <param name="country"></param>
        public void GetInvAdjDisallowed(string country)
        {
            mSysVariables.blnInvAdjDisallowed = (string.Compare(country, "Zambia") == 0) 
                || (string.Compare(country, "Iceland") == 0)
                || (string.Compare(country, "Kenya") == 0);
        }
    }
}
