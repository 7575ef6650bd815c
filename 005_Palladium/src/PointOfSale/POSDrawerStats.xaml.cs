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
        /// Loads the XAML content and sets the data context.
        /// </summary>
        public POSDrawerStats(POSDrawerStatsViewModel pOSDrawerStatsViewModel)
        {
            InitializeComponent();
            _pOSDrawerStatsViewModel = pOSDrawerStatsViewModel;
            this.DataContext = _pOSDrawerStatsViewModel;
        }
    }
}
