/*
 * Hosts a document picker dialog and answers three requests from its view model: close with a
 * result, open an advanced search dialog, or open a vendor picker. Both child dialogs are built
 * around view model objects that the picker's view model already holds, so whatever the user
 * enters there stays on those objects. The constructor attaches the three handlers and OnClosing
 * detaches them.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for RepairDocumentPicker.xaml
    /// </summary>
    public partial class RepairDocumentPicker : ViewBase
    {
        #region Declarations
        private RepairDocumentPickerViewModel _repairDocumentPickerViewModel;
        /// <summary>
        /// Hold the most recently opened child dialogs; each request creates a new one.
        /// </summary>
        VendorPicker _vendorPicker;
        DocumentAdvanceSearchPicker _documentAdvanceSearchPicker;
        #endregion

        #region Constructor
        public RepairDocumentPicker(RepairDocumentPickerViewModel repairDocumentPickerViewModel)
        {
            InitializeComponent();
            _repairDocumentPickerViewModel = repairDocumentPickerViewModel;
            DataContext = _repairDocumentPickerViewModel;
            _repairDocumentPickerViewModel.EventPickDocumentForm += new RepairDocumentPickerViewModel.DlgtPickDocumentForm(_repairDocumentPickerViewModel_EventPickDocumentForm);
            _repairDocumentPickerViewModel.EventOpenAdvanceSerachForm += new RepairDocumentPickerViewModel.DlgtOpenAdvanceSerachForm(_assetViewModel_EventOpenAdvanceSerachForm);
            _repairDocumentPickerViewModel.EventOpenVendorPickerForm += new RepairDocumentPickerViewModel.DlgtOpenVendorPickerForm(_assetViewModel_EventOpenVendorPickerForm);
        }
        /// <summary>
        /// The search dialog's result is not used; its changes reach the picker only through the
        /// shared DocumentAdvanceSearchPickerViewModelObj.
        /// </summary>
        private void _assetViewModel_EventOpenAdvanceSerachForm()
        {
            _documentAdvanceSearchPicker = new DocumentAdvanceSearchPicker(_repairDocumentPickerViewModel.DocumentAdvanceSearchPickerViewModelObj);
            if (_documentAdvanceSearchPicker.ShowDialog() == true)
            {
            }
        }
        /// <summary>
        /// On OK the picked vendor number is shown in VendorNameLabel; on cancel the label keeps
        /// its old value.
        /// </summary>
        private void _assetViewModel_EventOpenVendorPickerForm()
        {
            _vendorPicker = new VendorPicker(_repairDocumentPickerViewModel.VendorPickViewModelObj);
            if (_vendorPicker.ShowDialog() == true)
            {
                _repairDocumentPickerViewModel.VendorNameLabel = _repairDocumentPickerViewModel.VendorPickViewModelObj.VendNumberPicked;
            }
        }
        private void _repairDocumentPickerViewModel_EventPickDocumentForm(bool isOk)
        {
            // The value from the view model is what the opener's ShowDialog call returns.
            this.DialogResult = isOk;
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing the handlers stops the view model from referencing this closed window.
            _repairDocumentPickerViewModel.EventPickDocumentForm -= new RepairDocumentPickerViewModel.DlgtPickDocumentForm(_repairDocumentPickerViewModel_EventPickDocumentForm);
            _repairDocumentPickerViewModel.EventOpenAdvanceSerachForm -= new RepairDocumentPickerViewModel.DlgtOpenAdvanceSerachForm(_assetViewModel_EventOpenAdvanceSerachForm);
            _repairDocumentPickerViewModel.EventOpenVendorPickerForm -= new RepairDocumentPickerViewModel.DlgtOpenVendorPickerForm(_assetViewModel_EventOpenVendorPickerForm);
            base.OnClosing(e);
        }
        #endregion

        #region Functions
        #endregion
    }
}
