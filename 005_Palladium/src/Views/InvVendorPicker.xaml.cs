/*
 * Vendor picker bound to a view model supplied by the caller. The view model uses two events: one
 * to open the vendor price dialog and learn its outcome, and one to close the picker.
 */
using Palladium.CustomControls;
using Palladium.ViewModels;
using System;
using System.ComponentModel;

namespace Palladium.Views
{
    public partial class InvVendorPicker : ViewBase
    {
        InvVendorPickerViewModel _invVendorPickerViewModel;
        public InvVendorPicker(InvVendorPickerViewModel invVendorPickerViewModel)
        {
            InitializeComponent();
            _invVendorPickerViewModel = invVendorPickerViewModel;
            _invVendorPickerViewModel.EventOpenVendorPrice += _invVendorPickerViewModel_EventOpenVendorPrice;
            _invVendorPickerViewModel.eventCloseForm += _invVendorPickerViewModel_eventCloseForm;
            this.DataContext = _invVendorPickerViewModel;
        }

        private bool _invVendorPickerViewModel_EventOpenVendorPrice(VendorPriceViewModel vendorPriceViewModel)
        {
            // Owner ties the price dialog to this picker; a null or false result from ShowDialog
            // both yield false.
            bool? status = new VendorPrice(vendorPriceViewModel) { Owner =this}.ShowDialog();
            if (status == true)
            {
                return true;
            }
            return false;
        }
        void _invVendorPickerViewModel_eventCloseForm()
        {
            // The result is true only when a vendor number was picked; null or empty gives false.
            this.DialogResult = !String.IsNullOrEmpty(_invVendorPickerViewModel.invVendNumberPicked);
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            _invVendorPickerViewModel.EventOpenVendorPrice -= _invVendorPickerViewModel_EventOpenVendorPrice;
            base.OnClosing(e);
        }
    }
}
