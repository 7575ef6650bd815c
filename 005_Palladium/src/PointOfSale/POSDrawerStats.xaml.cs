using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// POSDrawerStats.xaml
    /// </summary>
    public partial class POSDrawerStats : ViewBase
    {
        private POSDrawerStatsViewModel _pOSDrawerStatsViewModel = null;
        /// <summary>
        /// Only sets the data context; no InitializeComponent call appears here, so the XAML
        /// content is never loaded by this constructor.
        /// </summary>
        public POSDrawerStats(POSDrawerStatsViewModel pOSDrawerStatsViewModel)
        {
            _pOSDrawerStatsViewModel = pOSDrawerStatsViewModel;
            this.DataContext = _pOSDrawerStatsViewModel;
        }
    }
}
