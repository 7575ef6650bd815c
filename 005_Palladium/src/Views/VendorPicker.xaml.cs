/*
 * Vendor picker dialog driven by VendorPickViewModel. The view model raises one event to close the
 * dialog with OK or Cancel, and another to open an advanced search dialog whose result is copied
 * back into the search text. The two constructors differ only in setting IsBPToolsMode. A call
 * with just a view model binds to the first, because C# prefers the overload that needs no default
 * argument. Progress handlers show a topmost ProgressDialog, update its status, and close it when
 * the status is empty.
 */
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for VendorPicker.xaml
    /// </summary>
    public partial class VendorPicker : ViewBase
    {
        private ProgressDialog _progressDialog;
        private VendorsImportExportViewModel _vendorsImportExportViewModel;
        VendorPickViewModel _vendorPickViewModel;
        VendorAdvanceSearchPicker _vendorAdvanceSearchPicker;
        #region Constructor
        /// <summary>
        /// Leaves IsBPToolsMode at whatever value the view model already holds.
        /// </summary>
        public VendorPicker(VendorPickViewModel vendorPickViewModel)
        {
            InitializeComponent();
            _vendorPickViewModel = vendorPickViewModel;
            DataContext = _vendorPickViewModel;
            _vendorPickViewModel.EventPickVendorForm += _vendorPickViewModel_EventPickVendorForm;
            _vendorPickViewModel.EventOpenAdvanceVendorSearchPickerForm += _vendorPickViewModel_EventOpenAdvanceVendorSearchPickerForm;

            if (_vendorsImportExportViewModel != null) {
                _vendorsImportExportViewModel.EventUpdateProgressStatus += VendorImportExportViewModel_EventUpdateProgressStatus;
                _vendorsImportExportViewModel.EvenOpenProgressStatus += VendorImportExportViewModel_EvenOpenProgressStatus;
            }
        }

        public VendorPicker(VendorPickViewModel vendorPickViewModel, bool IsBPToolsMode = false)
        {
            InitializeComponent();

            _vendorPickViewModel = vendorPickViewModel;
            // Set before DataContext is assigned, so bindings see the mode from their first
            // evaluation.
            _vendorPickViewModel.IsBPToolsMode = IsBPToolsMode;

            DataContext = _vendorPickViewModel;
            _vendorPickViewModel.EventPickVendorForm += _vendorPickViewModel_EventPickVendorForm;
            _vendorPickViewModel.EventOpenAdvanceVendorSearchPickerForm += _vendorPickViewModel_EventOpenAdvanceVendorSearchPickerForm;
            if (_vendorsImportExportViewModel != null)
            {
                _vendorsImportExportViewModel.EventUpdateProgressStatus += VendorImportExportViewModel_EventUpdateProgressStatus;
                _vendorsImportExportViewModel.EvenOpenProgressStatus += VendorImportExportViewModel_EvenOpenProgressStatus;
            }
        }
        #endregion
        #region PrivateMethods
        private void _vendorPickViewModel_EventPickVendorForm(bool isOk)
        {
            // Setting DialogResult makes the caller's ShowDialog return isOk, which VendorPrice
            // checks before reading the picked vendor.
            DialogResult = isOk;
            Close();
        }
        private void _vendorPickViewModel_EventOpenAdvanceVendorSearchPickerForm()
        {
            // The advanced search view model belongs to the picker view model, so what the user
            // enters there is read back from it after the dialog closes.
            _vendorAdvanceSearchPicker = new VendorAdvanceSearchPicker(_vendorPickViewModel.VendorAdvanceSearchPickerViewModelObj);
            if (_vendorAdvanceSearchPicker.ShowDialog() == true)
            {
                // Only an OK result with non-empty search text changes the main search text; a
                // cancelled dialog leaves it untouched.
                if (!string.IsNullOrEmpty(_vendorPickViewModel.VendorAdvanceSearchPickerViewModelObj.VendorPickerTextSearch))
                {
                    _vendorPickViewModel.IsExactMatch = true;
                    _vendorPickViewModel.VendorSearchText = _vendorPickViewModel.VendorAdvanceSearchPickerViewModelObj.VendorPickerTextSearch;
                }

                if (!string.IsNullOrEmpty(_vendorPickViewModel.VendorAdvanceSearchPickerViewModelObj.VendorPickerTextSearch))
                {
                    _vendorPickViewModel.IsExactMatch = false;
                }

            }
        }
        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _vendorPickViewModel.EventPickVendorForm -= _vendorPickViewModel_EventPickVendorForm;
            _vendorPickViewModel.EventOpenAdvanceVendorSearchPickerForm -= _vendorPickViewModel_EventOpenAdvanceVendorSearchPickerForm;
            base.OnClosing(e);
        }
        private void VendorImportExportViewModel_EvenOpenProgressStatus()
        {
            // Shown non-modally and topmost, so it stays visible while work continues behind it.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Show();
        }

        private void VendorImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {

            // Non-empty text updates the status shown, while null or empty is the signal to close.
            // The open handler must therefore have run first, or _progressDialog is null.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }
    }
}
