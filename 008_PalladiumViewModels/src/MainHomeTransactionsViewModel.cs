/*
 * Loads the document list shown on each transaction tab of the home screen and raises events that
 * ask the owner to open a chosen document. Changing the tab runs TabChange, which turns the tab
 * index into a DocumentTransaction, stores it in _transactioType and reloads rows dated from
 * thirty days before the session date. The reload always replaces TransactionDocsData. Where the
 * user holds the matching rights, it also fills Amount and FormattedAmount on each row and copies
 * the rows into that tab's own collection. Opening a row later reads the same _transactioType to
 * decide which event to raise, so opening depends on the tab that was last loaded.
 */
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.CustomControls;
using preferences = NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using System;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View model behind the home screen's transaction tabs; each collection below backs one tab,
    /// and TransactionDocsData always holds the rows of the most recent load.
    /// </summary>
    public class MainHomeTransactionsViewModel : BaseViewModel
    {
        #region Data Members

        /// <summary>
        /// Data source for the tab rows, created once in the constructor and reused by every
        /// reload.
        /// </summary>
        private MainHomeTransactionsDB _mainHomeTransactionsDB;

        /// <summary>
        /// Backing field for the bound tab index; it starts at 0, so the first load uses the
        /// DocumentTransaction member whose value is 0.
        /// </summary>
        private int _selectTabItem;
        /// <summary>
        /// Tab type from the last TabChange or constructor call; OpenSalesPurchaseDocument reads it
        /// to pick the purchase or sales document kind.
        /// </summary>
        private DocumentTransaction _transactioType;
        /// <summary>
        /// Rows returned by the latest load for whichever tab is selected, before they are split
        /// into a per-tab collection.
        /// </summary>
        private ObservableCollection<DisplayDocsTransEntity> _transactionDocsData;

        /// <summary>
        /// Per-tab purchase collections; each is replaced only when its tab is loaded and the user
        /// has the rights that tab checks.
        /// </summary>
        private ObservableCollection<DisplayDocsTransEntity> _purchaseInvoicesData;
        private ObservableCollection<DisplayDocsTransEntity> _purchaseOrdersData;
        private ObservableCollection<DisplayDocsTransEntity> _purchaseRequisitionsData;
        private ObservableCollection<DisplayDocsTransEntity> _purchasePaymentsData;

        /// <summary>
        /// Per-tab sales collections, refreshed under the same rule as the purchase ones.
        /// </summary>
        private ObservableCollection<DisplayDocsTransEntity> _salesInvoicesData;
        private ObservableCollection<DisplayDocsTransEntity> _salesOrdersData;
        private ObservableCollection<DisplayDocsTransEntity> _salesQuotesData;
        private ObservableCollection<DisplayDocsTransEntity> _salesReceiptsData;

        /// <summary>
        /// Rows chosen in the grids; each is read by one of the open commands, and a null selection
        /// makes that command do nothing.
        /// </summary>
        private DisplayDocsTransEntity _selectedDocument;
        private DisplayDocsTransEntity _selectedPaymentDocument;
        private DisplayDocsTransEntity _selectedReceiptDocument;

        #endregion

        #region Properties

        /// <summary>
        /// Index of the selected tab; its value must line up with the DocumentTransaction
        /// numbering, because TabChange casts it directly.
        /// </summary>
        public int SelectTabItem
        {
            get { return _selectTabItem; }
            set
            {
                _selectTabItem = value;
                RaisePropertyChanged(() => SelectTabItem);
            }
        }

        /// <summary>
        /// Setter replaces the whole collection and raises a change notice, so bindings switch to
        /// the new list and do not rely on item-level notices.
        /// </summary>
        public ObservableCollection<DisplayDocsTransEntity> TransactionDocsData
        {
            get { return _transactionDocsData; }
            set
            {
                _transactionDocsData = value;
                RaisePropertyChanged(() => TransactionDocsData);
            }
        }

        /// <summary>
        /// Holds a new collection built from the same row objects as TransactionDocsData, so edits
        /// to a row show in both lists.
        /// </summary>
        public ObservableCollection<DisplayDocsTransEntity> PurchaseInvoicesData
        {
            get { return _purchaseInvoicesData; }
            set
            {
                _purchaseInvoicesData = value;
                RaisePropertyChanged(() => PurchaseInvoicesData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> PurchaseOrdersData
        {
            get { return _purchaseOrdersData; }
            set
            {
                _purchaseOrdersData = value;
                RaisePropertyChanged(() => PurchaseOrdersData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> PurchaseRequisitionsData
        {
            get { return _purchaseRequisitionsData; }
            set
            {
                _purchaseRequisitionsData = value;
                RaisePropertyChanged(() => PurchaseRequisitionsData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> PurchasePaymentsData
        {
            get { return _purchasePaymentsData; }
            set
            {
                _purchasePaymentsData = value;
                RaisePropertyChanged(() => PurchasePaymentsData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> SalesInvoicesData
        {
            get { return _salesInvoicesData; }
            set
            {
                _salesInvoicesData = value;
                RaisePropertyChanged(() => SalesInvoicesData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> SalesOrdersData
        {
            get { return _salesOrdersData; }
            set
            {
                _salesOrdersData = value;
                RaisePropertyChanged(() => SalesOrdersData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> SalesQuotesData
        {
            get { return _salesQuotesData; }
            set
            {
                _salesQuotesData = value;
                RaisePropertyChanged(() => SalesQuotesData);
            }
        }

        public ObservableCollection<DisplayDocsTransEntity> SalesReceiptsData
        {
            get { return _salesReceiptsData; }
            set
            {
                _salesReceiptsData = value;
                RaisePropertyChanged(() => SalesReceiptsData);
            }
        }

        /// <summary>
        /// Read by OpenSelectedDocument, which passes only its DocumentNumber on.
        /// </summary>
        public DisplayDocsTransEntity SelectedDocument
        {
            get { return _selectedDocument; }
            set
            {
                _selectedDocument = value;
                RaisePropertyChanged(() => SelectedDocument);
            }
        }

        /// <summary>
        /// Read by OpenPaymentDocument, which passes only its VendCustPayID on.
        /// </summary>
        public DisplayDocsTransEntity SelectedPaymentDocument
        {
            get { return _selectedPaymentDocument; }
            set
            {
                _selectedPaymentDocument = value;
                RaisePropertyChanged(() => SelectedPaymentDocument);
            }
        }

        /// <summary>
        /// Read by OpenReceiptDocument, which also passes only its VendCustPayID.
        /// </summary>
        public DisplayDocsTransEntity SelectedReceiptDocument
        {
            get { return _selectedReceiptDocument; }
            set
            {
                _selectedReceiptDocument = value;
                RaisePropertyChanged(() => SelectedReceiptDocument);
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// Wired in the constructor to TabChange, OpenSelectedDocument, OpenPaymentDocument and
        /// OpenReceiptDocument, in that order.
        /// </summary>
        public RelayCommand TabItemChangeCommand { get; set; }
        public RelayCommand SelectedDocumentCommand { get; set; }
        public RelayCommand SelectedPaymentDocCommand { get; set; }
        public RelayCommand SelectedReceiptDocCommand { get; set; }

        #endregion

        #region Delegates

        /// <summary>
        /// Raised with the sales document kind, which comes from the document number prefix or the
        /// tab, together with the document number itself.
        /// </summary>
        public delegate void DlgtOpenSalesDocuments(ARSalesType salesType, string documentNumber);
        public event DlgtOpenSalesDocuments EventOpenSalesDocuments;

        /// <summary>
        /// Raised for purchase tabs; invoices are told apart from debit notes by their number
        /// prefix.
        /// </summary>
        public delegate void DlgtOpenPurchaseDocuments(APPurchaseType purchaseType, string documentNumber);
        public event DlgtOpenPurchaseDocuments EventOpenPurchaseDocuments;

        /// <summary>
        /// Payment and receipt events carry the row's VendCustPayID as the journal id, not a
        /// document number.
        /// </summary>
        public delegate void DlgtOpenPaymentDocuments(long journalId);
        public event DlgtOpenPaymentDocuments EventOpenPaymentDocuments;

        public delegate void DlgtOpenReceiptDocuments(long journalId);
        public event DlgtOpenReceiptDocuments EventOpenReceiptDocuments;

        #endregion

        #region Constructor

        /// <summary>
        /// Sets up the data source, the commands and empty collections, then starts the first load
        /// for tab 0. The load is async void, so construction returns before its rows arrive.
        /// </summary>
        public MainHomeTransactionsViewModel()
        {
            _mainHomeTransactionsDB = new MainHomeTransactionsDB();

            TabItemChangeCommand = new RelayCommand(TabChange);
            SelectedDocumentCommand = new RelayCommand(OpenSelectedDocument);
            SelectedPaymentDocCommand = new RelayCommand(OpenPaymentDocument);
            SelectedReceiptDocCommand = new RelayCommand(OpenReceiptDocument);

            // Every collection starts empty and non-null, so bindings have a list before the first
            // load finishes and tabs the user cannot see stay empty.
            TransactionDocsData = new ObservableCollection<DisplayDocsTransEntity>();
            PurchaseInvoicesData = new ObservableCollection<DisplayDocsTransEntity>();
            PurchaseOrdersData = new ObservableCollection<DisplayDocsTransEntity>();
            PurchaseRequisitionsData = new ObservableCollection<DisplayDocsTransEntity>();
            PurchasePaymentsData = new ObservableCollection<DisplayDocsTransEntity>();
            SalesInvoicesData = new ObservableCollection<DisplayDocsTransEntity>();
            SalesOrdersData = new ObservableCollection<DisplayDocsTransEntity>();
            SalesQuotesData = new ObservableCollection<DisplayDocsTransEntity>();
            SalesReceiptsData = new ObservableCollection<DisplayDocsTransEntity>();

            // SelectTabItem is still 0 here, so this casts 0 to DocumentTransaction.
            _transactioType = (DocumentTransaction)SelectTabItem;
            RefershForm(_transactioType);
        }

        #endregion

        #region User Methods

        /// <summary>
        /// Runs when the tab changes. The type is stored before the reload starts, so opening a row
        /// afterwards uses the new tab's type even while its rows are still loading.
        /// </summary>
        private void TabChange()
        {
            try
            {
                _transactioType = (DocumentTransaction)SelectTabItem;
                RefershForm(_transactioType);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Async void: callers cannot await it, and two quick tab changes can overlap, with
        /// whichever finishes last setting TransactionDocsData. Any failure, including one from the
        /// awaited query, is caught below and shown in a dialog.
        /// </summary>
        private async void RefershForm(DocumentTransaction selectTabItem)
        {
            try
            {
                // Start of the thirty-day window: a session date on day 40 of a year gives day 10.
                // The tab type is passed to the query as its integer value.
                DateTime date = preferences.mSysVariables.dteSessionDate.AddDays(-30);
                var transactionDocsData = await _mainHomeTransactionsDB.GetMainHomeTransactionData((int)selectTabItem, date);
                // Replaced in every case, even when the user lacks rights for the tab and no
                // per-tab collection is filled below.
                TransactionDocsData = new ObservableCollection<DisplayDocsTransEntity>(transactionDocsData);

                // Each case checks TransactionTabs and the tab's own right. Only when both are
                // true does it set Amount and FormattedAmount on each row and copy the rows into
                // that tab's collection. DocumentTransaction values without a case only update
                // TransactionDocsData.
                switch (selectTabItem)
                {
                    case DocumentTransaction.PurchaseInvoice:
                        // If either right is false, PurchaseInvoicesData keeps the rows it held
                        // from an earlier load.
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.APPurchaseInvoices)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                // Picks the home-currency or foreign total. A row with IsForeign
                                // true, Total 100 and TotalF 80 ends with Amount 80, formatted
                                // with the row's Currency. An exception anywhere in this loop, the
                                // cast included, skips the copy below and leaves the tab's
                                // collection as it was.
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            // Copied after the loop, so the new collection holds rows whose Amount
                            // and FormattedAmount are already set.
                            PurchaseInvoicesData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Same steps as the invoice case, gated by the APPurchaseOrders right.
                    case DocumentTransaction.PurchaseOrder:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.APPurchaseOrders)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            PurchaseOrdersData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Same steps as the invoice case, gated by the APPurchaseRequisitions right.
                    case DocumentTransaction.PurchaseRequisition:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.APPurchaseRequisitions)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            PurchaseRequisitionsData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Supplier payments fill PurchasePaymentsData. These rows are opened later
                    // through SelectedPaymentDocCommand, not OpenSalesPurchaseDocument.
                    case DocumentTransaction.SupplierPayment:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.APPayments)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            PurchasePaymentsData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Same steps as the invoice case, gated by the ARSalesInvoices right.
                    case DocumentTransaction.SalesInvoice:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.ARSalesInvoices)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            SalesInvoicesData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Same steps as the invoice case, gated by the ARSalesOrders right.
                    case DocumentTransaction.SalesOrder:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.ARSalesOrders)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            SalesOrdersData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Same steps as the invoice case, gated by the ARSalesQuotes right.
                    case DocumentTransaction.SalesQuote:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.ARSalesQuotes)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            SalesQuotesData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                    // Customer receipts fill SalesReceiptsData. These rows are opened later
                    // through SelectedReceiptDocCommand.
                    case DocumentTransaction.CustomerReceipt:
                        if (CommonProperties.PL_oCurrentUser.TransactionTabs && CommonProperties.PL_oCurrentUser.ARReceipts)
                        {
                            foreach (DisplayDocsTransEntity row in TransactionDocsData)
                            {
                                if (!(bool)row.IsForeign)
                                {
                                    row.Amount = row.Total;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.Total, row.Currency);
                                }
                                else
                                {
                                    row.Amount = row.TotalF;
                                    row.FormattedAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(row.TotalF, row.Currency);
                                }
                            }

                            SalesReceiptsData = new ObservableCollection<DisplayDocsTransEntity>(TransactionDocsData);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Does nothing when no row is selected; otherwise passes the document number on to
        /// OpenSalesPurchaseDocument.
        /// </summary>
        private void OpenSelectedDocument()
        {
            try
            {
                if (SelectedDocument != null)
                {
                    OpenSalesPurchaseDocument(SelectedDocument.DocumentNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Maps _transactioType, and in some cases the number's prefix, to a document kind, then
        /// raises the sales or purchase event. With no subscriber, no event is raised. The supplier
        /// payment and customer receipt tabs have no case here.
        /// </summary>
        private void OpenSalesPurchaseDocument(string documentNumber)
        {
            try
            {
                switch (_transactioType)
                {
                    case DocumentTransaction.PurchaseInvoice:
                        if (EventOpenPurchaseDocuments != null)
                        {
                            // A purchase-invoice number starting with PI- opens as an invoice and
                            // one starting with DN- opens as a debit note; any other prefix raises
                            // nothing. A null number throws in StartsWith, and the catch below
                            // shows the error.
                            if (documentNumber.StartsWith("PI-"))
                            {
                                EventOpenPurchaseDocuments.Invoke(APPurchaseType.Invoice, documentNumber);
                            }
                            else if (documentNumber.StartsWith("DN-"))
                            {
                                EventOpenPurchaseDocuments.Invoke(APPurchaseType.DebitNote, documentNumber);
                            }
                        }
                        break;
                    // Orders and requisitions are not checked by prefix, so any number is passed
                    // on with the tab's kind.
                    case DocumentTransaction.PurchaseOrder:
                        if (EventOpenPurchaseDocuments != null)
                        {
                            EventOpenPurchaseDocuments.Invoke(APPurchaseType.Order, documentNumber);
                        }
                        break;
                    case DocumentTransaction.PurchaseRequisition:
                        if (EventOpenPurchaseDocuments != null)
                        {
                            EventOpenPurchaseDocuments.Invoke(APPurchaseType.Requisition, documentNumber);
                        }
                        break;
                    // On the sales-invoice tab, IN- opens an invoice and CN- opens a credit note;
                    // other prefixes are ignored.
                    case DocumentTransaction.SalesInvoice:
                        if (EventOpenSalesDocuments != null)
                        {
                            if (documentNumber.StartsWith("IN-"))
                            {
                                EventOpenSalesDocuments.Invoke(ARSalesType.Invoice, documentNumber);
                            }
                            else if (documentNumber.StartsWith("CN-"))
                            {
                                EventOpenSalesDocuments.Invoke(ARSalesType.CreditNote, documentNumber);
                            }
                        }
                        break;
                    // The sales-order tab holds two kinds: SO- opens an order and CR- opens a cash
                    // refund.
                    case DocumentTransaction.SalesOrder:
                        if (EventOpenSalesDocuments != null)
                        {
                            if (documentNumber.StartsWith("SO-"))
                            {
                                EventOpenSalesDocuments.Invoke(ARSalesType.Order, documentNumber);
                            }
                            else if (documentNumber.StartsWith("CR-"))
                            {
                                EventOpenSalesDocuments.Invoke(ARSalesType.CashRefund, documentNumber);
                            }
                        }
                        break;
                    // Quotes are not checked by prefix, like purchase orders.
                    case DocumentTransaction.SalesQuote:
                        if (EventOpenSalesDocuments != null)
                        {
                            EventOpenSalesDocuments.Invoke(ARSalesType.Quote, documentNumber);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Needs both a selected payment row and a subscriber; if either is missing, nothing
        /// happens.
        /// </summary>
        private void OpenPaymentDocument()
        {
            try
            {
                if (SelectedPaymentDocument != null)
                {
                    if (EventOpenPaymentDocuments != null)
                    {
                        EventOpenPaymentDocuments.Invoke(SelectedPaymentDocument.VendCustPayID);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Mirrors OpenPaymentDocument for receipts. It also passes VendCustPayID, so both events
        /// identify the entry by the same id field.
        /// </summary>
        private void OpenReceiptDocument()
        {
            try
            {
                if (SelectedReceiptDocument != null)
                {
                    if (EventOpenReceiptDocuments != null)
                    {
                        EventOpenReceiptDocuments.Invoke(SelectedReceiptDocument.VendCustPayID);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
