/*
 * Shows one tab per document kind (sales invoices, orders and quotes, and purchase invoices,
 * orders and quotes) for the current user within a start and end date, and lets the user open the
 * selected row. The constructor builds the grid headers, the empty collections and the commands,
 * stores the starting document kind and dates, and then loads that kind's list. Changing tabs
 * turns the tab index into a document kind and reloads only that tab's collection. Each load
 * replaces the whole collection and then fills in formatted currency text on every row. Opening a
 * row raises one of two events with a document type taken from the number prefix, so a listener
 * elsewhere does the opening. Errors are caught and shown in an error dialog that does not shut
 * the application down.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    public class SalesPurchaseDocumentsViewModel : BaseViewModel
    {
        #region DECLARATIONS

        /// <summary>
        /// Raised by the three purchase open methods with the purchase type and the document
        /// number. Each method checks for a null handler first, so with no subscriber nothing
        /// happens.
        /// </summary>
        public delegate void DlgtOpenPurchaseDocuments(APPurchaseType purchaseType, string documentNumber);
        public event DlgtOpenPurchaseDocuments EventOpenPurchaseDocuments;

        /// <summary>
        /// Raised by the three sales open methods. A null handler is checked first, just as for the
        /// purchase event.
        /// </summary>
        public delegate void DlgtOpenSalesDocuments(ARSalesType salesType, string documentNumber);
        public event DlgtOpenSalesDocuments EventOpenSalesDocuments;    

        /// <summary>
        /// Created in the constructor before the first load. Each case in RefershForm uses one of
        /// its six queries.
        /// </summary>
        private SalesPurchaseDocumentsDB _salesPurchaseDocumentsDB;

        /// <summary>
        /// Runs TabChange, which reads SelectTabItem. The tab binding must update SelectTabItem
        /// before this command runs, or the previous tab's kind is reloaded.
        /// </summary>
        public RelayCommand TabItemChangeCommand { get; set; }
        /// <summary>
        /// Each of the six row commands runs the matching Open method, which reads the matching
        /// Selected property.
        /// </summary>
        public RelayCommand SelectedSalesInvoiceCommand { get; set; }
        public RelayCommand SelectedSalesOrderCommand { get; set; }
        public RelayCommand SelectedSalesQuoteCommand { get; set; }
        public RelayCommand SelectedPurchaseInvoiceCommand { get; set; }
        public RelayCommand SelectedPurchaseOrderCommand { get; set; }
        public RelayCommand SelectedPurchaseQuoteCommand { get; set; }

        /// <summary>
        /// Tab index that is cast back and forth with SalesPurchaseDocEnums. The tab order in the
        /// view must match the enum's numeric values for each tab to show its own list.
        /// </summary>
        private int _selectTabItem;

        /// <summary>
        /// Decides which document list RefershForm loads. It comes from the constructor argument
        /// first and from the tab index after each tab change.
        /// </summary>
        private SalesPurchaseDocEnums _docType;

        /// <summary>
        /// Each list is replaced as a whole by RefershForm, not cleared and refilled. Lists for
        /// tabs not yet visited stay the empty collections made in the constructor.
        /// </summary>
        private ObservableCollection<InvoiceDocEntity> _salesInvoiceDocumentsData;
        private ObservableCollection<OrderDocEntity> _salesOrdersDocumentsData;
        private ObservableCollection<OrderDocEntity> _salesQuotesDocumentsData;
        private ObservableCollection<InvoiceDocPEntity> _purchaseInvoicesDocumentsData;
        private ObservableCollection<OrderDocPEntity> _purchaseOrdersDocumentsData;
        private ObservableCollection<OrderDocPEntity> _purchaseQuotesDocumentsData;

        /// <summary>
        /// Passed unchanged to every query. Changing them does not reload anything by itself; only
        /// the constructor and a tab change start a load.
        /// </summary>
        private DateTime _selectedStartDate;
        private DateTime _selectedEndDate;

        /// <summary>
        /// Bound to the grid selections and read by the Open methods. A null value means nothing is
        /// selected, and the open command then does nothing.
        /// </summary>
        private InvoiceDocEntity _selectedSalesInvoice;
        private OrderDocEntity _selectedSalesOrder;
        private OrderDocPEntity _selectedPurchaseQuote;
        private OrderDocPEntity _selectedPurchaseOrder;
        private InvoiceDocPEntity _selectedPurchaseInvoice;
        private OrderDocEntity _selectedSalesQuote;

        /// <summary>
        /// Header texts are built once in the constructor from the system's customer and vendor
        /// naming variables.
        /// </summary>
        private string _custNumberGridHeader;
        private string _custNameGridHeader;
        private string _vendNumberGridHeader;
        private string _vendNameGridHeader;
        #endregion
        #region PROPERITES

        /// <summary>
        /// The setter raises a change so that a later assignment also relabels the bound grid
        /// column.
        /// </summary>
        public string CustNumberGridHeader
        {
            get
            {
                return _custNumberGridHeader;
            }
            set
            {
                _custNumberGridHeader = value;
                RaisePropertyChanged(() => CustNumberGridHeader);                
            }
        }

        public string CustNameGridHeader
        {
            get
            {
                return _custNameGridHeader;
            }
            set
            {
                _custNameGridHeader = value;
                RaisePropertyChanged(() => CustNameGridHeader);
            }
        }

        public string VendNumberGridHeader
        {
            get
            {
                return _vendNumberGridHeader;
            }
            set
            {
                _vendNumberGridHeader = value;
                RaisePropertyChanged(() => VendNumberGridHeader);
            }
        }

        public string VendNameGridHeader
        {
            get
            {
                return _vendNameGridHeader;
            }
            set
            {
                _vendNameGridHeader = value;
                RaisePropertyChanged(() => VendNameGridHeader);
            }
        }

        /// <summary>
        /// Two-way with the tab control. RefershForm writes it from _docType, so a view opened at a
        /// given document kind shows that tab selected.
        /// </summary>
        public int SelectTabItem
        {
            get
            {
                return _selectTabItem;
            }
            set
            {
                _selectTabItem = value;
                RaisePropertyChanged(() => SelectTabItem);
            }
        }

        /// <summary>
        /// The setter raises a change because RefershForm assigns a new collection rather than
        /// changing the old one, and the grid must rebind.
        /// </summary>
        public ObservableCollection<InvoiceDocEntity> SalesInvoiceDocumentsData
        {
            get
            {
                return _salesInvoiceDocumentsData;
            }

            set
            {
                _salesInvoiceDocumentsData = value;
                RaisePropertyChanged(() => SalesInvoiceDocumentsData);
            }
        }

        /// <summary>
        /// The selected sales invoice row, read by OpenSelectedSalesInvoice.
        /// </summary>
        public InvoiceDocEntity SelectedSalesInvoice
        {
            get
            {
                return _selectedSalesInvoice;
            }
            set
            {
                _selectedSalesInvoice = value;
                RaisePropertyChanged(() => SelectedSalesInvoice);
            }
        }      

        /// <summary>
        /// Replaced as a whole when the sales orders tab loads.
        /// </summary>
        public ObservableCollection<OrderDocEntity> SalesOrdersDocumentsData
        {
            get
            {
                return _salesOrdersDocumentsData;
            }

            set
            {
                _salesOrdersDocumentsData = value;
                RaisePropertyChanged(() => SalesOrdersDocumentsData);
            }
        }

        public OrderDocEntity SelectedSalesOrder
        {
            get
            {
                return _selectedSalesOrder;
            }
            set
            {
                _selectedSalesOrder = value;
                RaisePropertyChanged(() => SelectedSalesOrder);
            }
        }

        /// <summary>
        /// Uses the same entity type as sales orders but is filled by its own query, so quotes and
        /// orders never share rows.
        /// </summary>
        public ObservableCollection<OrderDocEntity> SalesQuotesDocumentsData
        {
            get
            {
                return _salesQuotesDocumentsData;
            }

            set
            {
                _salesQuotesDocumentsData = value;
                RaisePropertyChanged(() => SalesQuotesDocumentsData);
            }
        }

        public OrderDocEntity SelectedSalesQuote
        {
            get
            {
                return _selectedSalesQuote;
            }
            set
            {
                _selectedSalesQuote = value;
                RaisePropertyChanged(() => SelectedSalesQuote);
            }
        }

        /// <summary>
        /// Purchase invoices use InvoiceDocPEntity, whose currency field is Currency.
        /// </summary>
        public ObservableCollection<InvoiceDocPEntity> PurchaseInvoicesDocumentsData
        {
            get
            {
                return _purchaseInvoicesDocumentsData;
            }

            set
            {
                _purchaseInvoicesDocumentsData = value;
                RaisePropertyChanged(() => PurchaseInvoicesDocumentsData);
            }
        }

        public InvoiceDocPEntity SelectedPurchaseInvoice
        {
            get
            {
                return _selectedPurchaseInvoice;
            }
            set
            {
                _selectedPurchaseInvoice = value;
                RaisePropertyChanged(() => SelectedPurchaseInvoice);
            }
        }

        /// <summary>
        /// Purchase orders and purchase quotes both use OrderDocPEntity and are kept in separate
        /// collections.
        /// </summary>
        public ObservableCollection<OrderDocPEntity> PurchaseOrdersDocumentsData
        {
            get
            {
                return _purchaseOrdersDocumentsData;
            }

            set
            {
                _purchaseOrdersDocumentsData = value;
                RaisePropertyChanged(() => PurchaseOrdersDocumentsData);
            }
        }

        public OrderDocPEntity SelectedPurchaseOrder
        {
            get
            {
                return _selectedPurchaseOrder;
            }
            set
            {
                _selectedPurchaseOrder = value;
                RaisePropertyChanged(() => SelectedPurchaseOrder);
            }
        }

        public ObservableCollection<OrderDocPEntity> PurchaseQuotesDocumentsData
        {
            get
            {
                return _purchaseQuotesDocumentsData;
            }

            set
            {
                _purchaseQuotesDocumentsData = value;
                RaisePropertyChanged(() => PurchaseQuotesDocumentsData);
            }
        }

        public OrderDocPEntity SelectedPurchaseQuote
        {
            get
            {
                return _selectedPurchaseQuote;
            }
            set
            {
                _selectedPurchaseQuote = value;
                RaisePropertyChanged(() => SelectedPurchaseQuote);
            }
        }

        /// <summary>
        /// Set from the constructor argument. The new value takes effect on the next load.
        /// </summary>
        public DateTime SelectedStartDate
        {
            get
            {
                return _selectedStartDate;
            }
            set
            {
                _selectedStartDate = value;
                RaisePropertyChanged(() => SelectedStartDate);
            }
        }

        /// <summary>
        /// End of the date range used by every query, set from the constructor argument.
        /// </summary>
        public DateTime SelectedEndDate
        {
            get
            {
                return _selectedEndDate;
            }
            set
            {
                _selectedEndDate = value;
                RaisePropertyChanged(() => SelectedEndDate);
            }
        }
        #endregion
        #region CONSTRUCTOR

        /// <summary>
        /// Order matters here: the headers, the data object, the collections and the commands are
        /// all ready, and the kind and dates are stored, before the first load reads them.
        /// </summary>
        public SalesPurchaseDocumentsViewModel(SalesPurchaseDocEnums salesPurchaseDocType, DateTime startDate, DateTime endDate)
        {           
            // For example, if PL_NameCustomer were "Client", the headers would read "Client
            // Number" and "Client Name".
            CustNumberGridHeader = SystemVariables.PL_NameCustomer + " Number";
            CustNameGridHeader = SystemVariables.PL_NameCustomer + " Name";
            VendNumberGridHeader = SystemVariables.PL_NameVendors + " Number";
            VendNameGridHeader = SystemVariables.PL_NameVendors + " Name";

            _salesPurchaseDocumentsDB = new SalesPurchaseDocumentsDB();

            #region INIT COLLECTIONS

            // Empty collections give the bound grids a non-null source before the first fetch
            // finishes, and for tabs that never load.
            SalesInvoiceDocumentsData = new ObservableCollection<InvoiceDocEntity>();
            SalesOrdersDocumentsData = new ObservableCollection<OrderDocEntity>();
            SalesQuotesDocumentsData = new ObservableCollection<OrderDocEntity>();
            PurchaseInvoicesDocumentsData = new ObservableCollection<InvoiceDocPEntity>();
            PurchaseOrdersDocumentsData = new ObservableCollection<OrderDocPEntity>();
            PurchaseQuotesDocumentsData = new ObservableCollection<OrderDocPEntity>();

            #endregion

            #region INIT COMMANDS

            SelectedSalesInvoiceCommand = new RelayCommand(OpenSelectedSalesInvoice);
            SelectedSalesOrderCommand = new RelayCommand(OpenSelectedSalesOrder);
            SelectedSalesQuoteCommand = new RelayCommand(OpenSelectedSalesQuote);
           
            SelectedPurchaseInvoiceCommand = new RelayCommand(OpenSelectedPurchaseInvoice);
            SelectedPurchaseOrderCommand = new RelayCommand(OpenSelectedPurchaseOrder);
            SelectedPurchaseQuoteCommand = new RelayCommand(OpenSelectedPurchaseQuote);
            TabItemChangeCommand = new RelayCommand(TabChange);

            #endregion

            // The switch in RefershForm reads _docType, and the queries read SelectedStartDate and
            // SelectedEndDate, so these must be set before the call below.
            _docType = salesPurchaseDocType;
            SelectedStartDate = startDate;
            SelectedEndDate = endDate;

            // RefershForm is async void, so the constructor returns after the first await. The
            // list arrives later through the property's change notification.
            RefershForm(CommonProperties.PL_oCurrentUser.UserName);
        }
        #endregion

        #region METHODS

        /// <summary>
        /// Casts the tab index to the enum and reloads. An index with no matching member falls to
        /// the default case and loads nothing. RefershForm is not awaited, so this catch only sees
        /// errors raised before its first await; later errors are caught inside RefershForm.
        /// </summary>
        private void TabChange()
        {
            try
            {
                _docType = (SalesPurchaseDocEnums)SelectTabItem;

                RefershForm(CommonProperties.PL_oCurrentUser.UserName);
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }
        /// <summary>
        /// For the current kind, it selects the matching tab, awaits the query for the user and
        /// date range, wraps the result in a new collection, and then formats four amounts on each
        /// row. Two quick loads can overlap; each one writes only its own kind's collection.
        /// </summary>
        private async void RefershForm(string currentUserName)
        {
            try
            {
                switch (_docType)
                {
                    case SalesPurchaseDocEnums.InvoicesSales:
                        // When called from the constructor this moves the tab to the starting
                        // kind. When called from TabChange it writes back the same value.
                        SelectTabItem = (int)_docType;
                        // The user name and both dates limit the query. The await hands control
                        // back to the UI until the rows arrive.
                        var resultSalesInvoiceDocuments = await _salesPurchaseDocumentsDB.GetSalesInvoiceDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        // The collection is built from the query result. A null result makes the
                        // ObservableCollection constructor throw ArgumentNullException, which the
                        // catch below shows in the error dialog.
                        SalesInvoiceDocumentsData = new ObservableCollection<InvoiceDocEntity>(resultSalesInvoiceDocuments);

                        // A foreign invoice shows Total and SubTotal in the home currency and the
                        // F amounts in the document's own currency. A domestic one formats all
                        // four in the document currency. For example, a foreign invoice in EUR
                        // with home currency USD gets Total as USD text and TotalF as EUR text.
                        foreach(InvoiceDocEntity invDocuent in SalesInvoiceDocumentsData)
                        {
                            if (invDocuent.IsForeign)
                            {
                                invDocuent.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.Total, SystemVariables.PL_HomeCurrencyCode);
                                invDocuent.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.TotalF, invDocuent.Currency);
                                invDocuent.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                invDocuent.SubFFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.SubTotalF, invDocuent.Currency);
                            }
                            else
                            {
                                invDocuent.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.Total, invDocuent.Currency);
                                invDocuent.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.TotalF, invDocuent.Currency);
                                invDocuent.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.SubTotal, invDocuent.Currency);
                                invDocuent.SubFFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocuent.SubTotalF, invDocuent.Currency);
                            }
                        }

                        break;
                    // Same pattern as sales invoices, but OrderDocEntity keeps its currency in
                    // CurrencyCode and names its text fields TotalFormatted and SubFormatted.
                    case SalesPurchaseDocEnums.OrdersSales:
                        SelectTabItem = (int)_docType;
                        var resultSalesOrdersDocuments = await _salesPurchaseDocumentsDB.GetSalesOrderDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        SalesOrdersDocumentsData = new ObservableCollection<OrderDocEntity>(resultSalesOrdersDocuments);

                        // Home currency for the non-F amounts only when IsForeign is true;
                        // otherwise the order's own CurrencyCode is used for all four.
                        foreach(OrderDocEntity orderDoc in SalesOrdersDocumentsData)
                        {
                            if (orderDoc.IsForeign)
                            {
                                orderDoc.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.TotalFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.CurrencyCode);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.CurrencyCode);
                            }
                            else
                            {
                                orderDoc.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, orderDoc.CurrencyCode);
                                orderDoc.TotalFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.CurrencyCode);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, orderDoc.CurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.CurrencyCode);
                            }
                        }
                        break;
                    // Quotes reuse the order entity and formatting rules but come from
                    // GetSalesQuoteDocuments and fill SalesQuotesDocumentsData.
                    case SalesPurchaseDocEnums.QuotesSales:
                        SelectTabItem = (int)_docType;
                        var resultSalesQuotesDocuments = await _salesPurchaseDocumentsDB.GetSalesQuoteDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        SalesQuotesDocumentsData = new ObservableCollection<OrderDocEntity>(resultSalesQuotesDocuments);

                        foreach (OrderDocEntity orderDoc in SalesQuotesDocumentsData)
                        {
                            if (orderDoc.IsForeign)
                            {
                                orderDoc.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.TotalFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.CurrencyCode);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.CurrencyCode);
                            }
                            else
                            {
                                orderDoc.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, orderDoc.CurrencyCode);
                                orderDoc.TotalFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.CurrencyCode);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, orderDoc.CurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.CurrencyCode);
                            }
                        }
                        break;
                    // Purchase invoices follow the sales invoice rules, using InvoiceDocPEntity's
                    // Currency and its TotFormatted and SubFormatted fields.
                    case SalesPurchaseDocEnums.InvoicesPurchase:
                        SelectTabItem = (int)_docType;
                        var resultPurchaseInvoiceDocuments = await _salesPurchaseDocumentsDB.GetPurchaseInvoiceDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        PurchaseInvoicesDocumentsData = new ObservableCollection<InvoiceDocPEntity>(resultPurchaseInvoiceDocuments);
                        
                        foreach(InvoiceDocPEntity invDocPent in PurchaseInvoicesDocumentsData)
                        {
                            if (invDocPent.IsForeign)
                            {
                                invDocPent.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.Total, SystemVariables.PL_HomeCurrencyCode);
                                invDocPent.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.TotalF, invDocPent.Currency);
                                invDocPent.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                invDocPent.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.SubTotalF, invDocPent.Currency);
                            }
                            else
                            {
                                invDocPent.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.Total, invDocPent.Currency);
                                invDocPent.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.TotalF, invDocPent.Currency);
                                invDocPent.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.SubTotal, invDocPent.Currency);
                                invDocPent.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(invDocPent.SubTotalF, invDocPent.Currency);
                            }
                        }

                        break;
                    // Purchase orders use OrderDocPEntity, whose field names match the purchase
                    // invoice ones rather than the sales order ones.
                    case SalesPurchaseDocEnums.OrdersPurchase:
                        SelectTabItem = (int)_docType;
                        var resultPurchaseOrdersDocuments = await _salesPurchaseDocumentsDB.GetPurchaseOrderDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        PurchaseOrdersDocumentsData = new ObservableCollection<OrderDocPEntity>(resultPurchaseOrdersDocuments);

                        foreach (OrderDocPEntity orderDoc in PurchaseOrdersDocumentsData)
                        {
                            if (orderDoc.IsForeign)
                            {
                                orderDoc.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.Currency);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.Currency);
                            }
                            else
                            {
                                orderDoc.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, orderDoc.Currency);
                                orderDoc.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.Currency);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, orderDoc.Currency);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.Currency);
                            }
                        }
                        break;
                    // Purchase quotes share OrderDocPEntity and the formatting with purchase
                    // orders, but use their own query and collection.
                    case SalesPurchaseDocEnums.QuotesPurchase:
                        SelectTabItem = (int)_docType;
                        var resultPurchaseQuotesDocuments = await _salesPurchaseDocumentsDB.GetPurchaseQuoteDocuments(currentUserName, SelectedStartDate, SelectedEndDate);
                        PurchaseQuotesDocumentsData = new ObservableCollection<OrderDocPEntity>(resultPurchaseQuotesDocuments);

                        foreach (OrderDocPEntity orderDoc in PurchaseQuotesDocumentsData)
                        {
                            if (orderDoc.IsForeign)
                            {
                                orderDoc.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.Currency);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, SystemVariables.PL_HomeCurrencyCode);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.Currency);
                            }
                            else
                            {
                                orderDoc.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.Total, orderDoc.Currency);
                                orderDoc.TotFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.TotalF, orderDoc.Currency);
                                orderDoc.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotal, orderDoc.Currency);
                                orderDoc.SubFFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(orderDoc.SubTotalF, orderDoc.Currency);
                            }
                        }
                        break;
                    // Any other value, including a tab index with no enum member, loads nothing
                    // and leaves every collection as it was.
                    default:
                        break;
                }

            }
            catch (Exception exc)
            {
                // The collection is assigned before the formatting loop, so an error during
                // formatting leaves the new rows in the grid with only some of their text filled
                // in.
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// Chooses the sales type from the number prefix: "IN-" opens an Invoice and "CN-" opens a
        /// Retoure. Any other prefix, including lowercase, does nothing. A null InvDocID throws,
        /// and the catch shows it.
        /// </summary>
        private void OpenSelectedSalesInvoice()
        {
            try
            {
                if (SelectedSalesInvoice != null && EventOpenSalesDocuments !=null)
                {
                    if (SelectedSalesInvoice.InvDocID.StartsWith("IN-"))
                    {
                         EventOpenSalesDocuments(ARSalesType.Invoice, SelectedSalesInvoice.InvDocID);
                    }
                    else if (SelectedSalesInvoice.InvDocID.StartsWith("CN-"))
                    {
                        EventOpenSalesDocuments(ARSalesType.Retoure, SelectedSalesInvoice.InvDocID);
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// Maps "LB-" to WebOrder, "SO-" to Order and "CR-" to Return, and does nothing for other
        /// prefixes. For example, "SO-1001" skips the first test and raises Order.
        /// </summary>
        private void OpenSelectedSalesOrder()
        {
            try
            {
                if (SelectedSalesOrder != null && EventOpenSalesDocuments != null)
                {
                    // This test stands apart from the chain below, but a number cannot start with
                    // both "LB-" and another prefix, so at most one event is raised per call.
                    if(SelectedSalesOrder.DocumentNumber.StartsWith("LB-"))
                    {
                        EventOpenSalesDocuments(ARSalesType.WebOrder, SelectedSalesOrder.DocumentNumber);
                    }
                    
                    if (SelectedSalesOrder.DocumentNumber.StartsWith("SO-"))
                    {
                        EventOpenSalesDocuments(ARSalesType.Order, SelectedSalesOrder.DocumentNumber);
                    }
                    else if (SelectedSalesOrder.DocumentNumber.StartsWith("CR-"))
                    {
                        EventOpenSalesDocuments(ARSalesType.Return, SelectedSalesOrder.DocumentNumber);
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// There is no prefix check here: any selected quote opens as Quote when a handler is
        /// attached.
        /// </summary>
        private void OpenSelectedSalesQuote()
        {
            try
            {
                if (SelectedSalesQuote != null && EventOpenSalesDocuments != null)
                {
                    EventOpenSalesDocuments(ARSalesType.Quote, SelectedSalesQuote.DocumentNumber);
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// "PI-" opens a purchase Invoice and "DN-" opens a Debit. Any other prefix does nothing.
        /// </summary>
        private void OpenSelectedPurchaseInvoice()
        {
            try
            {
                if (SelectedPurchaseInvoice != null && EventOpenPurchaseDocuments !=null)
                {
                    if (SelectedPurchaseInvoice.InvPDocID.StartsWith("PI-"))
                    {
                        EventOpenPurchaseDocuments(APPurchaseType.Invoice, SelectedPurchaseInvoice.InvPDocID);
                    }
                    else if (SelectedPurchaseInvoice.InvPDocID.StartsWith("DN-"))
                    {
                        EventOpenPurchaseDocuments(APPurchaseType.Debit, SelectedPurchaseInvoice.InvPDocID);
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// Opens the selected row's OrdPDocID as an Order without checking its prefix.
        /// </summary>
        private void OpenSelectedPurchaseOrder()
        {
            try
            {
                if (SelectedPurchaseOrder != null && EventOpenPurchaseDocuments != null)
                {
                    EventOpenPurchaseDocuments(APPurchaseType.Order, SelectedPurchaseOrder.OrdPDocID);
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }

        /// <summary>
        /// Opens the selected row's OrdPDocID as a Quote without a prefix check, in the same way as
        /// purchase orders.
        /// </summary>
        private void OpenSelectedPurchaseQuote()
        {
            try
            {
                if (SelectedPurchaseQuote != null && EventOpenPurchaseDocuments != null)
                {
                    EventOpenPurchaseDocuments(APPurchaseType.Quote, SelectedPurchaseQuote.OrdPDocID);
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, isShutDown: false);
            }
        }
        #endregion
    }
}
