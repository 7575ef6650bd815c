/*
 * Dialog for changing a sale's ship-to description and delivery method, bound directly to the
 * shared dashboard view model. The constructor snapshots both values. OK keeps the edits by
 * setting DialogResult to true. Cancel, or any other way of closing, writes the snapshot back.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for ChangeShipTo.xaml
    /// </summary>
    public partial class ChangeShipTo : Views.ViewBase
    {
        POSDashboardViewModel _pOSDashboardViewModel = null;

        private string oldShiptoDescription = string.Empty;
        private string oldSelectedDeliveryMethod = string.Empty;

        public ChangeShipTo(POSDashboardViewModel pOSDashboardViewModel)
        {
            InitializeComponent();
            _pOSDashboardViewModel = pOSDashboardViewModel;
            // These snapshots are what every path except OK restores.
            oldShiptoDescription = _pOSDashboardViewModel.ShipDescription;
            oldSelectedDeliveryMethod = _pOSDashboardViewModel.SelectedDeliveryMethod;
            this.DataContext = _pOSDashboardViewModel;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // OnClosing restores the same values again when Close runs, so this restore and that
            // one write identical data.
            _pOSDashboardViewModel.SelectedDeliveryMethod = oldSelectedDeliveryMethod;
            _pOSDashboardViewModel.ShipDescription = oldShiptoDescription;
            Close();
        }

        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // This covers closing by the window's close button as well as Cancel. Only
            // DialogResult true, set by OK, keeps the edits.
            if (DialogResult != true)
            {
                _pOSDashboardViewModel.SelectedDeliveryMethod = oldSelectedDeliveryMethod;
                _pOSDashboardViewModel.ShipDescription = oldShiptoDescription;
            }
            base.OnClosing(e);
        }
    }
}
