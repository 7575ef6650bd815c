/*
 * Code-behind for a modal picker dialog that binds to a ShipmentPickerViewModel and carries out
 * that view model's requests to open nested pickers or to close itself. The constructor subscribes
 * three handlers to the view model's events, and OnClosing removes the same three, so the view
 * model keeps no reference to a closed window. Picking a customer clears the route fields, and
 * picking routes clears the customer name. The delivery picker's view model is kept in a field and
 * reused on every opening, while the customer picker's is created fresh each time.
 */
using System;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using System.Linq;

namespace Palladium.Views.Warehouse
{
    public partial class ShipmentPicker : ViewBase
    {

        private ShipmentPickerViewModel _shipmentPickerViewModel;
        /// <summary>
        /// Created once in the constructor and reused by every delivery-route picker opened from
        /// this window.
        /// </summary>
        private WHDeliveryPickerViewModel WHDeliveryPickerViewModel;

        public ShipmentPicker(ShipmentPickerViewModel shipmentPickerViewModel)
        {

            InitializeComponent();
            _shipmentPickerViewModel = shipmentPickerViewModel;
            WHDeliveryPickerViewModel = new WHDeliveryPickerViewModel();


            _shipmentPickerViewModel.EventOpenCustomerPickerForm += shipmentPickerViewModel_EventOpenCustomerPickerForm;
            _shipmentPickerViewModel.EventOpenDeliveryPickerForm += shipmentPickerViewModel_EventOpenDeliveryPickerForm;
            _shipmentPickerViewModel.EventCloseShipmentPickerForm += shipmentPickerViewModel_EventCloseShipmentPickerForm;
            DataContext = _shipmentPickerViewModel;
        }

        private void shipmentPickerViewModel_EventOpenDeliveryPickerForm()
        {
            // Switches the shared picker into route mode before each opening.
            WHDeliveryPickerViewModel.DeliveryType = PL_DeliveryType.DeliveryRoute;
            WHDeliveryPicker WHDeliveryPicker = new WHDeliveryPicker(WHDeliveryPickerViewModel);
            // Only a true result applies the choice; false or null leaves the current customer and
            // route untouched.
            if (WHDeliveryPicker.ShowDialog() == true)
            {
                // Both are reset first; without clearing DeliveryRoute, the appends below would
                // extend the previous value.
                _shipmentPickerViewModel.CustName = "";
                _shipmentPickerViewModel.DeliveryRoute = "";

                if (WHDeliveryPickerViewModel.DeliveryEntities!=null)
                {
                    // With no route selected, DeliveryRoute stays empty after the reset above.
                    if (WHDeliveryPickerViewModel.DeliveryEntities.Where(x => x.IsSelected).Count() > 0)
                    {
                        foreach (var delivery in WHDeliveryPickerViewModel.DeliveryEntities.Where(x => x.IsSelected))
                        {
                            _shipmentPickerViewModel.DeliveryRoute += delivery.DeliveryCode + ",";
                        }
                        // Example: selected codes A and B build "A,B,", and trimming the trailing
                        // comma gives "A,B".
                        _shipmentPickerViewModel.DeliveryRoute = _shipmentPickerViewModel.DeliveryRoute.TrimEnd(new char[] { ',' });
                    }
                }
            }
        }

        private void shipmentPickerViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            CustomerPicker CustomerPicker = new CustomerPicker(customerPickViewModel);
            if (CustomerPicker.ShowDialog() == true)
            {
                _shipmentPickerViewModel.CustName = customerPickViewModel.CustName;
                _shipmentPickerViewModel.DeliveryRouteDesc = "";
                _shipmentPickerViewModel.DeliveryRoute = "";
            }
        }

        private void shipmentPickerViewModel_EventCloseShipmentPickerForm(bool isOk)
        {
            // The caller's ShowDialog returns this value, which its callers test with == true
            // before reading the picker's fields.
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _shipmentPickerViewModel.EventOpenCustomerPickerForm -= shipmentPickerViewModel_EventOpenCustomerPickerForm;
            _shipmentPickerViewModel.EventOpenDeliveryPickerForm -= shipmentPickerViewModel_EventOpenDeliveryPickerForm;
            _shipmentPickerViewModel.EventCloseShipmentPickerForm -= shipmentPickerViewModel_EventCloseShipmentPickerForm;
            base.OnClosing(e);
        }

    }
}
