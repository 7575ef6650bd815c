/*
 * Shows a modal form for adding or editing a delivery vehicle. It binds to the view model of the
 * list window that opened it, so the form reads and writes the same state. The edit flag sets the
 * OK button's command once. While open, the window answers three view-model events: it opens the
 * service-type list and then flags service types as changed, it shows the mandatory-fields dialog
 * and reports a cancel through IsCancel, and it closes itself on request. All three handlers come
 * off on Closed, because the shared view model stays alive after this form closes.
 */
using Palladium.ViewModels;
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for DeliveryVehicle.xaml
    /// </summary>
    public partial class DeliveryVehicle : ViewBase
    {
        /// <summary>
        /// Owned by the DeliveryVehicles list window and passed in, so anything left subscribed
        /// here would keep this form reachable from that view model.
        /// </summary>
        DeliveryVehiclesViewModel _deliveryVehiclesViewModel;

        public DeliveryVehicle(DeliveryVehiclesViewModel deliveryVehiclesViewModel, bool isEdit)
        {
            InitializeComponent();
            _deliveryVehiclesViewModel = deliveryVehiclesViewModel;
            this.DataContext = _deliveryVehiclesViewModel;

            // One view model serves both modes, so the button's command alone decides whether OK
            // updates an existing vehicle or saves a new one.
            if (isEdit)
            {
                btnOk.Command = _deliveryVehiclesViewModel.UpdateDeliveryVehicleCommand;
            }
            else
            {
                btnOk.Command = _deliveryVehiclesViewModel.SaveDeliveryVehicleCommand;
            }

            // These handlers stay attached until this window closes, however it is closed.
            _deliveryVehiclesViewModel.eventOpenServiceTypeForm += new DeliveryVehiclesViewModel.dlgtOpenServiceTypeForm(DeliveryVehiclesViewModel_eventOpenServiceTypeForm);
            _deliveryVehiclesViewModel.eventOpenMandatoryFieldsForm += new DeliveryVehiclesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryVehiclesViewModel_eventOpenMandatoryFieldsForm);
            _deliveryVehiclesViewModel.eventCloseAddForm += new DeliveryVehiclesViewModel.dlgtCloseAddForm(DeliveryVehiclesViewModel_eventCloseAddForm);

            this.Loaded += new RoutedEventHandler(WindowLoaded);
            this.Closed += new EventHandler(DeliveryVehicle_Closed);
        }

        private void DeliveryVehicle_Closed(object sender, EventArgs e)
        {
            // Each -= builds a new delegate, which matches the attached one because delegates
            // compare by target and method; removing a handler that is already gone does nothing.
            _deliveryVehiclesViewModel.eventOpenServiceTypeForm -= new DeliveryVehiclesViewModel.dlgtOpenServiceTypeForm(DeliveryVehiclesViewModel_eventOpenServiceTypeForm);
            _deliveryVehiclesViewModel.eventOpenMandatoryFieldsForm -= new DeliveryVehiclesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryVehiclesViewModel_eventOpenMandatoryFieldsForm);
            _deliveryVehiclesViewModel.eventCloseAddForm -= new DeliveryVehiclesViewModel.dlgtCloseAddForm(DeliveryVehiclesViewModel_eventCloseAddForm);
        }

        private void DeliveryVehiclesViewModel_eventOpenServiceTypeForm()
        {
            ServiceTypes serviceTypes = new ServiceTypes();
            serviceTypes.Owner = this;
            // ShowDialog blocks until the service-type list closes, so the flag below is set after
            // that list closes, whether or not anything in it was changed.
            serviceTypes.ShowDialog();
            _deliveryVehiclesViewModel.IsServiceTypeChanged = true;
        }

        private void DeliveryVehiclesViewModel_eventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            // A null DialogResult or a true one leaves IsCancel false; only an explicit false
            // result cancels.
            if (mandatoryFields.DialogResult != null)
            {
                if ((bool)mandatoryFields.DialogResult == false)
                {
                    _deliveryVehiclesViewModel.IsCancel = true;
                    return;
                }
            }
            _deliveryVehiclesViewModel.IsCancel = false;
        }

        /// <summary>
        /// Only the first two events are removed here; the Closed handler removes all three.
        /// </summary>
        private void DeliveryVehiclesViewModel_eventCloseAddForm()
        {
            _deliveryVehiclesViewModel.eventOpenServiceTypeForm -= new DeliveryVehiclesViewModel.dlgtOpenServiceTypeForm(DeliveryVehiclesViewModel_eventOpenServiceTypeForm);
            _deliveryVehiclesViewModel.eventOpenMandatoryFieldsForm -= new DeliveryVehiclesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryVehiclesViewModel_eventOpenMandatoryFieldsForm);
            // Close raises Closed, whose handler also removes eventCloseAddForm.
            this.Close();
        }
    }
}
