/*
 * Confirmation dialog bound to the dashboard view model. Save sets DialogResult to true and
 * closes. Cancel only closes, so ShowDialog returns false for it.
 */
using System.Windows;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class POSOpenDrawer : ViewBase
    {
        private POSDashboardViewModel _posDashboardViewModel;

        public POSOpenDrawer(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posDashboardViewModel;
            this.DataContext = _posDashboardViewModel;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        void btnSave_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }

        void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
