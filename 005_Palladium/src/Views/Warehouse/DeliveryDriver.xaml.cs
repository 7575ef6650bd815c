/*
 * Dialog for adding or editing one delivery driver, bound to a view model it shares with the
 * caller, so values entered here land directly in that view model. The OK button runs the view
 * model's update or save command depending on the edit flag. The view model then drives the dialog
 * through three events: open the service types window, open the mandatory fields window, and
 * close. Handlers are attached in the constructor and detached when the window closes, so the
 * shared view model stops calling into a closed window.
 */
using DevExpress.Xpf.Core;
using Palladium.ViewModels;
using System.Collections.Generic;
using System.Windows;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for DeliveryDriver.xaml
    /// </summary>
    public partial class DeliveryDriver : ViewBase
    {
        #region <-- Fields -->
        /// <summary>
        /// The caller's own instance, not a copy; this dialog writes the IsServiceTypeChanged and
        /// IsCancel flags back into it.
        /// </summary>
        DeliveryViewModel _deliveryViewModel;
        #endregion

        #region <-- Constructor -->
        public DeliveryDriver(DeliveryViewModel deliveryViewModel, bool isEdit)
        {
            InitializeComponent();
            _deliveryViewModel = deliveryViewModel;
            this.DataContext = deliveryViewModel;

            //Set event on click
            if (isEdit)
                btnOk.Command = _deliveryViewModel.UpdateDeliveryDriverCommand;
            else
                btnOk.Command = _deliveryViewModel.SaveDeliveryDriverCommand;
            // The Closed handler below removes all three of these, and removing one that is
            // already gone does nothing.
            _deliveryViewModel.eventOpenServiceTypeForm += new DeliveryViewModel.dlgtOpenServiceTypeForm(DeliveryViewModel_eventOpenServiceTypeForm);
            _deliveryViewModel.eventOpenMandatoryFieldsForm += new DeliveryViewModel.dlgtOpenMandatoryFieldsForm(DeliveryViewModel_eventOpenMandatoryFieldsForm);
            _deliveryViewModel.eventCloseAddForm += new DeliveryViewModel.dlgtCloseAddForm(DeliveryViewModel_eventCloseAddForm);
            Loaded += WindowLoaded;
            Closed += (s, e) =>
            {
                _deliveryViewModel.eventOpenServiceTypeForm -= DeliveryViewModel_eventOpenServiceTypeForm;
                _deliveryViewModel.eventOpenMandatoryFieldsForm -= DeliveryViewModel_eventOpenMandatoryFieldsForm;
                _deliveryViewModel.eventCloseAddForm -= DeliveryViewModel_eventCloseAddForm;
            };
        }
        #endregion

        #region <-- Functions -->
        private void DeliveryViewModel_eventOpenServiceTypeForm()
        {
            var serviceTypesForm = new ServiceTypes()
            {
                Owner = this
            };
            // ShowDialog blocks until the service types window closes; the flag is then set true
            // however that window was closed.
            serviceTypesForm.ShowDialog();
            _deliveryViewModel.IsServiceTypeChanged = true;
        }


        private void DeliveryViewModel_eventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            // DialogResult false gives IsCancel true. True, or null when the window closed without
            // setting a result, gives IsCancel false.
            if (mandatoryFields.DialogResult == false)
                _deliveryViewModel.IsCancel = true;
            else
                _deliveryViewModel.IsCancel = false;
        }

        private void DeliveryViewModel_eventCloseAddForm()
        {
            // Close then raises Closed, whose handler removes all three handlers, including this
            // one.
            _deliveryViewModel.eventOpenServiceTypeForm -= DeliveryViewModel_eventOpenServiceTypeForm;
            _deliveryViewModel.eventOpenMandatoryFieldsForm -= DeliveryViewModel_eventOpenMandatoryFieldsForm;
            this.Close();
        }
        #endregion
    }
}
