/*
 * Code-behind for the dialog that adds or edits one delivery route, using the view model shared
 * with the route list window. The isEdit flag picks the update or save command for OK. The view
 * model raises events to open the service type or mandatory fields dialog, and to close this
 * window. Results go back to the view model as flags it reads after raising the event.
 */
#region

using System.Collections.Generic;
using System.Windows;
using Palladium.ViewModels;

#endregion

namespace Palladium.Views.Warehouse
{
    public partial class DeliveryRoute
    {
        private DeliveryRoutesViewModel _deliveryRoutesViewModel;
        public DeliveryRoute(DeliveryRoutesViewModel deliveryRoutesViewModel, bool isEdit)
        {
            InitializeComponent();
            _deliveryRoutesViewModel = deliveryRoutesViewModel;
            DataContext = _deliveryRoutesViewModel;
            if (isEdit)
            {
                btnOk.Command = _deliveryRoutesViewModel.UpdateDeliveryRouteCommand;
            }
            else
            {
                btnOk.Command = _deliveryRoutesViewModel.SaveDeliveryRouteCommand;
            }
            // The three handlers subscribed here are all removed when the window closes,
            // however it is closed, so the shared view model keeps no reference to this window.
            _deliveryRoutesViewModel.eventOpenServiceTypeForm += new DeliveryRoutesViewModel.dlgtOpenServiceTypeForm(DeliveryRoutesViewModel_eventOpenServiceTypeForm);
            _deliveryRoutesViewModel.eventOpenMandatoryFieldsForm += new DeliveryRoutesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryRoutesViewModel_eventOpenMandatoryFieldsForm);
            _deliveryRoutesViewModel.eventCloseAddForm += new DeliveryRoutesViewModel.dlgtCloseAddForm(DeliveryRoutesViewModel_eventCloseAddForm);
            // The handler is attached before the window is shown, so it runs when the window first
            // loads.
            Loaded += new RoutedEventHandler(WindowLoaded);
            Closed += (sender, e) =>
            {
                _deliveryRoutesViewModel.eventOpenServiceTypeForm -= new DeliveryRoutesViewModel.dlgtOpenServiceTypeForm(DeliveryRoutesViewModel_eventOpenServiceTypeForm);
                _deliveryRoutesViewModel.eventOpenMandatoryFieldsForm -= new DeliveryRoutesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryRoutesViewModel_eventOpenMandatoryFieldsForm);
                _deliveryRoutesViewModel.eventCloseAddForm -= new DeliveryRoutesViewModel.dlgtCloseAddForm(DeliveryRoutesViewModel_eventCloseAddForm);
            };

        }
        void DeliveryRoutesViewModel_eventOpenServiceTypeForm()
        {
            ServiceTypes serviceTypes = new ServiceTypes();
            serviceTypes.Owner = this;
            serviceTypes.ShowDialog();
            // Set once the service type dialog returns, whatever its result.
            _deliveryRoutesViewModel.IsServiceTypeChanged = true;
        }
        void DeliveryRoutesViewModel_eventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            // Only a false dialog result marks the operation as cancelled; any other result resets
            // IsCancel to false.
            if (mandatoryFields.DialogResult == false)
            {
                _deliveryRoutesViewModel.IsCancel = true;
                return;
            }
            _deliveryRoutesViewModel.IsCancel = false;
        }
        void DeliveryRoutesViewModel_eventCloseAddForm()
        {
            // Drops two handlers before closing; the Closed handler set in the constructor then
            // removes all three.
            _deliveryRoutesViewModel.eventOpenServiceTypeForm -= new DeliveryRoutesViewModel.dlgtOpenServiceTypeForm(DeliveryRoutesViewModel_eventOpenServiceTypeForm);
            _deliveryRoutesViewModel.eventOpenMandatoryFieldsForm -= new DeliveryRoutesViewModel.dlgtOpenMandatoryFieldsForm(DeliveryRoutesViewModel_eventOpenMandatoryFieldsForm);
            Close();
        }
    }
}
