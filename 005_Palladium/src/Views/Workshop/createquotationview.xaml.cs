/*
 * Sets up the quotation editing window: the injected view model becomes the DataContext, and the
 * window closes itself when the view model raises its close event. The rest is grid handling.
 * Decimal cells are reformatted for display. The description editor gets a spell checker. Before
 * any cell opens for editing, a chain of checks cancels the edit based on the customer name, the
 * conversion flags, the transaction type, whether the selected line has a number, and whether the
 * asset is internal.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.Workshop;
using Palladium.Views.ReportViewer;
using System;
using System.Windows;


namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for CreateQuotationView.xaml
    /// </summary>
    public partial class CreateQuotationView : ViewBase
    {
       /// <summary>
       /// Kept so the grid handlers can read the view model's state when deciding what to show or
       /// allow.
       /// </summary>
       CreateQuotationViewViewModel _createQuotationViewViewModel;
        public CreateQuotationView(CreateQuotationViewViewModel createQuotationViewViewModel)
        {
            InitializeComponent();
            _createQuotationViewViewModel = createQuotationViewViewModel;
            DataContext = _createQuotationViewViewModel;
            _createQuotationViewViewModel.EventCloseForm += _createQuotationViewViewModel_EventCloseForm;
        }
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Blanks every decimal cell on rows with no Number. Quantities show up to four decimals
        /// with grouping (1234.5 shows as "1,234.5"). Price always keeps two decimals (1234.5 shows
        /// as "1,234.50", 2.123456 as "2.1235").
        /// </summary>
        private void QuoteGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (string.IsNullOrEmpty(((Entities.SalesEntity)e.Row).Number))
                {
                    e.DisplayText = string.Empty;
                    return;
                }
                if (e.Column.FieldName == "Qty" || e.Column.FieldName == "JobQty" || e.Column.FieldName == "UsedQty" || e.Column.FieldName == "InvoicedQty") {
                    // This parses the grid's current display text, so that text must read as a
                    // number in the current culture.
                    decimal value = decimal.Parse(e.DisplayText);
                    e. DisplayText = value.ToString("#,##0.####");
                } else
                    if (e.Column.FieldName == "Price")
                    {
                        decimal value = decimal.Parse(e.DisplayText);
                        e.DisplayText = value.ToString("#,0.00##");
                    }
            }
        }
        /// <summary>
        /// The spell checker is attached each time a Description editor is shown, because the
        /// active editor instance can differ between edits.
        /// </summary>
        private void QuotationGrid_ShownEditor(object sender, EditorEventArgs e)
        {
            try
            {
                if (e.Column.FieldName == "Description")
                { CommonFunctions.SetupSpellChecker(QuotationGrid.ActiveEditor); }

            }
            catch (Exception exp)
            {
                throw exp;
            }
        }
        /// <summary>
        /// Each check cancels the edit and returns, so an earlier rule always wins over a later
        /// one.
        /// </summary>
        private void QuotationGrid_BeforeEdit(object sender, ShowingEditorEventArgs e)
        {
            if (_createQuotationViewViewModel.CustomerName.Length == 0)
            { e.Cancel = true; return; }

            // InvoicedQty and UsedQty stay locked on lines that were not added during a
            // Quote-to-PJB or PJB-to-IJB conversion.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.InvoicedQty) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.UsedQty))
            {
                if (!_createQuotationViewViewModel.SelectedProcessDocDTEntity.IsNewInConvert)
                {
                    if (_createQuotationViewViewModel.IsQuoteToPJB || _createQuotationViewViewModel.IsPJBToIJB)
                    {
                        e.Cancel = true; return;
                    }
                }
            }
            // Until the selected line has a Number, only the Number column is editable. This check
            // reads the selected entity rather than e.Row.
            if (string.IsNullOrEmpty(Convert.ToString(_createQuotationViewViewModel.SelectedProcessDocDTEntity.Number)) ||
                string.IsNullOrWhiteSpace(Convert.ToString(_createQuotationViewViewModel.SelectedProcessDocDTEntity.Number)))
            {
                if (e.Column.FieldName != "Number")
                { e.Cancel = true; return; }
            }
            // These columns are never edited by hand in this grid.
            if (e.Column.FieldName == "Location" || e.Column.FieldName == "MarginPercentage"|| e.Column.FieldName == "Tax" || e.Column.FieldName == "Amount")
            { e.Cancel = true; return; }           
            
            // Qty is editable only on a Quote and JobQty only on a PJB.
            if (e.Column.FieldName == "Qty" || e.Column.FieldName == "JobQty")
            {
                if (e.Column.FieldName == "Qty" && _createQuotationViewViewModel._transactionType != WSTransactionType.Quote)
                { e.Cancel = true; return; }
                if (e.Column.FieldName == "JobQty" && _createQuotationViewViewModel._transactionType != WSTransactionType.PJB)
                { e.Cancel = true; return; }
            }
            // The view model is notified as the UsedQty editor opens, before any value is entered.
            if (e.Column.FieldName == "UsedQty") {
                _createQuotationViewViewModel.UsedQtyChanged();
            }
            if (_createQuotationViewViewModel.InternalAssetInfo.IsInternalAsset)
            {
                if (_createQuotationViewViewModel._transactionType == WSTransactionType.Workshop ||
                    _createQuotationViewViewModel._transactionType == WSTransactionType.PJB ||
                    _createQuotationViewViewModel._transactionType == WSTransactionType.Quote)
                {
                    // For internal assets, the line's price is cleared instead of edited. The
                    // index is zero-based, so LineNumber 3 clears index 2.
                    if (e.Column.FieldName == "Price" || e.Column.FieldName == "DiscountPercentage")
                    {
                        _createQuotationViewViewModel.ClearPrice(((Entities.SalesEntity)e.Row).LineNumber - 1,false);
                        e.Cancel = true;
                        return;
                    }
                }
            }
        }
        private void _createQuotationViewViewModel_EventCloseForm()
        {
            this.Close();
        }
    }
}
