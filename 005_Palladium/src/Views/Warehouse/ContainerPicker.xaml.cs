/*
 * Collects either a customer or a delivery zone for a container picker view model. The view model
 * raises events, and this window answers each one by opening a modal picker and writing the
 * confirmed choice back into the view model. Picking a customer clears the delivery route fields,
 * and picking a zone clears the customer name, so each pick replaces the other kind of choice. The
 * view model can also ask the window to close with a result, which becomes the DialogResult
 * returned to whoever opened this window.
 */
using System.Windows;
using Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for ContainerPicker.xaml
    /// </summary>
    public partial class ContainerPicker : ViewBase
    {
        #region [ Private Data Members ]

        /// <summary>
        /// The caller supplies this view model and the window keeps that same instance, so anything
        /// written to it here stays visible to the caller after the dialog returns.
        /// </summary>
        private ContainerPickerViewModel _containerPickerViewModel;

        #endregion

        #region [ Constructor ]

        public ContainerPicker(ContainerPickerViewModel ContainerPickerViewModel)
        {
            InitializeComponent();

            _containerPickerViewModel = ContainerPickerViewModel;
            // The handlers are attached before DataContext is set, so any command bound in XAML
            // already finds a listener.
            _containerPickerViewModel.EventOpenCustomerPickerForm += ContainerPickerViewModel_EventOpenCustomerPickerForm;
            _containerPickerViewModel.EventOpenDeliveryPickerForm += ContainerPickerViewModel_EventOpenDeliveryPickerForm;
            _containerPickerViewModel.EventCloseContainerPickerForm += ContainerPickerViewModel_EventCloseContainerPickerForm;

            DataContext = _containerPickerViewModel;
        }

        #endregion

        #region [ Dialogs Event Handlers ]

        private void ContainerPickerViewModel_EventOpenDeliveryPickerForm()
        {
            WHDeliveryPickerViewModel whDeliveryPickerViewModel = new WHDeliveryPickerViewModel();
            // The delivery picker is limited to zone deliveries; the picked zone's code and
            // description become the delivery route.
            whDeliveryPickerViewModel.DeliveryType = PL_DeliveryType.ZONE;

            WHDeliveryPicker deliveryPicker = new WHDeliveryPicker(whDeliveryPickerViewModel);
            // ShowDialog returns a nullable bool, and only an explicit true updates the view
            // model, so a cancel leaves the earlier values unchanged.
            bool? bPicked = deliveryPicker.ShowDialog();
            if (bPicked == true)
            {
                // Clearing the customer keeps a zone pick and a customer pick from both being set
                // at once.
                _containerPickerViewModel.CustName = "";
                _containerPickerViewModel.DeliveryRouteDesc = whDeliveryPickerViewModel.DeliveryDescPicked;
                _containerPickerViewModel.DeliveryRoute = whDeliveryPickerViewModel.DeliveryCodePicked;
            }
        }

        /// <summary>
        /// Open Customer Form
        /// </summary>
        private void ContainerPickerViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);

            CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
            bool? bPicked = customerPicker.ShowDialog();
            if (bPicked == true)
            {
                _containerPickerViewModel.CustName = customerPickViewModel.CustName;
                // A customer pick clears both route fields, mirroring the delivery handler.
                _containerPickerViewModel.DeliveryRouteDesc = "";
                _containerPickerViewModel.DeliveryRoute = "";
            }
        }

        // Close ContainerPicker Form
        private void ContainerPickerViewModel_EventCloseContainerPickerForm(bool isOk)
        {
            // The result is set before Close so the opener's ShowDialog returns isOk; WPF only
            // accepts DialogResult on a window opened with ShowDialog.
            DialogResult = isOk;
            Close();
        }

        // Close ContainerPicker form
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Only the two picker handlers are detached here; the close handler stays subscribed.
            _containerPickerViewModel.EventOpenCustomerPickerForm -= ContainerPickerViewModel_EventOpenCustomerPickerForm;
            _containerPickerViewModel.EventOpenDeliveryPickerForm -= ContainerPickerViewModel_EventOpenDeliveryPickerForm;
            base.OnClosing(e);
        }

        #endregion
    }
}
