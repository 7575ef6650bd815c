/*
 * Vendor advance search picker whose view model closes it by raising EventPickVendorAdvanceForm
 * with the result. The handler is detached when the window closes.
 */
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for VendorAdvanceSearchPicker.xaml
    /// </summary>
    public partial class VendorAdvanceSearchPicker : ViewBase
    {
        /// <summary>
        /// View model supplied by the caller, also used as the DataContext.
        /// </summary>
        private VendorAdvanceSearchPickerViewModel _vendorAdvanceSearchPickerViewModel;

        public VendorAdvanceSearchPicker(VendorAdvanceSearchPickerViewModel vendorAdvanceSearchPickerViewModel)
        {
            InitializeComponent();
            _vendorAdvanceSearchPickerViewModel = vendorAdvanceSearchPickerViewModel;
            this.DataContext = _vendorAdvanceSearchPickerViewModel;
            _vendorAdvanceSearchPickerViewModel.EventPickVendorAdvanceForm += _vendorAdvanceSearchPickerViewModel_EventPickVendorAdvanceForm;
        }

        #region Private Method

        /// <summary>
        /// isOk becomes the value ShowDialog returns to the caller.
        /// </summary>
        private void _vendorAdvanceSearchPickerViewModel_EventPickVendorAdvanceForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        #endregion

        #region Protected Method
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching stops the view model from calling into this closed window.
            _vendorAdvanceSearchPickerViewModel.EventPickVendorAdvanceForm -= _vendorAdvanceSearchPickerViewModel_EventPickVendorAdvanceForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
