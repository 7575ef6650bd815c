/*
 * Delivery drivers screen that creates and owns the delivery view model. When that view model
 * raises its open-add event, this window opens the add/edit driver dialog and passes it the same
 * view model, so the dialog edits the data bound here.
 */
using DevExpress.Xpf.Bars;
using Palladium.ViewModels;
using Palladium.Common.Helpers;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for DeliveryDrivers.xaml
    /// </summary>
    public partial class DeliveryDrivers : ViewBase
    {
        #region <-- Variables -->
        DeliveryViewModel _deliveryViewModel;
        #endregion

        #region <-- Constructor -->
        public DeliveryDrivers()
        {
            InitializeComponent();
            _deliveryViewModel = new DeliveryViewModel();
            this.DataContext = _deliveryViewModel;
            _deliveryViewModel.eventOpenAddForm += new DeliveryViewModel.dlgtOpenAddForm(DeliveryViewModel_eventOpenAddForm);
        }
        #endregion

        #region <-- Functions -->
        private void DeliveryViewModel_eventOpenAddForm(bool isEdit)
        {
            // Modal, with this window as owner; ShowDialog blocks until the driver dialog closes,
            // and isEdit picks that dialog's update or save command.
            DeliveryDriver addDeliveryDriver = new DeliveryDriver(_deliveryViewModel, isEdit);
            addDeliveryDriver.Owner = this;
            addDeliveryDriver.ShowDialog();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Hands this window to the shared helper that returns to the home screen.
            CommonFunctions.SetToHome(this);
        }

        #endregion
    }
}
