/*
 * Lets the user pick how the POS sale proceeds by handling the dashboard view model's transaction
 * commands while this window is open. Each handler either sets a mode flag on the shared view
 * model or opens the sales-document picker modally over this window, then passes the picked number
 * back to the view model. The window closes after a mode change or a successful pick, and a
 * cancelled picker leaves it open. Handlers are attached in the constructor and detached when
 * closing begins.
 */
namespace Palladium.PointOfSale
{
    using System.ComponentModel;
    using System.Windows;
    using Palladium.Common.Enums;
    using Palladium.ViewModels;
    using Palladium.ViewModels.PointOfSale;

    /// <summary>
    /// The POS document type: a new invoice, order, quote or lay-by switches the mode of the sale;
    /// Convert picks an open order, quote or lay-by and loads it for conversion; Adjust picks one
    /// and loads it for editing (EditAdjustDocument asks for an authorizing user where the
    /// logged-in user may not adjust that kind: Invoice stands for orders, CreaditNote for
    /// lay-bys, Quote for quotes there).
    /// </summary>
    public partial class TransactionMode : Palladium.Views.ViewBase
    {
        /// <summary>
        /// The caller's dashboard view model; mode flags and picker dates written here stay on it
        /// after this window closes.
        /// </summary>
        private readonly POSDashboardViewModel _posDashboardViewModel;

        public TransactionMode(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posDashboardViewModel;
            DataContext = _posDashboardViewModel;

            // Every subscription added here needs a matching removal in OnClosing, or the view
            // model keeps a reference to the closed window and can still call Close on it.
            _posDashboardViewModel.EventTransactionOpenInvoiceCommand += OpenInvoice;
            _posDashboardViewModel.EventTransactionOpenOrderCommand += OpenOrder;
            _posDashboardViewModel.EventTransactionOpenQuoteCommand += OpenQuote;
            _posDashboardViewModel.EventTransactionOpenLaybyCommand += OpenLayby;
            _posDashboardViewModel.EventTransactionOpenConvertOrderCommand += ConvertOrder;
            _posDashboardViewModel.EventTransactionOpenConvertQuoteCommand += ConvertQuote;
            _posDashboardViewModel.EventTransactionOpenConvertLaybyCommand += ConvertLayby;
            _posDashboardViewModel.EventOpenAdjustingDocumentCommand += AdjustDocument;
        }

        private void OpenInvoice()
        {
            // Setting the flag switches the sale's mode through the view model's property; no
            // document is picked on this path.
            _posDashboardViewModel.IsInvoiceChecked = true;
            Close();
        }

        private void OpenOrder()
        {
            _posDashboardViewModel.IsOrderChecked = true;
            Close();
        }

        private void OpenQuote()
        {
            _posDashboardViewModel.IsQuoteChecked = true;
            Close();
        }

        private void OpenLayby()
        {
            _posDashboardViewModel.IsLBChecked = true;
            Close();
        }

        private void ConvertOrder() => Convert(SalesDocPickerTypeToFind.POSSalesOrder);

        private void ConvertQuote() => Convert(SalesDocPickerTypeToFind.POSUnconvertedQuote);

        private void ConvertLayby() => Convert(SalesDocPickerTypeToFind.POSLayBy);

        private void Convert(SalesDocPickerTypeToFind toFind)
        {
            // Null means the picker was cancelled, so the window stays open for another choice.
            string docNumber = PickDocument(toFind, true);
            if (docNumber != null)
            {
                _posDashboardViewModel.LoadDocumentForConversion(docNumber);
                Close();
            }
        }

        private void AdjustDocument(SalesDocPickerTypeToFind documentType)
        {
            // Quote lists unconverted quotes and CreaditNote lists lay-bys; any other value,
            // Invoice included, lists sales orders. The original documentType, not toFind, is what
            // EditAdjustDocument receives.
            SalesDocPickerTypeToFind toFind = documentType == SalesDocPickerTypeToFind.Quote ? SalesDocPickerTypeToFind.POSUnconvertedQuote
                : documentType == SalesDocPickerTypeToFind.CreaditNote ? SalesDocPickerTypeToFind.POSLayBy : SalesDocPickerTypeToFind.POSSalesOrder;
            // Passing false tells the picker this is an adjustment rather than a conversion.
            string docNumber = PickDocument(toFind, false);
            if (docNumber != null)
            {
                _posDashboardViewModel.EditAdjustDocument(docNumber, documentType);
                Close();
            }
        }

        /// <summary>The document number picked, or null when the picker is cancelled.</summary>
        private string PickDocument(SalesDocPickerTypeToFind toFind, bool isConverting)
        {
            // The picker opens on the date range stored on the dashboard view model.
            var salesDocPickerViewModel = new SalesDocPickerViewModel(toFind, _posDashboardViewModel.PickerStartDate, _posDashboardViewModel.PickerEndDate, isConverting, isPOS: true);
            // Owner = this keeps the picker above this window, and a null ShowDialog result counts
            // as a cancel.
            bool isOk = new SalesDocPickerPOS(salesDocPickerViewModel) { Owner = this }.ShowDialog() ?? false;
            // Dates are copied back whether or not a document was picked, so the next picker opens
            // on the range the user last used.
            _posDashboardViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _posDashboardViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;
            return isOk ? salesDocPickerViewModel.PickedDocNumber : null;
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removes each handler attached in the constructor before base closing runs, so no
            // later command reaches this window.
            _posDashboardViewModel.EventTransactionOpenInvoiceCommand -= OpenInvoice;
            _posDashboardViewModel.EventTransactionOpenOrderCommand -= OpenOrder;
            _posDashboardViewModel.EventTransactionOpenQuoteCommand -= OpenQuote;
            _posDashboardViewModel.EventTransactionOpenLaybyCommand -= OpenLayby;
            _posDashboardViewModel.EventTransactionOpenConvertOrderCommand -= ConvertOrder;
            _posDashboardViewModel.EventTransactionOpenConvertQuoteCommand -= ConvertQuote;
            _posDashboardViewModel.EventTransactionOpenConvertLaybyCommand -= ConvertLayby;
            _posDashboardViewModel.EventOpenAdjustingDocumentCommand -= AdjustDocument;

            base.OnClosing(e);
        }
    }
}
