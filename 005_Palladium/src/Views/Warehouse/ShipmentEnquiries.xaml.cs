/*
 * Runs a shipment enquiry window whose view model raises events that this view answers. The
 * customer and delivery pickers both write their choice into the view model's CustName and
 * CustDesc. Open-document events create a Shipments or ShipmentContainers window, load the given
 * document into its view model, and then show it modally.
 */
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using System;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for ShipmentEnquiries.xaml
    /// </summary>
    public partial class ShipmentEnquiries : ViewBase
    {
        ShipmentEnquiriesViewModel _shipmentEnquiriesViewModel;

        public ShipmentEnquiries()
        {
            // The view model is created after InitializeComponent, so it only becomes the
            // DataContext on the last line of the constructor.
            InitializeComponent();
            _shipmentEnquiriesViewModel = new ShipmentEnquiriesViewModel();
            _shipmentEnquiriesViewModel.EventOpenCustomerPickerForm += ShipmentEnquiriesViewModel_EventOpenCustomerPickerForm;
            _shipmentEnquiriesViewModel.EventOpenDeliveryPickerForm += ShipmentEnquiriesViewModel_EventOpenDeliveryPickerForm;
            _shipmentEnquiriesViewModel.EventOpenShipmentForm += ShipmentEnquiriesViewModel_EventOpenShipmentForm;
            _shipmentEnquiriesViewModel.EventOpenContainerForm += ShipmentEnquiriesViewModel_EventOpenContainerForm;
            this.DataContext = _shipmentEnquiriesViewModel;
        }

        void ShipmentEnquiriesViewModel_EventOpenDeliveryPickerForm()
        {
            WHDeliveryPickerViewModel whDeliveryPickerViewModel = new WHDeliveryPickerViewModel();
            // BOTH lets the user pick a driver or a vehicle. The picked delivery code and
            // description are stored in the same customer fields that the customer picker fills.
            whDeliveryPickerViewModel.DeliveryType = Common.Enums.PL_DeliveryType.BOTH;

            WHDeliveryPicker frmWHDeliveryPicker = new WHDeliveryPicker(whDeliveryPickerViewModel);
            if ((bool)frmWHDeliveryPicker.ShowDialog())
            {
                _shipmentEnquiriesViewModel.CustDesc = whDeliveryPickerViewModel.DeliveryDescPicked;
                _shipmentEnquiriesViewModel.CustName = whDeliveryPickerViewModel.DeliveryCodePicked;
                
            }
        }

        void ShipmentEnquiriesViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel custPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            CustomerPicker frmCustomerPicker = new CustomerPicker(custPickViewModel);
            if ((bool)frmCustomerPicker.ShowDialog())
            {
                _shipmentEnquiriesViewModel.CustDesc = custPickViewModel.CustDesc;
                _shipmentEnquiriesViewModel.CustName = custPickViewModel.CustName;

            }
        }

        /// <summary>
        /// To Show Shipment Details From Enquiry
        /// </summary>
        async void ShipmentEnquiriesViewModel_EventOpenShipmentForm(string documentId)
        {
            ShipmentsViewModel shipmentsViewModel = new ShipmentsViewModel();
            Shipments frmShipment = new Shipments(shipmentsViewModel);
            // The shipment is loaded before the dialog opens, so the form appears already
            // populated.
            await shipmentsViewModel.LoadShipment(documentId);
            frmShipment.ShowDialog();
        }

        /// <summary>
        /// To Show Container Details From Enquiry
        /// </summary>
        async void ShipmentEnquiriesViewModel_EventOpenContainerForm(string documentId)
        {
            ShipmentContainersViewModel containerViewModel = new ShipmentContainersViewModel();
            // Passing this view model means the containers window subscribes its handlers to it
            // and shows whatever LoadContainer fills in.
            ShipmentContainers frmShipmentContainer = new ShipmentContainers(containerViewModel);
            await containerViewModel.LoadContainer(documentId);
            frmShipmentContainer.ShowDialog();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // These handlers are detached on every close, since this view never cancels closing.
            _shipmentEnquiriesViewModel.EventOpenCustomerPickerForm -= ShipmentEnquiriesViewModel_EventOpenCustomerPickerForm;
            _shipmentEnquiriesViewModel.EventOpenDeliveryPickerForm -= ShipmentEnquiriesViewModel_EventOpenDeliveryPickerForm;
            _shipmentEnquiriesViewModel.EventOpenShipmentForm -= ShipmentEnquiriesViewModel_EventOpenShipmentForm;
            _shipmentEnquiriesViewModel.EventOpenContainerForm -= ShipmentEnquiriesViewModel_EventOpenContainerForm;
            base.OnClosing(e);
        }
    }
}
