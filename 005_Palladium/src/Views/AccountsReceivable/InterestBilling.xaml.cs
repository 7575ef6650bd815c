/*
 * Hosts the interest billing screen. The window creates its own InterestBillingViewModel and turns
 * that view model's events into windows: a tax code picker, a service-item inventory picker, an
 * invoice notes editor, a detail window that shares the same view model, and a non-modal sales
 * form. Modal pickers write a single value back into the view model, and only when the dialog
 * returns true. A grid display-text handler blanks decimal cells on rows that have no Number and
 * reformats the CustomInvAmount column.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for InterestBilling.xaml
    /// </summary>
    public partial class InterestBilling : ViewBase
    {
        /// <summary>
        /// Created here rather than passed in, then handed on to InterestBillingView so both
        /// windows read and write the same state.
        /// </summary>
        private InterestBillingViewModel _interestBillingViewModel;
        /// <summary>
        /// Replaced with a new window each time the view model asks for the detail view.
        /// </summary>
        private InterestBillingView _interestBillingView;
        /// <summary>
        /// Recreated every time the notes editor opens, so no edits carry over between openings.
        /// </summary>
        private InvoiceNotesViewModel _invoiceNotesViewModel;
        public InterestBilling()
        {
            InitializeComponent();
            _interestBillingViewModel = new InterestBillingViewModel();
            this.DataContext = _interestBillingViewModel;

            // The view model requests each dialog by raising one of these events; this window owns
            // creating and showing them.
            _interestBillingViewModel.EventOpenTaxCodePicker += InterestBillingViewModel_EventOpenTaxCodePicker;
            _interestBillingViewModel.EventOpenInventoryPicker += InterestBillingViewModel_EventOpenInventoryPicker;
            _interestBillingViewModel.EventCloseInterestBillingForm += InterestBillingViewModel_EventCloseInterestBillingForm;
            _interestBillingViewModel.EventOpenInvoiceNotes += InterestBillingViewModel_EventOpenInvoiceNotes;
            _interestBillingViewModel.EventOpenInterestBillingView += _interestBillingViewModel_EventOpenInterestBillingView;
            _interestBillingViewModel.EventOpenSalesPickerForm += InterestBillingViewModel_EventOpenSalesPickerForm;
        }
        private void _interestBillingViewModel_EventOpenInterestBillingView()
        {
            // The same view model instance is passed in, so changes made in the detail window are
            // already present here once ShowDialog returns.
            _interestBillingView = new InterestBillingView(_interestBillingViewModel);
            _interestBillingView.ShowDialog();
        }
        private void InterestBillingViewModel_EventOpenInvoiceNotes()
        {
            _invoiceNotesViewModel = new InvoiceNotesViewModel();
            // Seeds the editor with the notes currently held by the billing view model.
            _invoiceNotesViewModel.InvoiceNotes = _interestBillingViewModel.InvoiceNotes;

            var invoiceNotes = new InvoiceNotes(_invoiceNotesViewModel);
            var result = invoiceNotes.ShowDialog();
            // ShowDialog returns bool?, and only an explicit true counts as accepted.
            if (result == true)
            {
                // An accepted but empty text leaves the existing notes unchanged rather than
                // clearing them.
                if (!string.IsNullOrEmpty(_invoiceNotesViewModel.InvoiceNotes))
                {
                    _interestBillingViewModel.InvoiceNotes = _invoiceNotesViewModel.InvoiceNotes;

                }
            }
            else
            {
                // Any result other than true, whether false or null, sets the notes to null, so
                // cancelling discards the existing notes as well as the edit.
                _interestBillingViewModel.InvoiceNotes = null;
            }
        }
        private void InterestBillingViewModel_EventOpenInventoryPicker()
        {
            // The picker is limited to service-type inventory, and InitializeData(true) loads its
            // data before the window is shown.
            var inventoryPickerViewModel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.ServiceType, "", "", false, "REGULAR", "", false, false, "", false, false);
            inventoryPickerViewModel.InitializeData(true);
            var inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
            var result = inventoryPicker.ShowDialog();
            if (result == true)
            {
                // Only the part number of the chosen item is stored, as ServiceItem.
                _interestBillingViewModel.ServiceItem = inventoryPickerViewModel.SelectedInventoryItem.PartNumber;
            }
        }

        private void InterestBillingViewModel_EventOpenTaxCodePicker()
        {
            var taxCodePickerViewModel = new TaxCodePickerViewModel();
            var taxCodePicker = new TaxCodePicker(taxCodePickerViewModel);
            var result = taxCodePicker.ShowDialog();
            if (result == true)
            {
                // Only the tax code string is copied from the selected row.
                _interestBillingViewModel.TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
            }
        }
        private void InterestBillingViewModel_EventCloseInterestBillingForm()
        {
            // Closing here runs OnClosing, which detaches the view model handlers.
            this.Close();
        }
        private void InterestBillingViewModel_EventOpenSalesPickerForm(ViewModels.AccountsReceivable.SalesViewModel salesViewModel)
        {
            var sales = new Sales(salesViewModel);
            // Show is non-modal, so the sales window stays open on its own and this method returns
            // at once.
            sales.Show();
        }
        /// <summary>
        /// Handlers are removed before base.OnClosing so the view model no longer calls into this
        /// window once it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _interestBillingViewModel.EventOpenTaxCodePicker -= InterestBillingViewModel_EventOpenTaxCodePicker;
            _interestBillingViewModel.EventOpenInventoryPicker -= InterestBillingViewModel_EventOpenInventoryPicker;
            _interestBillingViewModel.EventCloseInterestBillingForm -= InterestBillingViewModel_EventCloseInterestBillingForm;
            _interestBillingViewModel.EventOpenInvoiceNotes -= InterestBillingViewModel_EventOpenInvoiceNotes;
            _interestBillingViewModel.EventOpenInterestBillingView -= _interestBillingViewModel_EventOpenInterestBillingView;
            base.OnClosing(e);
        }
        private void GridControl_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Compares the CLR type name, so only columns typed exactly as decimal are handled; a
            // decimal? column reports "Nullable`1" and is skipped.
            if (e.Column.FieldType.Name == "Decimal")
            {
                if (e.Row != null)
                {
                    // The cast assumes every grid row is a CustomerTransactionEntity. A row with
                    // an empty Number shows blank text in all of its decimal columns.
                    if (string.IsNullOrEmpty(((Entities.CustomerTransactionEntity)e.Row).Number))
                    {
                        e.DisplayText = string.Empty;
                        return;
                    }

                    else
                    {
                        if (e.Column.FieldName == "CustomInvAmount")
                        {
                            // The current display text is parsed back and reformatted to keep up
                            // to four decimals, dropping trailing zeros: 1234.5000 becomes
                            // "1,234.5" and 0 becomes "0".
                            decimal val = decimal.Parse(e.DisplayText);
                            e.DisplayText = val.ToString("#,##0.####");
                        }

                    }
                }
            }
        }
    }
}
