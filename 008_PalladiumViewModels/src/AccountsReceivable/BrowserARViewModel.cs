using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using Palladium.Entities;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.AccountsReceivable;
using DevExpress.Xpf.Core;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Common.Enums;
using System.IO;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Common.Helpers;
using System.Globalization;
using Palladium.ViewModels.Summary;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Holds the state of one enquiry session: the current customer number and name, the selected
    /// tab, the date range and combo choices shared by the quotes, orders, transactions, item sales
    /// and trends loaders, the ageing period limits, and the HP payment plan last loaded. Apart
    /// from message boxes and the journal form created by reflection, it opens no windows itself.
    /// It raises events for the view and reads back only the bool returned by the customer picker
    /// event.
    /// </summary>
    public class BrowserARViewModel : BaseViewModel
    {
        #region "Public Variables"

        /// <summary>
        /// Copied from the current user's InvShowItemCost setting when the view model is
        /// constructed.
        /// </summary>
        public bool InvShowItemCostValue;

        #endregion

        #region "Private Variables"

        /// <summary>
        /// Set from the constructor argument. When true, BrowserARLoad does not open the customer
        /// picker, so no customer is chosen during load.
        /// </summary>
        bool _isFormReceipt;
        /// <summary>
        /// BrowserARLoad checks this after the first lookup and stops its remaining setup when it
        /// is set. CustomerLookupClick sets it when the very first lookup is cancelled.
        /// </summary>
        private bool _isFormClosing = true;
        /// <summary>
        /// Stays true until RefreshTrends finishes once. While it is true, cancelling the customer
        /// lookup closes the form, and the trends query starts one year before FromDate.
        /// </summary>
        public bool IsFirstTime = true;
        private DateTime _toDate = DateTime.Now;
        /// <summary>
        /// Ageing bucket limits in days, with defaults of 30, 60 and 90. BrowserARLoad replaces
        /// them with the company options RecPeriod1 to RecPeriod3 when those options are returned.
        /// RefreshAgeAnalysis uses them for the column labels and to place each amount in a bucket.
        /// </summary>
        private int _period1 = 30;
        private int _period2 = 60;
        private int _period3 = 90;

        /// <summary>
        /// True only during the setup in BrowserARLoad. TimeFrameSelectionChanged checks it, so the
        /// time frame chosen by BindComboBoxes moves the dates without starting four tab loads.
        /// </summary>
        private bool _isFormLoading;
        /// <summary>
        /// Set true at the end of the age analysis, quotes, open orders, item sales and trends
        /// loads.
        /// </summary>
        public bool _isDoneLoading;
        /// <summary>
        /// Read from the company options at load. On the age analysis tab it decides whether the
        /// Display Sales Orders checkbox is shown.
        /// </summary>
        private bool _isAllowReceiptOnSalesOrder;
        /// <summary>
        /// Starts at DateTime.MinValue. BrowserARLoad first sets it to seven days before the
        /// session date; the time-frame selection and the saved settings then replace it.
        /// </summary>
        private DateTime _fromDate;

        private bool _isVisibleDoubleClickLabel;
        private bool _isVisibleContractPanel;

        /// <summary>
        /// Source of the per-day trading and delivery records shown on the trading times tab.
        /// </summary>
        CustomerTradingTimesDB _customerTradingTimesDB;
        private ObservableCollection<DisplayTradingTimesEntity> _customerTradingTimesEntities;
        private DisplayTradingTimesEntity _selectedTradingTimes;

        /// <summary>
        /// Choices for the quotes combo. Selections are compared as enum description strings, so
        /// the combo text and the enum descriptions must stay in step.
        /// </summary>
        private List<string> _showQuotesList;
        private string _selectedQuotes;
        /// <summary>
        /// Choices for the open orders combo. Entry 0 is the All Orders description, which
        /// CustomerLookupClick selects again for each new customer.
        /// </summary>
        private List<string> _showOrdersList;
        private string _selectedOrders;
        /// <summary>
        /// Time-frame choices built in enum order. BindComboBoxes selects entry 2, the
        /// month-to-date description.
        /// </summary>
        private List<string> _timeFrameList;
        private string _selectedTimeFrame;
        /// <summary>
        /// Contract choices for the HP enquiry tab. Entry 0 is always the "Select Contract"
        /// placeholder added by RefreshHPEnq.
        /// </summary>
        private ObservableCollection<string> _hpContractList;
        private string _selectedHPContract;
        /// <summary>
        /// Placeholder labels for the eighteen optional HP fields. GetOptionalFieldNames overwrites
        /// all of them whenever at least one row of field names is returned.
        /// </summary>
        private string _optField1 = "Field 1";
        private string _optField2 = "Field 2";
        private string _optField3 = "Field 3";
        private string _optField4 = "Field 4";
        private string _optField5 = "Field 5";
        private string _optField6 = "Field 6";
        private string _optField7 = "Field 7";
        private string _optField8 = "Field 8";
        private string _optField9 = "Field 9";
        private string _optField10 = "Field 10";
        private string _optField11 = "Field 11";
        private string _optField12 = "Field 12";
        private string _optField13 = "Field 13";
        private string _optField14 = "Field 14";
        private string _optField15 = "Field 15";
        private string _optField16 = "Field 16";
        private string _optField17 = "Field 17";
        private string _optField18 = "Field 18";
        /// <summary>
        /// Holds the same contract ids as HPContractList but without the placeholder. RefreshHPEnq
        /// clears and rebuilds both together.
        /// </summary>
        private List<string> _paymentPlanList = new List<string>();
        /// <summary>
        /// Plan of the selected HP contract. AddISContractToGrid fills it and HPGetAmountDue reads
        /// it, so the amount due is always worked out against the contract whose plan was loaded
        /// last.
        /// </summary>
        private PaymentPlanEntity _paymentPlan = new PaymentPlanEntity();
        /// <summary>
        /// Passed to the transactions query as its zero-receipt option.
        /// </summary>
        private bool _isCheckedZeroReceipt;
        private bool _isEnabledPrintContractBtn;
        private string _amountDueText;
        /// <summary>
        /// Date the HP amount due is worked out for. BrowserARLoad resets it to the session date.
        /// </summary>
        private DateTime _hpAmountDueCalcDate = DateTime.Now;

        private bool _isVisibleAgeAnalysisPanel;
        private bool _isVisibleShowQuotesPanel;
        private bool _isVisibleShowOrdersPanel;
        private bool _isVisibleFilterDatePanel;
        private bool _isVisibleZeroReceipts;
        private bool _isCheckedDisplaySalesOrders;
        private bool _isVisibleDisplaySalesOrders;
        private bool _isEnabledExport;
        private bool _isEnabledPrint;
        private bool _isVisibleHPFilterPanel;
        private bool _isVisibleRefreshBtn;
        /// <summary>
        /// Its Name is compared with the SystemVariables tab-page names to choose which panels show
        /// and which loader runs. The constructor supplies a placeholder item, so Name is never
        /// read from a null tab.
        /// </summary>
        private DXTabItem _selectedTabPage;
        private int _selectedTabIndex;
        /// <summary>
        /// Three layout file paths made from AccountEnquiriesLayoutPath with "Quotes",
        /// "Profitability" and "OpenOrders", in that order.
        /// </summary>
        public string[] LayoutPath = new string[3];

        /// <summary>
        /// Query object used by nearly every tab loader and by the double-click lookups.
        /// </summary>
        private BrowserARDB _browserARDB;
        private string _currency;
        private string _currencyName;
        private string _customerNumber;
        private string _customerName;
        /// <summary>
        /// Number of days, taken from the user setting DaysARBRS. RefreshAgeAnalysis passes the
        /// date that many days before the session date to the age analysis query.
        /// </summary>
        private int _daysNud;
        /// <summary>
        /// Sales tax codes created in BrowserARLoad. RefreshOrders shows the tax code column only
        /// when TaxNotSetup is false.
        /// </summary>
        private clTaxCodes _taxCodes;
        private ObservableCollection<DisplayClientInfoBrowserAREntity> _displayClientInfoEntities;
        private DisplayClientInfoBrowserAREntity _selectedClientInfo;
        private ObservableCollection<CustomerContactsEntity> _customerContactsEntities;
        private CustomerContactsEntity _selectedCustomerContact;
        private ObservableCollection<CustomerLocEntity> _customerLocationEntities;
        private CustomerLocEntity _selectedCustomerLocation;
        private ObservableCollection<DisplayCustomerProfitabilityEntity> _customerProfitabilityEntities;
        private DisplayCustomerProfitabilityEntity _selectedCustomerProfitability;
        private bool _isVisibleProfitabilityColumn;
        private ObservableCollection<OrderDocEntity> _customerQuotesEntities;
        private OrderDocEntity _selectedCustomerQuote;
        private bool _isEnabledDatePanel;
        private ObservableCollection<DisplayOpenOrdersEntity> _openOrdersEntities;
        private DisplayOpenOrdersEntity _selectedOpenOrderEntity;
        private bool _isVisibleTaxCode;
        private ObservableCollection<DisplayCustomerEnquiryEntity> _customerEnquiriesEntities;
        private DisplayCustomerEnquiryEntity _selectedCustomerEnquiry;
        /// <summary>
        /// Kept as one collection that is cleared and refilled, not replaced, on each age analysis
        /// load.
        /// </summary>
        private ObservableCollection<CustTransEntity> _ageEnalysisEntities;
        private CustTransEntity _selectedAgeAnalysisEntity;
        /// <summary>
        /// Column captions for the four overdue buckets, rebuilt from the period limits on each age
        /// analysis load.
        /// </summary>
        private string _period1Over;
        private string _period1To2Over;
        private string _period1To3Over;
        private string _period3Over;
        private CustomerEntity _selectedLinkedCustomerEntity;
        private ObservableCollection<CustomerEntity> _linkedCustomerEntities;
        private DisplayItemSalesEntity _selectedItemSaleEntity;
        private ObservableCollection<DisplayItemSalesEntity> _itemSalesEntities;
        private bool _isVisibleItemSalesColumn;
        private string _linkedCustomerTabPageHeader;
        private string _customerItemsTabPageHeader;
        private string _notes;
        private InvCustomerEntity _selectedCustomerItemEntity;
        private ObservableCollection<InvCustomerEntity> _customerItemsEntities;
        private ManJobEntity _selectedManJobEntity;
        private ObservableCollection<ManJobEntity> _manJobsEntities;
        private DisplayTransactionEntity _selectedTransactionEntity;
        private ObservableCollection<DisplayTransactionEntity> _transactionsEntities;
        /// <summary>
        /// Replaced by a new instance on every trends load, so points from an earlier customer or
        /// range never build up.
        /// </summary>
        private PointsCollectionBarChart _pointsCollectionBarChart;
        private PointsCollection _pointsCollection;
        private HPEnquiryEntity _selecetedHPEnquiry;
        private ObservableCollection<HPEnquiryEntity> _hpEnquiryEntities;
        /// <summary>
        /// True when the customer has no targets; RefreshTargets then adds a message row.
        /// _isTargetsSet always holds the opposite value after a load.
        /// </summary>
        private bool _isTargetsVisible;
        private bool _isTargetsSet = true;
        private bool _isDeliveryLocationVisible;
        /// <summary>
        /// Used only to look up the customer's email address for the PDF and Excel email actions.
        /// </summary>
        ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Reads "Location Name" when the customer has delivery locations and "Location" when the
        /// grid holds only the no-address row.
        /// </summary>
        private string _delLocationHeader = "Location";
        private ObservableCollection<DisplayClientNotesBrowserAREntity> _displayClientNotesBrowserAREntities;
        /// <summary>
        /// Caption for the CRM button: "CRM", or "CRM (n)" when the lookup returns a count other
        /// than "0".
        /// </summary>
        private string _cRMLabel;
        private bool _isCRMEnabled;
        private DisplayCustomerTargetEntity _selectedCustomerTargetEntity;
        private ObservableCollection<DisplayCustomerTargetEntity> _customerTargetEntities;
        /// <summary>
        /// After a trends load this holds the label of the last chart point.
        /// </summary>
        private string _xAxisValue;

        #endregion

        #region "Public Delegates"
        /// <summary>
        /// The handler shows the picker and returns false on cancel. When it returns true,
        /// CustomerLookupClick reads SelectedCustomerEntity[0] from the view model it passed in.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm(CustomerPickViewModel customerPickerViewModel);
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// Receives a SalesViewModel that already has the chosen quote, order, lay-by, credit
        /// request or invoice loaded.
        /// </summary>
        public delegate void DlgtOpenSalesPickerForm(SalesViewModel salesViewModel);
        public event DlgtOpenSalesPickerForm EventOpenSalesPickerForm;

        /// <summary>
        /// Carries the selected tab name, whether every tab is wanted, and the target file path in
        /// the internet cache folder.
        /// </summary>
        public delegate void DlgtExportToExcel(string selectedTabPage, bool isAllTabPage, string exportFilePath);
        public event DlgtExportToExcel EventExportToExcel;

        /// <summary>
        /// Raised only when the first customer lookup is cancelled, so the screen closes instead of
        /// staying open with no customer.
        /// </summary>
        public delegate void DlgtCloseBrowserARForm();
        public event DlgtCloseBrowserARForm EventCloseBrowserAR;

        /// <summary>
        /// Used for quotation jobs, invoice jobs and process jobs, each passed as a
        /// CreateQuotationViewModel already told which document to load.
        /// </summary>
        public delegate void DlgtOpenSalesPickerFormForInvoiceJob(CreateQuotationViewModel quoteViewModel);
        public event DlgtOpenSalesPickerFormForInvoiceJob EventDlgtOpenSalesPickerFormForInvoiceJob;

        /// <summary>
        /// Receives the selected tab name to print.
        /// </summary>
        public delegate void DlgtPrintSelectedTabInformation(string Name);
        public event DlgtPrintSelectedTabInformation EventPrintSelectedTabInformation;

        /// <summary>
        /// Receives "All" or the selected tab name. AdobeEmailClick then attaches CustInfo.pdf from
        /// the internet cache folder.
        /// </summary>
        public delegate void DlgtEmailPDFSelectedTabInformation(string name);
        public event DlgtEmailPDFSelectedTabInformation EventEmailPDFSelectedTabInformation;

        public delegate void DlgtEmailEXCELSelectedTabInformation(string name);
        public event DlgtEmailPDFSelectedTabInformation EventEmailEXCELSelectedTabInformation;

        /// <summary>
        /// Receives the document number of a freehand quote.
        /// </summary>
        public delegate void DlgtOpenSalesQuotes(string documentNumber);
        public event DlgtOpenSalesQuotes EventOpenSalesQuotes;

        /// <summary>
        /// Receives the CustPayID of the receipt and whether Display Sales Orders was ticked.
        /// </summary>
        public delegate void DlgtOpenReceipt(long payID, bool isAllowReceiptOnSalesOrder);
        public event DlgtOpenReceipt EventOpenReceipt;

        /// <summary>
        /// Same arguments as EventExportToExcel. The file path is the CustInfo.xls that
        /// ExcelEmailClick then attaches.
        /// </summary>
        public delegate void DlgtEmailExportToExcel(string selectedTabPage, bool isAllTabPage, string exportFilePath);
        public event DlgtEmailExportToExcel EventEmailExportToExcel;

        /// <summary>
        /// OpenCRMClick passes CustomerNumber as the argument.
        /// </summary>
        public delegate void DlgtOpenCRMUserProcessingForm(string customerName);
        public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;

        #endregion

        #region "Public Properties"

        public ObservableCollection<DisplayTradingTimesEntity> CustomerTradingTimesEntities
        {
            get { return _customerTradingTimesEntities; }
            // Replaced whole by each trading times load, so the grid rebinds to the new seven
            // rows.
            set
            {
                _customerTradingTimesEntities = value;
                RaisePropertyChanged(() => CustomerTradingTimesEntities);
            }
        }

        public DisplayTradingTimesEntity SelectedTradingTimes
        {
            get { return _selectedTradingTimes; }
            set
            {
                _selectedTradingTimes = value;
                RaisePropertyChanged(() => SelectedTradingTimes);
            }
        }

        public bool IsVisibleContractPanel
        {
            get { return _isVisibleContractPanel; }
            set
            {
                _isVisibleContractPanel = value;
                RaisePropertyChanged(() => IsVisibleContractPanel);
            }
        }

        public DateTime FromDate
        {
            get { return _fromDate; }
            set
            {
                // An unchanged date returns early, so neither the change notification nor the
                // range check below runs again.
                if (_fromDate==value) { return; }
                _fromDate = value;
                RaisePropertyChanged(() => FromDate);
                // Keeps the range ordered by moving ToDate forward: if ToDate is 1 March and
                // FromDate becomes 5 March, both end up on 5 March. The ToDate setter makes no
                // such check, which is why callers set FromDate first and ToDate second.
                if (FromDate > ToDate)
                {
                    ToDate = FromDate;
                }
            }
        }

        public DateTime ToDate
        {
            get { return _toDate; }
            set
            {
                _toDate = value;
                RaisePropertyChanged(() => ToDate);
            }
        }

        public bool IsVisibleDoubleClickLabel
        {
            get { return _isVisibleDoubleClickLabel; }
            set
            {
                _isVisibleDoubleClickLabel = value;
                RaisePropertyChanged(() => IsVisibleDoubleClickLabel);
            }
        }

        public List<string> TimeFrameList
        {
            get { return _timeFrameList; }
            set
            {
                _timeFrameList = value;
                RaisePropertyChanged(() => TimeFrameList);   

            }
        }

        public string SelectedTimeFrame
        {
            get { return _selectedTimeFrame; }
            set
            {
                // Ignoring a repeated selection stops the date range and the four tab reloads in
                // TimeFrameSelectionChanged from running again.
                if (_selectedTimeFrame==value) { return; }
                _selectedTimeFrame = value;
                RaisePropertyChanged(() => SelectedTimeFrame);
                // Moves the dates to match the new choice and, once loading is over, reloads the
                // date-driven tabs.
                TimeFrameSelectionChanged();
            }
        }

        public List<string> ShowQuotesList
        {
            get { return _showQuotesList; }
            set
            {
                _showQuotesList = value;
                RaisePropertyChanged(() => ShowQuotesList);
            }
        }

        public string SelectedQuotes
        {
            get { return _selectedQuotes; }
            set
            {
                if (_selectedQuotes==value){return;}
                _selectedQuotes = value;
                RaisePropertyChanged(() => SelectedQuotes);
                // Only has an effect while the quotes panel is visible; see SelectedQuotesChanged.
                SelectedQuotesChanged();
            }
        }

        public List<string> ShowOrdersList
        {
            get { return _showOrdersList; }
            set
            {
                _showOrdersList = value;
                RaisePropertyChanged(() => ShowOrdersList);
            }
        }

        public string SelectedOrders
        {
            get { return _selectedOrders; }
            set
            {
                if (_selectedOrders == value) { return; }
                _selectedOrders = value;
                RaisePropertyChanged(() => SelectedOrders);
                // Only has an effect while the open orders panel is visible; see
                // SelectedOrdersChanged.
                SelectedOrdersChanged();
            }
        }

        public ObservableCollection<string> HPContractList
        {
            get { return _hpContractList; }
            set
            {
                _hpContractList = value;
                RaisePropertyChanged(() => HPContractList);
            }
        }

        public string SelectedHPContract
        {
            get { return _selectedHPContract; }
            set
            {
                // A repeated selection returns early, so choosing the same contract again does not
                // reload its schedule.
                if (_selectedHPContract == value) return;
                _selectedHPContract = value;
                // Runs before the change notification, and because the handler is async void, the
                // view may see the new selection while the plan is still loading.
                HPContractSelectionChanged();
                RaisePropertyChanged(() => SelectedHPContract);
            }
        }

        public bool IsCheckedZeroReceipt
        {
            get { return _isCheckedZeroReceipt; }
            set
            {
                _isCheckedZeroReceipt = value;
                RaisePropertyChanged(() => IsCheckedZeroReceipt);
            }
        }

        public bool IsEnabledPrintContractBtn
        {
            get { return _isEnabledPrintContractBtn; }
            set
            {
                _isEnabledPrintContractBtn = value;
                RaisePropertyChanged(() => IsEnabledPrintContractBtn);
            }
        }

        public string AmountDueText
        {
            get { return _amountDueText; }
            set
            {
                _amountDueText = value;
                RaisePropertyChanged(() => AmountDueText);
            }
        }

        public DateTime HPAmountDueCalcDate
        {
            get { return _hpAmountDueCalcDate; }
            set
            {
                // A repeated date returns early, so the amount due is not fetched again for the
                // same day.
                if (_hpAmountDueCalcDate == value) return;
                _hpAmountDueCalcDate = value;
                RaisePropertyChanged(() => HPAmountDueCalcDate);
                // Works out the amount due again for the new date, using the plan already loaded
                // for the selected contract.
                HPAmountDueCalcDateChanged();
            }
        }

        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }

        public bool IsVisibleAgeAnalysisPanel
        {
            get { return _isVisibleAgeAnalysisPanel; }
            set
            {
                _isVisibleAgeAnalysisPanel = value;
                RaisePropertyChanged(() => IsVisibleAgeAnalysisPanel);
            }
        }

        public bool IsVisibleShowQuotesPanel
        {
            get { return _isVisibleShowQuotesPanel; }
            set
            {
                _isVisibleShowQuotesPanel = value;
                RaisePropertyChanged(() => IsVisibleShowQuotesPanel);
            }
        }

        public bool IsVisibleShowOrdersPanel
        {
            get { return _isVisibleShowOrdersPanel; }
            set
            {
                _isVisibleShowOrdersPanel = value;
                RaisePropertyChanged(() => IsVisibleShowOrdersPanel);
            }
        }

        public bool IsVisibleFilterDatePanel
        {
            get { return _isVisibleFilterDatePanel; }
            set
            {
                _isVisibleFilterDatePanel = value;
                RaisePropertyChanged(() => IsVisibleFilterDatePanel);
            }
        }

        public bool IsVisibleZeroReceipts
        {
            get { return _isVisibleZeroReceipts; }
            set
            {
                _isVisibleZeroReceipts = value;
                RaisePropertyChanged(() => IsVisibleZeroReceipts);
            }
        }

        public bool IsCheckedDisplaySalesOrders
        {
            get { return _isCheckedDisplaySalesOrders; }
            set
            {
                // The guard matters because TabItemChange sets this to false on every tab switch;
                // the handler runs only when the value really changes.
                if (_isCheckedDisplaySalesOrders == value) return;
                _isCheckedDisplaySalesOrders = value;
                RaisePropertyChanged(() => IsCheckedDisplaySalesOrders);
                // Reloads the age analysis or the transactions depending on the open tab,
                // including the reset that TabItemChange makes when the box was ticked.
                DisplaySalesOrdersCheckedChanged();
            }
        }

        public bool IsVisibleDisplaySalesOrders
        {
            get { return _isVisibleDisplaySalesOrders; }
            set
            {
                _isVisibleDisplaySalesOrders = value;
                RaisePropertyChanged(() => IsVisibleDisplaySalesOrders);
            }
        }

        public bool IsEnabledExport
        {
            get { return _isEnabledExport; }
            set
            {
                _isEnabledExport = value;
                RaisePropertyChanged(() => IsEnabledExport);
            }
        }

        public bool IsEnabledPrint
        {
            get { return _isEnabledPrint; }
            set
            {
                _isEnabledPrint = value;
                RaisePropertyChanged(() => IsEnabledPrint);
            }
        }

        public bool IsVisibleHPFilterPanel
        {
            get { return _isVisibleHPFilterPanel; }
            set
            {
                _isVisibleHPFilterPanel = value;
                RaisePropertyChanged(() => IsVisibleHPFilterPanel);
            }
        }

        public bool IsVisibleRefreshBtn
        {
            get { return _isVisibleRefreshBtn; }
            set
            {
                _isVisibleRefreshBtn = value;
                RaisePropertyChanged(() => IsVisibleRefreshBtn);
            }
        }

        public string CustomerNumber
        {
            get { return _customerNumber; }
            set
            {
                // Every assignment, even of the same number, fetches the CRM count again and
                // enables or disables the CRM button.
                _customerNumber = value;
                RaisePropertyChanged(() => CustomerNumber);
                // Only make call to determine if CRM to be displayed for the given account
                GetCustomerCRMdetails(CustomerNumber);

            }
        }

        public string CurrencyName
        {
            get { return _currencyName; }
            set
            {
                _currencyName = value;
                RaisePropertyChanged(() => CurrencyName);
            }
        }

        public string CustomerName
        {
            get { return _customerName; }
            set
            {
                _customerName = value;
                RaisePropertyChanged(() => CustomerName);
            }
        }

        public string Currency
        {
            get { return _currency; }
            set
            {
                _currency = value;
                RaisePropertyChanged(() => Currency);
            }
        }

        public int DaysNud
        {
            get { return  _daysNud; }
            set
            {
                _daysNud = value;
                RaisePropertyChanged(() => DaysNud);
            }
        }

        public ObservableCollection<DisplayClientInfoBrowserAREntity> DisplayClientInfoEntities
        {
            get { return _displayClientInfoEntities; }
            set
            {
                _displayClientInfoEntities = value;
                RaisePropertyChanged(() => DisplayClientInfoEntities);
            }
        }

        public DisplayClientInfoBrowserAREntity SelectedClientInfo
        {
            get { return _selectedClientInfo; }
            set
            {
                _selectedClientInfo = value;
                RaisePropertyChanged(() => SelectedClientInfo);
            }
        }

        public ObservableCollection<CustomerContactsEntity> CustomerContactsEntities
        {
            get { return _customerContactsEntities; }
            set
            {
                _customerContactsEntities = value;
                RaisePropertyChanged(() => CustomerContactsEntities);
            }
        }

        public CustomerContactsEntity SelectedCustomerContact
        {
            get { return _selectedCustomerContact; }
            set
            {
                _selectedCustomerContact = value;
                RaisePropertyChanged(() => SelectedCustomerContact);
            }
        }

        public ObservableCollection<CustomerLocEntity> CustomerLocationEntities
        {
            get { return _customerLocationEntities; }
            set
            {
                _customerLocationEntities = value;
                RaisePropertyChanged(() => CustomerLocationEntities);
            }
        }

        public CustomerLocEntity SelectedCustomerLocation
        {
            get { return _selectedCustomerLocation; }
            set
            {
                _selectedCustomerLocation = value;
                RaisePropertyChanged(() => SelectedCustomerLocation);
            }
        }

        public ObservableCollection<DisplayCustomerProfitabilityEntity> CustomerProfitabilityEntities
        {
            get { return _customerProfitabilityEntities; }
            set
            {
                _customerProfitabilityEntities = value;
                RaisePropertyChanged(() => CustomerProfitabilityEntities);
            }
        }

        public DisplayCustomerProfitabilityEntity SelectedCustomerProfitability
        {
            get { return _selectedCustomerProfitability; }
            set
            {
                _selectedCustomerProfitability = value;
                RaisePropertyChanged(() => SelectedCustomerProfitability);
            }
        }

        public bool IsVisibleProfitabilityColumn
        {
            get { return _isVisibleProfitabilityColumn; }
            set
            {
                _isVisibleProfitabilityColumn = value;
                RaisePropertyChanged(() => IsVisibleProfitabilityColumn);
            }
        }

        public ObservableCollection<OrderDocEntity> CustomerQuotesEntities
        {
            get { return _customerQuotesEntities; }
            set
            {
                _customerQuotesEntities = value;
                RaisePropertyChanged(() => CustomerQuotesEntities);
            }
        }

        public OrderDocEntity SelectedCustomerQuote
        {
            get { return _selectedCustomerQuote; }
            set
            {
                _selectedCustomerQuote = value;
                RaisePropertyChanged(() => SelectedCustomerQuote);
            }
        }

        public bool IsEnabledDatePanel
        {
            get { return _isEnabledDatePanel; }
            set
            {
                _isEnabledDatePanel = value;
                RaisePropertyChanged(() => IsEnabledDatePanel);
            }
        }

        public ObservableCollection<DisplayOpenOrdersEntity> OpenOrdersEntities
        {
            get { return _openOrdersEntities; }
            set
            {
                _openOrdersEntities = value;
                RaisePropertyChanged(() => OpenOrdersEntities);
            }
        }

        public DisplayOpenOrdersEntity SelectedOpenOrderEntity
        {
            get { return _selectedOpenOrderEntity; }
            set
            {
                _selectedOpenOrderEntity = value;
                RaisePropertyChanged(() => SelectedOpenOrderEntity);
            }
        }

        public bool IsVisibleTaxCode
        {
            get { return _isVisibleTaxCode; }
            set
            {
                _isVisibleTaxCode = value;
                RaisePropertyChanged(() => IsVisibleTaxCode);
            }
        }

        public ObservableCollection<DisplayCustomerEnquiryEntity> CustomerEnquiriesEntities
        {
            get { return _customerEnquiriesEntities; }
            set
            {
                _customerEnquiriesEntities = value;
                RaisePropertyChanged(() => CustomerEnquiriesEntities);
            }
        }

        public DisplayCustomerEnquiryEntity SelectedCustomerEnquiry
        {
            get { return _selectedCustomerEnquiry; }
            set
            {
                _selectedCustomerEnquiry = value;
                RaisePropertyChanged(() => SelectedCustomerEnquiry);
            }
        }

        public ObservableCollection<CustTransEntity> AgeEnalysisEntities
        {
            get { return _ageEnalysisEntities; }
            set
            {
                _ageEnalysisEntities = value;
                RaisePropertyChanged(() => AgeEnalysisEntities);
            }
        }

        public CustTransEntity SelectedAgeAnalysisEntity
        {
            get { return _selectedAgeAnalysisEntity; }
            set
            {
                _selectedAgeAnalysisEntity = value;
                RaisePropertyChanged(() => SelectedAgeAnalysisEntity);
            }
        }

        public string Period1Over
        {
            get { return _period1Over; }
            set
            {
                _period1Over = value;
                RaisePropertyChanged(() => Period1Over);
            }
        }

        public string Period1To2Over
        {
            get { return _period1To2Over; }
            set
            {
                _period1To2Over = value;
                RaisePropertyChanged(() => Period1To2Over);
            }
        }

        public string Period1To3Over
        {
            get { return _period1To3Over; }
            set
            {
                _period1To3Over = value;
                RaisePropertyChanged(() => Period1To3Over);
            }
        }

        public string Period3Over
        {
            get { return _period3Over; }
            set
            {
                _period3Over = value;
                RaisePropertyChanged(() => Period3Over);
            }
        }

        public CustomerEntity SelectedLinkedCustomerEntity
        {
            get { return _selectedLinkedCustomerEntity; }
            set
            {
                _selectedLinkedCustomerEntity = value;
                RaisePropertyChanged(() => SelectedLinkedCustomerEntity);
            }
        }

        public ObservableCollection<CustomerEntity> LinkedCustomerEntities
        {
            get { return _linkedCustomerEntities; }
            set
            {
                _linkedCustomerEntities = value;
                RaisePropertyChanged(() => LinkedCustomerEntities);
            }
        }

        public DisplayItemSalesEntity SelectedItemSaleEntity
        {
            get { return _selectedItemSaleEntity; }
            set
            {
                _selectedItemSaleEntity = value;
                RaisePropertyChanged(() => SelectedItemSaleEntity);
            }
        }

        public ObservableCollection<DisplayItemSalesEntity> ItemSalesEntities
        {
            get { return _itemSalesEntities; }
            set
            {
                _itemSalesEntities = value;
                RaisePropertyChanged(() => ItemSalesEntities);
            }
        }

        public bool IsVisibleItemSalesColumn
        {
            get { return _isVisibleItemSalesColumn; }
            set
            {
                _isVisibleItemSalesColumn = value;
                RaisePropertyChanged(() => IsVisibleItemSalesColumn);
            }
        }

        public string LinkedCustomerTabPageHeader
        {
            get { return _linkedCustomerTabPageHeader; }
            set
            {
                _linkedCustomerTabPageHeader = value;
                RaisePropertyChanged(() => LinkedCustomerTabPageHeader);
            }
        }

        public string CustomerItemsTabPageHeader
        {
            get { return _customerItemsTabPageHeader; }
            set
            {
                _customerItemsTabPageHeader = value;
                RaisePropertyChanged(() => CustomerItemsTabPageHeader);
            }
        }

        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public ObservableCollection<DisplayClientNotesBrowserAREntity> DisplayClientNotesBrowserAREntities
        {
            get { return _displayClientNotesBrowserAREntities; }
            set
            {
                _displayClientNotesBrowserAREntities = value;
                RaisePropertyChanged(() => DisplayClientNotesBrowserAREntities);
            }
        }

        public DisplayCustomerTargetEntity SelectedCustomerTargetEntity
        {
            get { return _selectedCustomerTargetEntity; }
            set
            {
                _selectedCustomerTargetEntity = value;
                RaisePropertyChanged(() => SelectedCustomerTargetEntity);
            }
        }

        public ObservableCollection<DisplayCustomerTargetEntity> CustomerTargetEntities
        {
            get { return _customerTargetEntities; }
            set
            {
                _customerTargetEntities = value;
                RaisePropertyChanged(() => CustomerTargetEntities);
            }
        }

        public InvCustomerEntity SelectedCustomerItemEntity
        {
            get { return _selectedCustomerItemEntity; }
            set
            {
                _selectedCustomerItemEntity = value;
                RaisePropertyChanged(() => SelectedCustomerItemEntity);
            }
        }

        public ObservableCollection<InvCustomerEntity> CustomerItemsEntities
        {
            get { return _customerItemsEntities; }
            set
            {
                _customerItemsEntities = value;
                RaisePropertyChanged(() => CustomerItemsEntities);
            }
        }

        public ManJobEntity SelectedManJobEntity
        {
            get { return _selectedManJobEntity; }
            set
            {
                _selectedManJobEntity = value;
                RaisePropertyChanged(() => SelectedManJobEntity);
            }
        }

        public ObservableCollection<ManJobEntity> ManJobsEntities
        {
            get { return _manJobsEntities; }
            set
            {
                _manJobsEntities = value;
                RaisePropertyChanged(() => ManJobsEntities);
            }
        }


        public DisplayTransactionEntity SelectedTransactionEntity
        {
            get { return _selectedTransactionEntity; }
            set
            {
                _selectedTransactionEntity = value;
                RaisePropertyChanged(() => SelectedTransactionEntity);
            }
        }

        public ObservableCollection<DisplayTransactionEntity> TransactionsEntities
        {
            get { return _transactionsEntities; }
            set
            {
                _transactionsEntities = value;
                RaisePropertyChanged(() => TransactionsEntities);
            }
        }

        public PointsCollection PointsCollection
        {
            get { return _pointsCollection; }
            set
            {
                _pointsCollection = value;
                RaisePropertyChanged(() => PointsCollection);
            }
        }

        public PointsCollectionBarChart PointsCollectionBarChart
        {
            get { return _pointsCollectionBarChart; }
            set
            {
                _pointsCollectionBarChart = value;
                RaisePropertyChanged(() => PointsCollectionBarChart);
            }
        }

        public string XAxisValue
        {
            get { return _xAxisValue; }
            set
            {
                _xAxisValue = value;

                RaisePropertyChanged(() => XAxisValue);
            }
        }

        public bool IsTargetsVisible
        {
            get { return _isTargetsVisible; }
            set
            {
                _isTargetsVisible = value;
                RaisePropertyChanged(() => IsTargetsVisible);
            }
        }

        public bool IsTargetsSet
        {
            get { return _isTargetsSet; }
            set
            {
                _isTargetsSet = value;
                RaisePropertyChanged(() => IsTargetsSet);
            }
        }

        public HPEnquiryEntity SelectedHPEnquiry
        {
            get { return _selecetedHPEnquiry; }
            set
            {
                _selecetedHPEnquiry = value;
                RaisePropertyChanged(() => SelectedHPEnquiry);
            }
        }

        public ObservableCollection<HPEnquiryEntity> HPEnquiryEntities
        {
            get { return _hpEnquiryEntities; }
            set
            {
                _hpEnquiryEntities = value;
                RaisePropertyChanged(() => HPEnquiryEntities);
            }
        }

        public bool IsDeliveryLocationVisible
        {
            get { return _isDeliveryLocationVisible; }
            set
            {
                _isDeliveryLocationVisible = value;
                RaisePropertyChanged(() => IsDeliveryLocationVisible);
            }
        }

        public string DelLocationHeader
        {
            get { return _delLocationHeader; }
            set
            {
                _delLocationHeader = value;
                RaisePropertyChanged(() => DelLocationHeader);
            }
        }

        public string CRMLabel
        {
            get { return _cRMLabel; }
            set {
                _cRMLabel = value;
                RaisePropertyChanged(() => CRMLabel);
            }
        }

        public bool IsCRMEnabled
        {
            get { return _isCRMEnabled; }
            set
            {
                _isCRMEnabled = value;
                RaisePropertyChanged(() => IsCRMEnabled);

            }
        }

        #endregion

        #region "Public Commands"

        /// <summary>
        /// TabItemChange reads SelectedTabPage, so the view's binding must update that property
        /// before this command runs.
        /// </summary>
        public RelayCommand TabItemChangeCommand { get; set; }
        public RelayCommand CustomerLookupClickCommand { get; set; }
        /// <summary>
        /// Runs RefreshClick: check that a customer is chosen, reload the visible tab, then save
        /// the date and combo settings.
        /// </summary>
        public RelayCommand RefreshCommand { get; set; }
        /// <summary>
        /// The double-click commands each read their grid's Selected... property, so the grid's row
        /// selection must be bound before the command fires.
        /// </summary>
        public RelayCommand QuotesDoubleClickCommand { get; set; }
        public RelayCommand AgeAnalysisDoubleClickCommand { get; set; }
        public RelayCommand OpenOrdersDoubleClickCommand { get; set; }
        public RelayCommand SalesDoubleClickCommand { get; set; }
        public RelayCommand TransactionsDoubleClickCommand { get; set; }
        public RelayCommand ExportToExcelCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand AdobeClickCommand { get; set; }
        public RelayCommand ExcelClickCommand { get; set; }
        public RelayCommand OpenCRMCommand { get; set; }

        #endregion



        /// <summary>
        /// Constructor
        /// </summary>
        public BrowserARViewModel(bool isFromReceipt = false)
        {

            //initial
            CustomerTradingTimesEntities = new ObservableCollection<DisplayTradingTimesEntity>();
            // The trading-times query object is kept separate from _browserARDB and is only used
            // by RefreshCustomerEnquiryDayAndTimeInformation.
            _customerTradingTimesDB = new CustomerTradingTimesDB();


            _contractBillingDB = new ContractBillingDB();
            // Tab headers for linked customers and customer items come from SystemVariables, so
            // they can differ from one installation to another.
            LinkedCustomerTabPageHeader = SystemVariables.LinkedCustomerHeader;
            CustomerItemsTabPageHeader = SystemVariables.CustomerItemsHeader;

            //Initially mark as false
            IsVisibleTaxCode = false;

            IsVisibleItemSalesColumn = false;
            // Read by BrowserARLoad to decide whether to open the customer picker straight away.
            _isFormReceipt = isFromReceipt;
            _browserARDB = new BrowserARDB();
            // Every bound collection starts empty rather than null. The view can bind at once, and
            // the loaders that Clear or Add need an existing instance.
            DisplayClientInfoEntities = new ObservableCollection<DisplayClientInfoBrowserAREntity>();
            CustomerContactsEntities = new ObservableCollection<CustomerContactsEntity>();
            CustomerLocationEntities = new ObservableCollection<CustomerLocEntity>();
            CustomerProfitabilityEntities = new ObservableCollection<DisplayCustomerProfitabilityEntity>();
            CustomerQuotesEntities = new ObservableCollection<OrderDocEntity>();
            OpenOrdersEntities = new ObservableCollection<DisplayOpenOrdersEntity>();
            CustomerEnquiriesEntities = new ObservableCollection<DisplayCustomerEnquiryEntity>();
            AgeEnalysisEntities = new ObservableCollection<CustTransEntity>();
            HPContractList = new ObservableCollection<string>();
            LinkedCustomerEntities = new ObservableCollection<CustomerEntity>();
            ItemSalesEntities = new ObservableCollection<DisplayItemSalesEntity>();
            CustomerTargetEntities = new ObservableCollection<DisplayCustomerTargetEntity>();
            CustomerItemsEntities = new ObservableCollection<InvCustomerEntity>();
            ManJobsEntities = new ObservableCollection<ManJobEntity>();
            TransactionsEntities = new ObservableCollection<DisplayTransactionEntity>();
            // A stand-alone tab item named after the customer info tab lets TabItemChange and
            // RefreshTabs compare names before the view binds its real tab.
            SelectedTabPage = new DXTabItem();
            SelectedTabPage.Name = SystemVariables.ARCustomerInfoTabPage;
            PointsCollection = new PointsCollection();
            PointsCollectionBarChart = new PointsCollectionBarChart();

            //commands
            TabItemChangeCommand = new RelayCommand(TabItemChange);
            CustomerLookupClickCommand = new RelayCommand(CustomerLookupClick);
            RefreshCommand = new RelayCommand(RefreshClick);
            QuotesDoubleClickCommand = new RelayCommand(QuotesDoubleClick);
            AgeAnalysisDoubleClickCommand = new RelayCommand(AgeAnalysisDoubleClick);
            OpenOrdersDoubleClickCommand = new RelayCommand(OpenOrdersDoubleClick);
            SalesDoubleClickCommand = new RelayCommand(SalesDoubleClick);
            TransactionsDoubleClickCommand = new RelayCommand(TransactionsDoubleClick);
            ExportToExcelCommand = new RelayCommand(ExportToExcelClick);
            PrintCommand = new RelayCommand(PrintClick);
            AdobeClickCommand = new RelayCommand(AdobeEmailClick);
            ExcelClickCommand = new RelayCommand(ExcelEmailClick);
            OpenCRMCommand = new RelayCommand(OpenCRMClick);

            // get the paths for the layouts
            LayoutPath[0] = string.Format(SystemVariables.AccountEnquiriesLayoutPath, "Quotes");
            LayoutPath[1] = string.Format(SystemVariables.AccountEnquiriesLayoutPath, "Profitability");
            LayoutPath[2] = string.Format(SystemVariables.AccountEnquiriesLayoutPath, "OpenOrders");
            // Taken from the logged-in user object, so this value is fixed for the life of the
            // view model.
            InvShowItemCostValue = CommonProperties.PL_oCurrentUser.InvShowItemCost;
            SelectedTabPage.Name = SystemVariables.ARCustomerInfoTabPage; 
            DisplayClientNotesBrowserAREntities = new ObservableCollection<DisplayClientNotesBrowserAREntity>();
            
        }

        /// <summary>
        /// Bind the comboboxes
        /// </summary>
        private void BindComboBoxes()
        {
            // The order of entries matters: index 0 of the orders and quotes lists is the All
            // choice, and index 2 of the time-frame list is month-to-date.
            ShowOrdersList = new List<string>()
            {
                EnumHelper.GetDescriptionAttribute(OpenOrdersEnum.AllOrders), 
                EnumHelper.GetDescriptionAttribute(OpenOrdersEnum.FilterDate)
            };

            ShowQuotesList = new List<string>()
            {
                EnumHelper.GetDescriptionAttribute(QuotesEnum.AllQuotes), 
                EnumHelper.GetDescriptionAttribute(QuotesEnum.FilterDate)
            };

            TimeFrameList = new List<string>()
            {
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Today), 
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Last7), 
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.MonthToDate), 
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.YearToDate),
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.LastYear), 
                EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Other),
            };

            // These setters fire SelectedOrdersChanged and SelectedQuotesChanged. During load both
            // panels are hidden, so the handlers return before reloading anything.
            SelectedOrders = ShowOrdersList[0];
            SelectedQuotes = ShowQuotesList[0];
            // Choosing month-to-date sets FromDate to the first of the month and ToDate to the
            // later of today and the session date. For example, on 15 March both dates become 1
            // March and 15 March. No tab reload starts, because _isFormLoading is still set.
            SelectedTimeFrame = TimeFrameList[2];
        }

        /// <summary>
        /// Form load event, all data load here
        /// </summary>
        public async void BrowserARLoad()
        {
            try
            {
                // Puts the panels and buttons in their customer-info-tab state before any data
                // arrives.
                IsVisibleZeroReceipts = false;
                IsVisibleDisplaySalesOrders = false;
                IsCheckedDisplaySalesOrders = false;
                IsEnabledExport = true;
                IsEnabledPrint = true;
                IsVisibleRefreshBtn = true;
                // From here until the flag is cleared, time-frame changes only move the dates and
                // start no loaders.
                _isFormLoading = true;
                //UI optimizations
                IsVisibleAgeAnalysisPanel = false;
                IsVisibleFilterDatePanel = false;
                IsVisibleHPFilterPanel = false;
                IsVisibleDoubleClickLabel = false;
                IsVisibleShowOrdersPanel = false;
                IsVisibleShowQuotesPanel = false;

                //Variable initialized
                FromDate = mSysVariables.dteSessionDate.AddDays(-7);
                ToDate = mSysVariables.dteSessionDate;

                BindComboBoxes();

                // Controls how far back the age analysis looks, counted back from the session
                // date.
                DaysNud = mSysVariables.PL_UserSettings.DaysARBRS;
                // This is async void and is not awaited, so the optional field labels may arrive
                // after the rest of the load has continued.
                GetOptionalFieldNames();

                GetConnection();
                // The tax code object is built over the connection made by GetConnection.
                // RefreshOrders reads _taxCodes, so open orders cannot load before this step.
                _taxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);

                // When no options come back, the ageing periods keep their 30, 60 and 90 day
                // defaults and receipts on sales orders stay off.
                var options = await _browserARDB.GetCompanyOptions();
                if (options != null)
                {
                    _period1 = options.RecPeriod1;
                    _period2 = options.RecPeriod2;
                    _period3 = options.RecPeriod3;
                    _isAllowReceiptOnSalesOrder = options.IsAllowReceiptOnSalesOrder;
                }
                // If this differs from the current value, the setter works out the HP amount due.
                // With no contract selected, HPGetAmountDue returns 0, so AmountDueText becomes
                // "0".
                HPAmountDueCalcDate = mSysVariables.dteSessionDate;

                // Cleared before the lookup and the saved settings, so selections made from here
                // on can start tab loads.
                _isFormLoading = false;

                // When the view model was opened from a receipt, no picker is shown.
                if (_isFormReceipt == false)
                {
                    //open datalookup
                    CustomerLookupClick();
                }
                // Restores the saved time frame, dates and combo choices. Unlike the earlier
                // defaults, these setters can now start reloads.
                LoadXmlSettings();

                // Skips the last setup step when the screen has been marked as closing.
                if (_isFormClosing)
                {
                    return;
                }

                SetCustomerItemColumns();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Gets the optional fields for HP Contract
        /// </summary>
        private async void GetOptionalFieldNames()
        {
            try
            {
                // The returned sequence is copied into a collection. A null result would make the
                // constructor throw, and the catch below would report it.
                ObservableCollection<OptFieldsEntity> optionalFields =
                    new ObservableCollection<OptFieldsEntity>(await _browserARDB.GetBrowserOptFields());

                if (optionalFields != null && optionalFields.Count > 0)
                {
                    // Each row overwrites all eighteen labels, so with several rows the last row
                    // wins. An empty value clears the label instead of keeping the "Field N"
                    // default.
                    foreach (OptFieldsEntity item in optionalFields)
                    {
                        _optField1 = !string.IsNullOrEmpty(item.Rec1) ? item.Rec1 : string.Empty;
                        _optField2 = !string.IsNullOrEmpty(item.Rec2) ? item.Rec2 : string.Empty;
                        _optField3 = !string.IsNullOrEmpty(item.Rec3) ? item.Rec3 : string.Empty;
                        _optField4 = !string.IsNullOrEmpty(item.Rec4) ? item.Rec4 : string.Empty;
                        _optField5 = !string.IsNullOrEmpty(item.Rec5) ? item.Rec5 : string.Empty;
                        _optField6 = !string.IsNullOrEmpty(item.Rec6) ? item.Rec6 : string.Empty;
                        _optField7 = !string.IsNullOrEmpty(item.Rec7) ? item.Rec7 : string.Empty;
                        _optField8 = !string.IsNullOrEmpty(item.Rec8) ? item.Rec8 : string.Empty;
                        _optField9 = !string.IsNullOrEmpty(item.Rec9) ? item.Rec9 : string.Empty;
                        _optField10 = !string.IsNullOrEmpty(item.Rec10) ? item.Rec10 : string.Empty;
                        _optField11 = !string.IsNullOrEmpty(item.Rec11) ? item.Rec11 : string.Empty;
                        _optField12 = !string.IsNullOrEmpty(item.Rec12) ? item.Rec12 : string.Empty;
                        _optField13 = !string.IsNullOrEmpty(item.Rec13) ? item.Rec13 : string.Empty;
                        _optField14 = !string.IsNullOrEmpty(item.Rec14) ? item.Rec14 : string.Empty;
                        _optField15 = !string.IsNullOrEmpty(item.Rec15) ? item.Rec15 : string.Empty;
                        _optField16 = !string.IsNullOrEmpty(item.Rec16) ? item.Rec16 : string.Empty;
                        _optField17 = !string.IsNullOrEmpty(item.Rec17) ? item.Rec17 : string.Empty;
                        _optField18 = !string.IsNullOrEmpty(item.Rec18) ? item.Rec18 : string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Tab change event
        /// </summary>
        private void TabItemChange()
        {
            // Each switch first returns every panel and button to its default, so nothing shown
            // for the previous tab lingers on the new one.
            IsVisibleAgeAnalysisPanel = false;
            IsVisibleDoubleClickLabel = false;
            IsVisibleShowOrdersPanel = false;
            IsVisibleShowQuotesPanel = false;
            IsVisibleFilterDatePanel = false;
            IsVisibleZeroReceipts = false;
            IsVisibleDisplaySalesOrders = false;
            // If the box was ticked, this reset fires DisplaySalesOrdersCheckedChanged and starts
            // an extra age analysis or transactions load.
            IsCheckedDisplaySalesOrders = false;
            IsEnabledExport = true;
            IsEnabledPrint = true;
            IsVisibleHPFilterPanel = false;
            IsVisibleRefreshBtn = true;


            //Show age analysis panel
            if (SelectedTabPage.Name == SystemVariables.ARAgeAnalysisTabPage)
            {
                // The age analysis tab shows its period panel, and shows the Display Sales Orders
                // checkbox only when the company allows receipts on sales orders.
                IsVisibleAgeAnalysisPanel = true;
                IsVisibleDoubleClickLabel = true;
                IsVisibleDisplaySalesOrders = _isAllowReceiptOnSalesOrder;
            }

            //Show Date
                //Show Combo
            //Show button
            if (SelectedTabPage.Name == SystemVariables.ARQuotesTabPage || SelectedTabPage.Name == SystemVariables.AROpenOrdersTabPage)
            {
                // The check below uses the quotes selection on both tabs. On the open orders tab,
                // SelectedOrdersChanged then sets the same two flags from the orders selection.
                IsVisibleDoubleClickLabel = true;
                if (SelectedQuotes == EnumHelper.GetDescriptionAttribute(QuotesEnum.FilterDate))
                {
                    IsVisibleRefreshBtn = false;
                    IsVisibleFilterDatePanel = true;
                }

                if (SelectedTabPage.Name == SystemVariables.ARQuotesTabPage)
                {
                    // The quotes tab shows its combo. The open orders tab shows its own combo in
                    // the else branch.
                    IsVisibleShowQuotesPanel = true;
                }
                else
                {
                    IsVisibleShowOrdersPanel = true;
                }

                // On the quotes tab this returns at once, because the orders panel is hidden. On
                // the open orders tab it sets the date panel from SelectedOrders and also calls
                // RefreshTabs.
                SelectedOrdersChanged();
            }

            if (SelectedTabPage.Name == SystemVariables.ARTrendsTabPage)
            {
                // Trends always filter by date, so the refresh button gives way to the date panel.
                IsVisibleRefreshBtn = false;
                IsVisibleFilterDatePanel = true;
            }

            //Transaction and Receipt and Item sales
            if (SelectedTabPage.Name == SystemVariables.ARTransactionTabPage || SelectedTabPage.Name == SystemVariables.ARItemSalesTabPage)
            {
                // Transactions and item sales also filter by date and offer Display Sales Orders.
                // Only transactions show the zero-receipts option.
                IsVisibleRefreshBtn = false;
                IsVisibleDoubleClickLabel = true;
                IsVisibleFilterDatePanel = true;
                IsVisibleDisplaySalesOrders = true;

                if (SelectedTabPage.Name == SystemVariables.ARTransactionTabPage)
                {
                    IsVisibleZeroReceipts = true;
                }
            }

            if (SelectedTabPage.Name == SystemVariables.ARHPEnquiryTabPage)
            {
                // Export and print are turned off on the HP enquiry tab; the contract filter panel
                // is shown instead.
                IsEnabledExport = false;
                IsEnabledPrint = false;
                IsVisibleHPFilterPanel = true;
            }
            // Loads only the tab now selected, using the flags just set.
            RefreshTabs();
        }

        /// <summary>
        /// Changes when the combobox selection changes for quotes date range visibility
        /// </summary>
        private void SelectedOrdersChanged()
        {
            try
            {
                //Potencial error when this is accessed from a tab that hides it IF it has previous values
                // if this visibility is still true
                if (IsVisibleShowOrdersPanel == false)
                {
                    // Returning inside the try leaves the method, so the RefreshTabs call after
                    // the catch is also skipped while the panel is hidden.
                    return;
                }

                // "All orders" shows the refresh button and hides the dates. The filter-date
                // choice hides the button and shows the date panel, so the dates and the time
                // frame now drive reloads.
                if (SelectedOrders == EnumHelper.GetDescriptionAttribute(OpenOrdersEnum.AllOrders))
                {
                    IsVisibleRefreshBtn = true;
                    IsVisibleFilterDatePanel = false;
                }
                else
                {
                    IsVisibleRefreshBtn = false;
                    IsVisibleFilterDatePanel = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            RefreshTabs();
        }

        /// <summary>
        /// Changes when the combobox selection changes for quotes date range visibility
        /// </summary>
        private void SelectedQuotesChanged()
        {
            try
            {
                //Potencial error when this is accessed from a tab that hides it IF it has previous values
                // if this visibility is still true
                if (IsVisibleShowQuotesPanel == false)
                {
                    // Returning inside the try leaves the method, so the RefreshTabs call after
                    // the catch is also skipped while the panel is hidden.
                    return;
                }

                // "All quotes" shows the refresh button and hides the dates. The filter-date
                // choice shows the date panel instead.
                if (SelectedQuotes == EnumHelper.GetDescriptionAttribute(QuotesEnum.AllQuotes))
                {
                    IsVisibleRefreshBtn = true;
                    IsVisibleFilterDatePanel = false;
                }
                else
                {
                    IsVisibleRefreshBtn = false;
                    IsVisibleFilterDatePanel = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            RefreshTabs();
        }

        /// <summary>
        /// Customer lookup click event
        /// </summary>
        private void CustomerLookupClick()
        {
            try
            {
                // A new picker view model is built on every lookup, so no earlier choice is
                // carried over.
                CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
                customerPickViewModel.IsInActiveVisible = true;

                if (EventOpenCustomerPickerForm != null)
                {
                    // The view shows the picker and returns whether a customer was chosen. If no
                    // handler is attached, nothing happens except the column settings call at the
                    // end.
                    var reset = EventOpenCustomerPickerForm.Invoke(customerPickViewModel);
                    if (reset == false)
                    {
                        // Cancelling before any trends load has finished closes the screen. After
                        // that, a cancel just keeps the current customer.
                        if (IsFirstTime)
                        {
                            if (EventCloseBrowserAR != null)
                            {
                                EventCloseBrowserAR();
                            }
                            _isFormClosing = true;
                            return;
                        }
                        return;
                    }

                    // Setting CustomerNumber also starts the CRM count lookup for the new
                    // customer.
                    CustomerNumber = customerPickViewModel.SelectedCustomerEntity[0].CustName;
                    CustomerName = customerPickViewModel.SelectedCustomerEntity[0].CustDesc;
                    // A new customer always starts with the All choices for orders and quotes.
                    SelectedOrders = ShowOrdersList[0];
                    SelectedQuotes = ShowQuotesList[0];

                    // Only the customer info grid is loaded now. Each other tab loads when it is
                    // opened.
                    RefreshData();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            // Runs after both a chosen customer and a cancel, and even after an error has been
            // reported.
            LoadColumnSettings();
        }

        private void LoadXmlSettings()
        {
            try
            {
                // Reads the same five values that WriteXmlSettings saves.
                clGlobalSet globalSettings = new clGlobalSet(clGlobalSet.PalladiumApplication.BrowseAR);
                // The time frame is applied first and its preset dates are then replaced by the
                // saved ones. For example, a saved "Other" range of 1 to 20 February comes back as
                // 1 to 20 February, not as the year-to-date preset.
                SelectedTimeFrame = globalSettings.AREnquiriesTimeFrame;
                FromDate = globalSettings.AREnquiriesDateFrom;
                ToDate = globalSettings.AREnquiriesDateToo;
                SelectedOrders = globalSettings.AREnquiriesSOSelection;
                SelectedQuotes = globalSettings.AREnquiriesSQSelection;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Refresh only the selected tab
        /// </summary>
        private void RefreshTabs()
        {
            try
            {
                // Customer info and notes share one loader, because the notes come from the same
                // client info rows. A name that matches no tab loads nothing.
                if (SelectedTabPage.Name == SystemVariables.ARCustomerInfoTabPage || SelectedTabPage.Name == SystemVariables.ARNotesTabPage)
                {
                    RefreshClientInfo();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARCustomerContactsTabPage)
                {
                    RefreshCustContacts();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARDelLocationTabPage)
                {
                    RefreshCustLocationInfo();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARAgeAnalysisTabPage)
                {
                    // The Display Sales Orders checkbox becomes the age analysis query's extra
                    // parameter.
                    if (IsCheckedDisplaySalesOrders)
                    {
                        RefreshAgeAnalysis(true);
                    }
                    else
                    {
                        RefreshAgeAnalysis();
                    }
                }
                else if (SelectedTabPage.Name == SystemVariables.ARQuotesTabPage)
                {
                    RefreshQuoteInfo();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARProfitabilityTabPage)
                {
                    RefreshCustProfitability();
                }
                else if (SelectedTabPage.Name == SystemVariables.AROpenOrdersTabPage)
                {
                    RefreshOrders();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARTransactionTabPage)
                {
                    RefreshTransactions();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARItemSalesTabPage)
                {
                    RefreshSales();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARTrendsTabPage)
                {
                    RefreshTrends();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARTargetsTabPage)
                {
                    RefreshTargets();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARLinkedCustomerTabPage)
                {
                    RefreshLinkedCust();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARManJobsTabPage)
                {
                    RefreshManJobs();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARHPEnquiryTabPage)
                {
                    RefreshHPEnq();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARCustomerEnquiriesTabPage)
                {
                    RefreshCustomEnquiries();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARCustomerItemsTabPage)
                {
                    RefreshCustomerItems();
                }
                else if (SelectedTabPage.Name == SystemVariables.ARTradingTimes)
                {
                    RefreshCustomerEnquiryDayAndTimeInformation();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Refresh customer enquiry day and time information
        /// </summary>
        private async void RefreshCustomerEnquiryDayAndTimeInformation()
        {
            try
            {
                // Seven blank rows, one per day from Monday (index 0) to Sunday (index 6), so a
                // day with no stored times still shows as an empty row.
                ObservableCollection<DisplayTradingTimesEntity> lstTradingTimesEntity = new ObservableCollection<DisplayTradingTimesEntity>();

                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });
                lstTradingTimesEntity.Add(new DisplayTradingTimesEntity { Day = "", Trading = "", TradingFrom = "", TradingTo = "", Delivery = "", DeliveryFrom = "", DeliveryTo = "" });

                // One record per day and type. Trading and delivery records for the same day fill
                // different columns of the same row.
                var customerEnquiryDayAndTimeEntity = new List<CustomerTradingTimesEntity>(await _customerTradingTimesDB.FindCustomerTradingTimes(CustomerNumber));
                if (customerEnquiryDayAndTimeEntity != null && customerEnquiryDayAndTimeEntity.Count > 0)
                {
                    int i = 0;
                    foreach (var customerEnquiryDayAndTime in customerEnquiryDayAndTimeEntity)
                    {
                        // The stored times are TimeSpans placed on today's date only so they can
                        // be formatted. For example, 08:30:00 becomes the current culture's short
                        // time, such as "8:30 AM".
                        DateTime dtFromTime = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, customerEnquiryDayAndTime.FromTime.Hours, customerEnquiryDayAndTime.FromTime.Minutes, customerEnquiryDayAndTime.FromTime.Seconds);
                        DateTime dtToTime = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, customerEnquiryDayAndTime.ToTime.Hours, customerEnquiryDayAndTime.ToTime.Minutes, customerEnquiryDayAndTime.ToTime.Seconds);

                        // Day names are compared with the EnquiryDays enum names to pick the row
                        // index, from Monday 0 to Sunday 6.
                        if (customerEnquiryDayAndTime.Day == EnquiryDays.Monday.ToString()) { i = 0; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Tuesday.ToString()) { i = 1; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Wednesday.ToString()) { i = 2; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Thursday.ToString()) { i = 3; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Friday.ToString()) { i = 4; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Saturday.ToString()) { i = 5; }
                        else if (customerEnquiryDayAndTime.Day == EnquiryDays.Sunday.ToString()) { i = 6; }

                        // Gives the row its day name in title case. A day with no records keeps
                        // its blank Day cell.
                        lstTradingTimesEntity[i].Day = ToTitleCase(customerEnquiryDayAndTime.Day);

                        // Disabled entries show "N/A" in all three columns rather than times.
                        if (customerEnquiryDayAndTime.EnqType.Equals(EnquiryType.Trading.ToString()))
                        {
                            lstTradingTimesEntity[i].Trading = customerEnquiryDayAndTime.IsEnabled == true ? "Yes" : "N/A";
                            lstTradingTimesEntity[i].TradingFrom = customerEnquiryDayAndTime.IsEnabled == true ? dtFromTime.ToShortTimeString() : "N/A";
                            lstTradingTimesEntity[i].TradingTo = customerEnquiryDayAndTime.IsEnabled == true ? dtToTime.ToShortTimeString() : "N/A";
                        }
                        else if (customerEnquiryDayAndTime.EnqType.Equals(EnquiryType.Delivery.ToString()))
                        {
                            lstTradingTimesEntity[i].Delivery = customerEnquiryDayAndTime.IsEnabled == true ? "Yes" : "N/A";
                            lstTradingTimesEntity[i].DeliveryFrom = customerEnquiryDayAndTime.IsEnabled == true ? dtFromTime.ToShortTimeString() : "N/A";
                            lstTradingTimesEntity[i].DeliveryTo = customerEnquiryDayAndTime.IsEnabled == true ? dtToTime.ToShortTimeString() : "N/A";
                        }
                    }
                }
                // The whole collection is replaced, so the grid rebinds once with all seven rows.
                CustomerTradingTimesEntities = lstTradingTimesEntity;


            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Lowercases first because TextInfo.ToTitleCase leaves all-capital words as they are.
        /// "MONDAY" becomes "Monday" here, not "MONDAY". A null string throws.
        /// </summary>
        public string ToTitleCase(string str)
        {
            return CultureInfo.CurrentCulture.TextInfo.ToTitleCase(str.ToLower());
        }

        /// <summary>
        /// Refreshes the customer items tab information
        /// </summary>
        private async void RefreshCustomerItems()
        {
            try
            {
                // The customer items grid is replaced with whatever the query returns for the
                // current customer number.
                var items = await _browserARDB.GetCustomerItems(CustomerNumber);
                CustomerItemsEntities = new ObservableCollection<InvCustomerEntity>(items);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Refreshes the completes browser AR Form
        /// </summary>
        public void RefreshData(bool isRefreshAll = false)
        {
            try
            {
                // Moves the view back to the first tab whenever the whole screen is reloaded.
                SelectedTabIndex = 0;
                // Clears the HP schedule, so a contract from the previous customer is not left on
                // screen.
                HPEnquiryEntities = new ObservableCollection<HPEnquiryEntity>();
                // The customer info grid is always reloaded; all other tabs only when isRefreshAll
                // is true.
                RefreshClientInfo();
                if (isRefreshAll)
                {
                    // Every loader here is async void, so this method returns once each has
                    // reached its first await, not when the grids are full. The export and email
                    // callers raise their events straight after.
                    RefreshCustContacts();
                    RefreshCustLocationInfo();
                    RefreshAgeAnalysis();
                    RefreshQuoteInfo();
                    RefreshCustProfitability();
                    RefreshOrders();
                    RefreshTransactions();
                    RefreshSales();
                    RefreshTrends();
                    RefreshTargets();
                    RefreshLinkedCust();
                    RefreshHPEnq();
                    RefreshManJobs();
                    RefreshCustomEnquiries();
                    RefreshCustomerEnquiryDayAndTimeInformation();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Client Info tab
        /// </summary>
        private async void RefreshClientInfo()
        {
            try
            {

                // With multicurrency enabled, the currency is forced to the home currency, so the
                // foreign flag in the query below is false.
                if (SystemVariables.PL_MulticurrencyEnabled)
                {
                    Currency = SystemVariables.PL_HomeCurrencyCode;
                    CurrencyName = SystemVariables.PL_HomeCurrencyName;
                }

                // The second argument is true when Currency differs from the home currency code,
                // which asks the query for the foreign figures.
                var customers = await _browserARDB.GetClientInfo(CustomerNumber, string.Compare(Currency, SystemVariables.PL_HomeCurrencyCode) != 0);
                DisplayClientInfoEntities = new ObservableCollection<DisplayClientInfoBrowserAREntity>(customers);

                if (DisplayClientInfoEntities != null && DisplayClientInfoEntities.Count > 0)
                {
                    // The row whose Customer cell is "Notes" is moved out of the info grid into
                    // Notes. With no such row, Notes becomes null and the Remove below removes
                    // nothing.
                    Notes = DisplayClientInfoEntities.Where(x => x.Customer == "Notes").Select(x => x.Information).FirstOrDefault();
                    DisplayClientInfoEntities.Remove(DisplayClientInfoEntities.Where(x => x.Customer == "Notes").FirstOrDefault());

                    //Add notes to the  display client notes entity
                    DisplayClientNotesBrowserAREntities = new ObservableCollection<DisplayClientNotesBrowserAREntity>();
                    DisplayClientNotesBrowserAREntity displayClientNotesBrowserAREntity = new DisplayClientNotesBrowserAREntity();
                    displayClientNotesBrowserAREntity.Notes = Notes;
                    DisplayClientNotesBrowserAREntities.Add(displayClientNotesBrowserAREntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Customer contacts tab
        /// </summary>
        private async void RefreshCustContacts()
        {
            try
            {
                // The contacts grid is replaced with whatever the query returns for the current
                // customer number.
                var contacts = await _browserARDB.GetCustomerContacts(CustomerNumber);
                CustomerContactsEntities = new ObservableCollection<CustomerContactsEntity>(contacts);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Customer delivery location tab
        /// </summary>
        private async void RefreshCustLocationInfo()
        {
            try
            {

                var locations = await _browserARDB.GetCustomerLocations(CustomerNumber);
                CustomerLocationEntities = new ObservableCollection<CustomerLocEntity>(locations);
                // Visibility and header are decided before the placeholder row is added, so they
                // reflect only the real locations.
                IsDeliveryLocationVisible = CustomerLocationEntities.Count > 0;
                DelLocationHeader = CustomerLocationEntities.Count > 0 ? "Location Name" : "Location";
                // With no locations, a single row tells the user that no delivery addresses exist,
                // so the grid is never blank.
                if (CustomerLocationEntities.Count == 0) {
                    CustomerLocEntity customerLocEntity = new CustomerLocEntity();
                    customerLocEntity.LocationName = "No delivery addresses available";                
                    CustomerLocationEntities.Add(customerLocEntity);
                }
                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Age analysis tab
        /// </summary>
        private async void RefreshAgeAnalysis(bool isParameterAvailable = false)
        {
            try
            {
                // Builds the bucket captions from the period limits. With 30, 60 and 90 they read
                // "1 - 30 Over", "31 - 60 Over", "61 - 90 Over" and "90+ Over".
                Period1Over = "1 - " + _period1 + " Over";
                Period1To2Over = (_period1 + 1) + " - " + _period2 + " Over";
                Period1To3Over = (_period2 + 1) + " - " + _period3 + " Over";
                Period3Over = _period3 + "+ Over";
                decimal totalAllDue = 0;

                // Foreign means the customer's currency differs from the home currency; the
                // foreign amount column InvAmountF is then used.
                bool isForeign = false;
                if (string.Compare(Currency, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    isForeign = false;
                }
                else
                {
                    isForeign = true;
                }
                // The cut-off date is DaysNud days before the session date. For example, with 365
                // and a session date of 1 July, it is 1 July of the year before.
                int lastDays = DaysNud * -1;
                DateTime dateToCheckAllDue = SystemVariables.PL_SessionDate.AddDays(lastDays);

                // The constant 3, the last-year-ended date and the checkbox flag are passed
                // through to the query as they are.
                var customers = await _browserARDB.GetAgeAnalysisData(CustomerNumber, 3, SystemVariables.PL_LYEnded, dateToCheckAllDue, isParameterAvailable);
                var custTransEntities = new ObservableCollection<CustTransEntity>(customers);
                // The grid is cleared first, so an empty result leaves it empty.
                if (AgeEnalysisEntities != null)
                {
                    AgeEnalysisEntities.Clear();
                }

                if (custTransEntities != null && custTransEntities.Count > 0)
                {

                    foreach (var custTransEntity in custTransEntities)
                    {
                        // Each row starts with all buckets at zero, and only one bucket gets the
                        // amount, so a row's buckets add up to its Total.
                        decimal currentValue = 0;
                        decimal period2Value = 0;
                        decimal period3Value = 0;
                        decimal period4Value = 0;
                        decimal period5Value = 0;

                        // The stored type codes are cast to the vendor transaction enums. The pair
                        // of codes, the sign of the amount and the document prefix choose the
                        // label.
                        mEnums.PL_VendTransType transType = (mEnums.PL_VendTransType)custTransEntity.TransType;
                        mEnums.PL_VendTransDTType transTypeDT = (mEnums.PL_VendTransDTType)custTransEntity.TransTypeDT;
                        decimal invAmount = new decimal();
                        // Foreign customers are aged on the foreign amount, home-currency
                        // customers on the home amount.
                        invAmount = !isForeign ? custTransEntity.InvAmount : custTransEntity.InvAmountF;
                        string transactionType = string.Empty;


                        // A normal invoice with a non-negative amount is labelled by its prefix:
                        // "SO-" Sales Order, "LB-" Lay-By, otherwise Invoice.
                        // AgeAnalysisDoubleClick routes on these exact labels, so a change here
                        // changes which form opens.
                        if (transType == mEnums.PL_VendTransType.Invoice && transTypeDT == mEnums.PL_VendTransDTType.Normal &&
                            invAmount >= 0)
                        {
                            if (custTransEntity.SalesOrder.Trim().StartsWith("SO-"))
                            {
                                transactionType = "Sales Order";
                            }
                            else if (custTransEntity.SalesOrder.Trim().StartsWith("LB-"))
                            {
                                transactionType = "Lay-By";
                            }
                            else
                            {
                                transactionType = "Invoice";
                            }
                        }
                        else if (transType == mEnums.PL_VendTransType.Invoice && transTypeDT == mEnums.PL_VendTransDTType.Normal && invAmount < 0)
                        {

                            // A negative normal invoice is a Credit Request when its document
                            // starts with "CR-", otherwise a Credit Note.
                            transactionType = custTransEntity.SalesOrder.Trim().StartsWith("CR-") ? "Credit Request" : "Credit Note";
                        }
                        else if (transType == mEnums.PL_VendTransType.Invoice && transTypeDT == mEnums.PL_VendTransDTType.Invoice)
                        {
                            // The "SO-" prefix turns this pair into a Deposit; any other document
                            // is a Receipt.
                            transactionType = custTransEntity.SalesOrder.Trim().StartsWith("SO-") ? "Deposit" : "Receipt";
                        }
                        else if (transType == mEnums.PL_VendTransType.Invoice && transTypeDT == mEnums.PL_VendTransDTType.VendorSettlement)
                        {
                            transactionType = "Discount";
                        }
                        else if (transType == mEnums.PL_VendTransType.Payment && transTypeDT == mEnums.PL_VendTransDTType.Normal)
                        {
                            transactionType = "Deposit";
                        }
                        else if (transType == mEnums.PL_VendTransType.Payment && transTypeDT == mEnums.PL_VendTransDTType.Invoice)
                        {
                            transactionType = "Applied";
                        }
                        else if (transType == mEnums.PL_VendTransType.Journal && transTypeDT == mEnums.PL_VendTransDTType.Accural)
                        {
                            transactionType = "Journal";
                        }
                        else if (transType == mEnums.PL_VendTransType.Journal && transTypeDT == mEnums.PL_VendTransDTType.Invoice)
                        {
                            transactionType = "Receipt";
                        }
                        else
                        {
                            // Any pair not listed is labelled "UNKNOWN", which matches no
                            // double-click branch, so such rows open nothing.
                            transactionType = "UNKNOWN";
                        }

                        totalAllDue += invAmount;

                        // Amounts due on or after the session date are current. Only earlier due
                        // dates are aged.
                        if (custTransEntity.DueDate >= SystemVariables.PL_SessionDate.Date)
                        {
                            currentValue += invAmount;
                        }
                        else
                        {
                            // Whole days overdue. With the default limits, 10 days falls in
                            // Period2Value, 45 in Period3Value, 75 in Period4Value and 100 in
                            // Period5Value. Exactly 30 days still counts as the first bucket,
                            // because each limit is inclusive.
                            long difference = (SystemVariables.PL_SessionDate - custTransEntity.DueDate).Days;
                            if (difference <= _period1)
                            {
                                period2Value = invAmount;
                            }
                            else if (difference <= _period2)
                            {
                                period3Value = invAmount;
                            }
                            else if (difference <= _period3)
                            {
                                period4Value = invAmount;
                            }
                            else
                            {
                                period5Value = invAmount;
                            }
                        }

                        // A new display row is built rather than reusing the query row, so the
                        // grid holds only the label, the total and the bucket values.
                        AgeEnalysisEntities.Add(new CustTransEntity
                        {
                            SalesOrder = custTransEntity.SalesOrder,
                            InvDepNumber = custTransEntity.InvDepNumber,
                            JournalDate = custTransEntity.JournalDate,
                            DueDate = custTransEntity.DueDate,
                            Transaction = transactionType,
                            Total = invAmount,
                            Current = currentValue,
                            Period2Value = period2Value,
                            Period3Value = period3Value,
                            Period4Value = period4Value,
                            Period5Value = period5Value
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Set in the finally block, so it is true even when the load failed.
                _isDoneLoading = true;
            }
        }

        /// <summary>
        /// Quote information
        /// </summary>
        private async void RefreshQuoteInfo()
        {
            try
            {
                bool isFilterDate = false;
                // The date range is applied only when the filter-date choice is selected.
                // Otherwise FromDate and ToDate go to the query with the flag false.
                if (SelectedQuotes == EnumHelper.GetDescriptionAttribute(QuotesEnum.FilterDate))
                {
                    isFilterDate = true;
                }

                // The quotes grid is replaced with the result for the current customer.
                var quotes = await _browserARDB.GetQuotesInfo(CustomerNumber, isFilterDate, FromDate, ToDate);
                CustomerQuotesEntities = new ObservableCollection<OrderDocEntity>(quotes);
                _isDoneLoading = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Customer Profitability tab
        /// </summary>
        private async void RefreshCustProfitability()
        {
            try
            {
                // The profitability column is shown from the first load on and is never hidden
                // again.
                IsVisibleProfitabilityColumn = true;

                var customers = await _browserARDB.GetCustomerProfitability(CustomerNumber);
                CustomerProfitabilityEntities = new ObservableCollection<DisplayCustomerProfitabilityEntity>(customers);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open orders tab
        /// </summary>
        private async void RefreshOrders()
        {
            try
            {
                bool isFilterDate = false;
                // Same rule as quotes: the date range counts only when the orders combo holds the
                // filter-date choice.
                if (SelectedOrders == EnumHelper.GetDescriptionAttribute(OpenOrdersEnum.FilterDate))
                {
                    isFilterDate = true;
                }

                var orders = await _browserARDB.GetOpenOrdersInfo(CustomerNumber, isFilterDate, FromDate, ToDate);
                OpenOrdersEntities = new ObservableCollection<DisplayOpenOrdersEntity>(orders);
                // The tax code column is shown once tax codes are set up. Nothing here hides it
                // again.
                if (_taxCodes.TaxNotSetup == false)
                {
                    IsVisibleTaxCode = true;
                }

                _isDoneLoading = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Transactions tab
        /// </summary>
        private async void RefreshTransactions()
        {
            try
            {
                bool isForeign = false;
                decimal balance = 0;

                // Same currency rule as the age analysis: the foreign amounts are used when
                // Currency is not the home currency.
                if (string.Compare(Currency, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    isForeign = false;
                }
                else
                {
                    isForeign = true;
                }

                int lastXdays = DaysNud * -1;

                ObservableCollection<CustTransEntity> custTransDateList = new ObservableCollection<CustTransEntity>();
                // The constant 3, the two checkbox flags and the date range go to the query as
                // they are.
                var customers = await _browserARDB.GetCustomerTransactions(CustomerNumber, 3, IsCheckedDisplaySalesOrders, IsCheckedZeroReceipt, FromDate, ToDate);
                custTransDateList = new ObservableCollection<CustTransEntity>(customers);

                //Fetch opening balance 
                ObservableCollection<CustTransEntity> custTransOpenBalList = new ObservableCollection<CustTransEntity>();
                // A separate query returns everything before FromDate. Adding its amounts gives
                // the opening balance.
                custTransOpenBalList = new ObservableCollection<CustTransEntity>(await _browserARDB.GetCustomerTransactionsOpenBal(CustomerNumber, 3, FromDate));

                decimal openTransAmt = new decimal();
                if (custTransOpenBalList != null && custTransOpenBalList.Count > 0)
                {
                    foreach (var item in custTransOpenBalList)
                    {
                        // For example, earlier amounts of 200, -50 and -30 give an opening balance
                        // of 120.
                        openTransAmt += !isForeign ? item.InvAmount : item.InvAmountF; //Add opening balance
                    }
                }

                // The collection is cleared and refilled rather than replaced, so the bound grid
                // keeps the same instance.
                if (TransactionsEntities != null) TransactionsEntities.Clear();

                // The opening row goes in the Credit column when negative and in the Debit column
                // otherwise. It is dated FromDate and always shown, even with no movements.
                if (openTransAmt < 0)
                {
                    TransactionsEntities.Add(new DisplayTransactionEntity
                   {
                       Date = FromDate,
                       Transaction = Palladium.Common.Shared.SystemVariables.OpeningBalanceText,
                       Credit = openTransAmt,
                       Balance = openTransAmt,
                   });
                }
                else
                {
                    TransactionsEntities.Add(new DisplayTransactionEntity
                   {
                       Date = FromDate,
                       Transaction = Palladium.Common.Shared.SystemVariables.OpeningBalanceText,
                       Debit = openTransAmt,
                       Balance = openTransAmt,
                   });
                }

                // The running balance starts from the opening amount and is carried through each
                // row in query order.
                balance = openTransAmt;


                if (custTransDateList != null && custTransDateList.Count > 0)
                {
                    for (int j = 0; j < custTransDateList.Count; j++)
                    {

                        decimal invAmount = new decimal();
                        invAmount = !isForeign ? custTransDateList[j].InvAmount : custTransDateList[j].InvAmountF;
                        DateTime dueDate = custTransDateList[j].DueDate;

                        string transactionType = string.Empty;

                        int transTypeID = custTransDateList[j].TransType;
                        int transTypeDT = custTransDateList[j].TransTypeDT;


                        // Document prefixes win over type codes, and Contains is used, so any id
                        // containing "SO-", "LB-" or "CR-" gets that label whatever its codes are.
                        // TransactionsDoubleClick routes on these labels.
                        if (custTransDateList[j].InvDocID.Trim().Contains("SO-"))
                        {
                            transactionType = "Sales Order";
                        }
                        else if (custTransDateList[j].InvDocID.Trim().Contains("LB-"))
                        {
                            transactionType = "Lay-By";
                        }
                        else if (custTransDateList[j].InvDocID.Trim().Contains("CR-"))
                        {
                            transactionType = "Credit Request";
                        }
                        else if (transTypeID == 1 && transTypeDT == 1 && invAmount >= 0)
                        {
                            transactionType = "Invoice";
                        }
                        else if (transTypeID == 1 && transTypeDT == 1 && invAmount < 0)
                        {
                            transactionType = "Credit Note";
                        }
                        else if (transTypeID == 1 && transTypeDT == 2)
                        {
                            transactionType = "Receipt";
                        }
                        else if (transTypeID == 1 && transTypeDT == 3)
                        {
                            transactionType = "Discount";
                        }
                        else if (transTypeID == 2 && transTypeDT == 1)
                        {
                            transactionType = "Diposit";
                        }
                        else if (transTypeID == 2 && transTypeDT == 2)
                        {
                            transactionType = "Applied";
                        }
                        else if (transTypeID == 3 && transTypeDT == 5)
                        {
                            transactionType = "Journal";
                        }
                        else if (transTypeID == 3 && transTypeDT == 2)
                        {
                            transactionType = "Receipt";
                        }
                        else
                        {
                            transactionType = "UNKNOWN";
                        }


                        // For example, with an opening balance of 120, rows of +50 and -30 give
                        // balances of 170 and 140.
                        balance += invAmount;

                        // Positive amounts go to Debit. Zero or negative amounts go to Credit with
                        // the sign removed: -30 shows as Credit 30, and 0 shows 0 in both columns.
                        TransactionsEntities.Add(new DisplayTransactionEntity
                        {
                            Date = custTransDateList[j].JournalDate,
                            Document = custTransDateList[j].InvDocID,
                            Reference = custTransDateList[j].InvDepNumber,
                            Transaction = transactionType,
                            Debit = (invAmount > 0) ? invAmount : 0,
                            Credit = (invAmount > 0) ? 0 : (invAmount * -1),
                            Balance = balance,
                            CustPayID = Convert.ToString(custTransDateList[j].CustPayID)
                        });

                        //Print Closing Balance
                        if (j == custTransDateList.Count - 1)
                        {
                            // After the last movement, a closing row with the final balance is
                            // added, in Credit when negative and Debit otherwise. With no
                            // movements there is no closing row.
                            if (balance < 0)
                            {
                                TransactionsEntities.Add(new DisplayTransactionEntity
                                {
                                    Date = custTransDateList[0].JournalDate,
                                    Transaction = Palladium.Common.Shared.SystemVariables.ClosingBalanceText,
                                    Credit = balance,
                                    Balance = balance,
                                });
                            }
                            else
                            {
                                TransactionsEntities.Add(new DisplayTransactionEntity
                                {
                                    Date = custTransDateList[0].JournalDate,
                                    Transaction = Palladium.Common.Shared.SystemVariables.ClosingBalanceText,
                                    Debit = balance,
                                    Balance = balance,
                                });
                            }
                        }


                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Item Sales tab
        /// </summary>
        private async void RefreshSales()
        {
            try
            {
                // Item sales always use the date range, with no all-dates choice.
                var customerSales = await _browserARDB.GetItemSalesData(CustomerNumber, FromDate, ToDate);
                ItemSalesEntities = new ObservableCollection<DisplayItemSalesEntity>(customerSales);

                IsVisibleItemSalesColumn = true;
                _isDoneLoading = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Trends/Graph tab
        /// </summary>
        private async void RefreshTrends()
        {
            try
            {

                // On the first trends load the range is widened by a year. For example, FromDate 1
                // March 2024 queries from 1 March 2023, so the chart starts with a fuller history.
                var customerTrends = await _browserARDB.GetTrendsData(CustomerNumber, IsFirstTime == true ? FromDate.AddYears(-1) : FromDate, ToDate);
                var cutomerTrendsEntities = new ObservableCollection<DisplayTrendsEntity>(customerTrends);
                ChartPointsBinding(cutomerTrendsEntities);
                 
                _isDoneLoading = true;
                // Once the trends have loaded, cancelling a later customer lookup no longer closes
                // the screen.
                IsFirstTime = false;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Customer Target tab
        /// </summary>
        private async void RefreshTargets()
        {
            try
            {
                // Grab the information and load the CustomerTargetEntities
                var customerTarget = await _browserARDB.GetCustomerTargets(CustomerNumber);
                // The targets grid is replaced with the query result.
                CustomerTargetEntities = new ObservableCollection<DisplayCustomerTargetEntity>(customerTarget);
                // Visible here means "no targets": with zero rows, IsTargetsVisible becomes true
                // and IsTargetsSet false.
                IsTargetsVisible = !(CustomerTargetEntities.Count > 0);
                IsTargetsSet = !IsTargetsVisible;

                // An empty result gets a single message row, so the grid always shows something.
                if (IsTargetsVisible)
                {
                    DisplayCustomerTargetEntity displayCustomerTargetEntity = new DisplayCustomerTargetEntity();
                    displayCustomerTargetEntity.Targets = "No targets have been setup for this account";
                    CustomerTargetEntities.Add(displayCustomerTargetEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Linked Customer tab 
        /// </summary>
        private async void RefreshLinkedCust()
        {
            try
            {
                // The linked customers grid is replaced with the query result.
                var customers = await _browserARDB.GetLinkedCustomers(CustomerNumber);
                LinkedCustomerEntities = new ObservableCollection<CustomerEntity>(customers);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// HP Enquiry tab
        /// </summary>
        private async void RefreshHPEnq()
        {
            try
            {
                var paymentPlanViewModel = new PaymentPlanViewModel();

                // The list and the combo are cleared together, so they stay in step.
                if (_paymentPlanList != null)
                {
                    _paymentPlanList.Clear();
                }

                if (HPContractList != null)
                {
                    HPContractList.Clear();
                }

                // The placeholder always stays at index 0, ahead of the customer's contract ids.
                HPContractList.Add("Select Contract");

                // Each returned document id becomes a contract choice in both lists.
                var invDocIDList = new List<string>(await _browserARDB.GetInvDocIDList(CustomerNumber));
                if (invDocIDList != null && invDocIDList.Count > 0)
                {
                    foreach (var invDocID in invDocIDList)
                    {
                        HPContractList.Add(invDocID);
                        _paymentPlanList.Add(invDocID);
                    }
                }

            }
            catch (Exception ex)
            { 
                ErrorDialog.ShowDialog(ex);
            }

            // Runs after the catch, so the combo falls back to the placeholder even when the query
            // failed. The setter runs the selection handler only if the selection really changes,
            // and the placeholder disables the print-contract button.
            SelectedHPContract = HPContractList[0];
        }

        /// <summary>
        /// Man Jobs info tab
        /// </summary>
        private async void RefreshManJobs()
        {
            try
            {
                // The customer number and the constants 0 and 3 are passed to the query as they
                // are.
                var manJobs = await _browserARDB.GetCustomerManJobs(CustomerNumber, 0, 3);
                ManJobsEntities = new ObservableCollection<ManJobEntity>(manJobs);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Custom enquiry tab
        /// </summary>
        private async void RefreshCustomEnquiries()
        {
            try
            {
                // The custom enquiries grid is filled from the contract billing enquiries query
                // for this customer.
                var customerEnquiries = await _browserARDB.GetContractBillEnquiriesSelect(CustomerNumber);
                CustomerEnquiriesEntities = new ObservableCollection<DisplayCustomerEnquiryEntity>(customerEnquiries);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void LoadColumnSettings()
        {
        }

        private void SetCustomerItemColumns()
        {
        }

        /// <summary>
        /// When the combo box is changed and applies the selection to the dates
        /// </summary>
        public void TimeFrameSelectionChanged()
        {
            try
            {
                // The date panel is locked by default. Only the "Other" choice unlocks it for
                // manual dates.
                IsEnabledDatePanel = false;

                DateTime toDateToUse = DateTime.Now;

                //if current date is less than the current dateftime from DB, bring the sesion date
                //Otherwise display current date
                toDateToUse = DateTime.Today < mSysVariables.dteSessionDate ? mSysVariables.dteSessionDate : DateTime.Today;

                // Each choice sets FromDate first and ToDate second, so the FromDate setter's
                // range check is always overwritten by the intended end date.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Today))
                {
                    FromDate = toDateToUse;
                    ToDate = toDateToUse;
                }
                // For example, with an end date of 15 March the range is 8 March to 15 March.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Last7))
                {
                    FromDate = toDateToUse.AddDays(-7);
                    ToDate = toDateToUse;
                }
                // For example, with an end date of 15 March the range is 1 March to 15 March.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.MonthToDate))
                {
                    FromDate = new DateTime(toDateToUse.Year, toDateToUse.Month, 1);
                    ToDate = toDateToUse;
                }
                // The financial year start comes from the system variables rather than 1 January.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.YearToDate))
                {
                    FromDate = mSysVariables.dteCurrentYearBegan;
                    ToDate = toDateToUse;
                }
                // Last year uses the stored start and end of the previous financial year, not the
                // computed end date.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.LastYear))
                {
                    FromDate = mSysVariables.dteLYStarted;
                    ToDate = mSysVariables.dteLYEnded;
                }
                // "Other" starts from the year-to-date range and unlocks the dates for editing. No
                // reload starts, so the user chooses the dates and then triggers a refresh.
                if (SelectedTimeFrame == EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Other))
                {
                    FromDate = mSysVariables.dteCurrentYearBegan;
                    ToDate = toDateToUse;
                    IsEnabledDatePanel = true;
                }

                //Prevent this from firing when the form is loading initially
                if (SelectedTimeFrame != EnumHelper.GetDescriptionAttribute(TimeFrameEnum.Other) && !_isFormLoading)
                {
                    // Reloads every date-driven tab at once, whichever tab is showing. Each loader
                    // is async void, so all four run at the same time.
                    RefreshQuoteInfo();
                    RefreshTransactions();
                    RefreshSales();
                    RefreshTrends();
                }



            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Gets the chart date and values binded
        /// </summary>
        /// <param name="trendsData"></param>
        private void ChartPointsBinding(ObservableCollection<DisplayTrendsEntity> trendsData)
        {
            try
            {
                //Binding the points collection bar chart with points
                PointsCollectionBarChart = new PointsCollectionBarChart();
                // Each trend row becomes one bar, in the order the query returns them.
                foreach (var sales in trendsData)
                {
                    // Day 1 is used only to format the month name. Month must be 1 to 12 or the
                    // constructor throws.
                    DateTime date = new DateTime(sales.Year, sales.Month, 1);
                    // The label is the current culture's short month name plus the last two digits
                    // of a four-digit year. For example, year 2024 and month 4 give "Apr 24" in
                    // English.
                    XAxisValue = date.ToString("MMM") + " " + Convert.ToString(sales.Year).Substring(2, 2);

                    // TotalSales is converted to decimal for the chart point's value.
                    PointsCollectionBarChart.Add(new ChartPoint(XAxisValue, Convert.ToDecimal(sales.TotalSales)));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// When the selected HP contract combobox is changed
        /// </summary>
        /// <param name="contract"></param>
        private async void AddISContractToGrid(string contract)
        {
            // A new empty schedule is shown at once, so the previous contract's rows disappear
            // while the plan loads.
            HPEnquiryEntities = new ObservableCollection<HPEnquiryEntity>();

            decimal totalContractValue = new decimal();

            try
            {
                // Loads the plan into the field that HPGetAmountDue also reads, so the amount due
                // computed at the end matches this contract.
                _paymentPlan = await _browserARDB.GetPaymentPlanData(contract);
                    // For foreign contracts, the foreign figures are copied over the home figures,
                    // so everything below works in the contract's own currency.
                    if (!_paymentPlan.IsForeign)
                    {
                        _paymentPlan.Total = _paymentPlan.Total;
                        _paymentPlan.InsuranceRate = _paymentPlan.InsuranceRate;
                        _paymentPlan.Deposit = _paymentPlan.Deposit;
                        _paymentPlan.InstallmentAmount = _paymentPlan.InstallmentAmount;
                        _paymentPlan.LastInstallment = _paymentPlan.LastInstallment;
                        _paymentPlan.FcPrtn = _paymentPlan.FcPrtn;
                        _paymentPlan.FcLastPrtn = _paymentPlan.FcLastPrtn;
                    }
                    else
                    {
                        _paymentPlan.Total = _paymentPlan.TotalF;
                        _paymentPlan.InsuranceRate = _paymentPlan.InsuranceRateF;
                        _paymentPlan.Deposit = _paymentPlan.DepositF;
                        _paymentPlan.InstallmentAmount = _paymentPlan.InstallmentAmountF;
                        _paymentPlan.LastInstallment = _paymentPlan.LastInstallmentF;
                        _paymentPlan.FcPrtn = _paymentPlan.FcPrtnF;
                        _paymentPlan.FcLastPrtn = _paymentPlan.FcLastPrtnF;
                    }

                _paymentPlan.InterestRate = _paymentPlan.InterestRate;
                _paymentPlan.InstallmentPeriod = _paymentPlan.InstallmentPeriod;
                _paymentPlan.FirstInstallmentDate = _paymentPlan.FirstInstallmentDate;
                _paymentPlan.OverdueInterest = _paymentPlan.OverdueInterest;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // After an error the schedule stays empty and AmountDueText is not updated.
                return;
            }


            if (_paymentPlan != null)
            {
                // Total value is every full installment plus the last one. For example, 12 periods
                // of 100 with a last installment of 120 give 11 × 100 + 120 = 1220.
                totalContractValue = ((_paymentPlan.InstallmentPeriod - 1) * _paymentPlan.InstallmentAmount) + _paymentPlan.LastInstallment;
            }

            // One row per installment period, numbered from 1. Zero periods give an empty
            // schedule.
            for (int i = 1; i <= _paymentPlan.InstallmentPeriod; i++)
            {
                // Each period runs one month from the first installment date. For example,
                // starting 15 January, period 1 is 15 January to 14 February and period 2 is 15
                // February to 14 March.
                HPEnquiryEntity hpEnquiryEntity = new HPEnquiryEntity
                {
                    Period = i,
                    From = _paymentPlan.FirstInstallmentDate.AddMonths(i - 1),
                    To = _paymentPlan.FirstInstallmentDate.AddMonths(i).AddDays(-1),
                };


                // The last period owes the full contract value and offers no discount, so its
                // balance and early settlement are both zero.
                if (i == _paymentPlan.InstallmentPeriod)
                {
                    hpEnquiryEntity.TotalDue = totalContractValue;
                    hpEnquiryEntity.AvailableDiscount = 0;
                }
                else
                {
                    // Earlier periods owe the periods paid so far times the installment. For
                    // example, period 3 of 100 each owes 300.
                    hpEnquiryEntity.TotalDue = i * _paymentPlan.InstallmentAmount;
                    // The discount counts down as periods pass. With 12 periods, period 3 offers
                    // FcLastPrtn plus 8 × FcPrtn.
                    hpEnquiryEntity.AvailableDiscount = _paymentPlan.FcLastPrtn + ((_paymentPlan.InstallmentPeriod - i - 1) * _paymentPlan.FcPrtn);
                }

                // Balance is what remains of the contract: 1220 - 300 = 920 for period 3 in the
                // example above.
                hpEnquiryEntity.Balance = totalContractValue - hpEnquiryEntity.TotalDue;
                // Early settlement is the remaining balance less the discount available in that
                // period.
                hpEnquiryEntity.EarlySettlement = hpEnquiryEntity.Balance - hpEnquiryEntity.AvailableDiscount;
                HPEnquiryEntities.Add(hpEnquiryEntity);
            }

            // Runs only after the plan has loaded, so the amount due uses this contract's figures
            // and the current calculation date.
            AmountDueText = Convert.ToString(await HPGetAmountDue());
        }

        /// <summary>
        /// When the Display Sales Order is changed from transactions and age analysis tabs
        /// </summary>
        private void DisplaySalesOrdersCheckedChanged()
        {
            try
            {
                // Any tab except transactions reloads the age analysis. This covers the item sales
                // tab, where the checkbox is also shown.
                if (SelectedTabPage.Name != SystemVariables.ARTransactionTabPage)
                {
                    if (IsCheckedDisplaySalesOrders)
                    {
                        RefreshAgeAnalysis(true);
                    }
                    else
                    {
                        RefreshAgeAnalysis();
                    }
                }
                else
                {
                    RefreshTransactions();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void RefreshClick()
        {
            try
            {
                // Without a customer the error is shown, but the method still goes on to refresh
                // and save settings.
                if (string.IsNullOrEmpty(CustomerNumber))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCustomerMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            // Reloads only the visible tab with the current filters.
            RefreshTabs();
            // Saves the filters after each manual refresh, so LoadXmlSettings restores them next
            // time.
            WriteXmlSettings();
        }

        private void WriteXmlSettings()
        {
            try
            {
                // Stores the same five values that LoadXmlSettings reads back, under the same
                // application key.
                clGlobalSet globalSettings = new clGlobalSet(clGlobalSet.PalladiumApplication.BrowseAR);
                globalSettings.AREnquiriesTimeFrame = SelectedTimeFrame;
                globalSettings.AREnquiriesDateFrom = FromDate;
                globalSettings.AREnquiriesDateToo = ToDate;
                globalSettings.AREnquiriesSOSelection = SelectedOrders;
                globalSettings.AREnquiriesSQSelection = SelectedQuotes;
                // Nothing is stored until SaveSettings runs.
                globalSettings.SaveSettings();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// When the selected HP Contract changes
        /// </summary>
        private async void HPContractSelectionChanged()
        {
            try
            {
                if (SelectedHPContract != null)
                {
                    // The placeholder disables contract printing and leaves the previous schedule
                    // and amount due on screen.
                    if (SelectedHPContract.Trim() == "Select Contract")
                    {
                        IsEnabledPrintContractBtn = false;
                        return;
                    }

                    // AddISContractToGrid is async void and is not awaited, so this handler
                    // returns before the schedule is built.
                    IsEnabledPrintContractBtn = true;
                    // The schedule load works out the amount due once the plan for this contract
                    // has been loaded.
                    AddISContractToGrid(SelectedHPContract);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To calculate the HP amount due on different date
        /// </summary>
        /// <returns></returns>
        public async Task<decimal> HPGetAmountDue()
        {
            decimal amountDue = 0;
            try
            {
                // With no contract selected the amount due is 0. The placeholder is not caught
                // here, so a date change then uses the plan last loaded.
                if (SelectedHPContract == null) return amountDue;
                // Counts the installment periods reached by the calculation date; see
                // AccountingPeriod.
                int periodToProcess = AccountingPeriod(_paymentPlan.FirstInstallmentDate, HPAmountDueCalcDate);
                // A calculation date before the first installment gives a period below 1, and
                // nothing is due yet.
                if (periodToProcess < 1) return amountDue;

                DateTime firstInstallmentDate = _paymentPlan.FirstInstallmentDate;
                DateTime amountDueDate = HPAmountDueCalcDate;
                decimal totalContractValue = 0;
                decimal totalPayments = 0;
                decimal penaltyArrears = 0;

                var hpContractAmountEntity = new List<HPContractAmountEntity>();
                // Fetches the payment and penalty rows for this customer and contract up to the
                // calculation date.
                hpContractAmountEntity = new List<HPContractAmountEntity>(await _browserARDB.GetAmountForHPContract(CustomerNumber, SelectedHPContract, amountDueDate));
                // The total paid comes from the first row only, while penalties are summed over
                // all rows. No rows means nothing paid.
                totalPayments = hpContractAmountEntity.Count == 0 ? 0 : Convert.ToDecimal(hpContractAmountEntity[0].Payments);

                if (hpContractAmountEntity != null && hpContractAmountEntity.Count > 0)
                {
                    foreach (var hpContractAmount in hpContractAmountEntity)
                    {
                        penaltyArrears += hpContractAmount.PenaltyArrears;
                    }
                }

                // The deposit is not counted as an installment payment. For example, 450 paid with
                // a 200 deposit counts as 250.
                totalPayments = totalPayments - _paymentPlan.Deposit;

                // Up to the last period, the amount owed is periods reached times the installment;
                // past it, the whole contract value.
                totalContractValue = periodToProcess <= _paymentPlan.InstallmentPeriod
                    ? periodToProcess * _paymentPlan.InstallmentAmount
                    : ((_paymentPlan.InstallmentPeriod - 1) * _paymentPlan.InstallmentAmount) +
                      _paymentPlan.LastInstallment;
                // For example, period 3 of 12 at 100 owes 300. With 250 paid and 10 in penalty
                // arrears, the amount due is 300 - 250 + 10 = 60.
                amountDue = totalContractValue - totalPayments + penaltyArrears;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            return amountDue;
        }

        private int AccountingPeriod(DateTime date1, DateTime date2)
        {
            int accountPeriod = 0;
            try
            {
                // Whole months between the two dates. For example, from 10 January to 15 March
                // gives 2.
                accountPeriod = ((date2.Year - date1.Year) * 12) + (date2.Month - date1.Month);

                // The day of the month counts the current period once it is reached. With the
                // example above, 15 March gives 3, but 5 March stays at 2. A date in an earlier
                // month gives 0 or less.
                if (date2.Day >= date1.Day)
                {
                    accountPeriod++;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return accountPeriod;
        }

        private async void HPAmountDueCalcDateChanged()
        {
            try
            {
                // Runs again whenever the calculation date changes, against the plan already
                // loaded.
                AmountDueText = Convert.ToString(await HPGetAmountDue());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void QuotesDoubleClick()
        {
            try
            {
                // Reading the selected quote throws if no row is selected; the catch reports it.
                var docNumber = SelectedCustomerQuote.DocumentNumber;
                var methodName = SelectedCustomerQuote.Method;

                // Rows without a document number open nothing.
                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }
                // The Method text decides what opens. Quote orders load a sales document view and
                // pass it to the view.
                if (methodName == "Quote Order")
                {
                    var salesViewModel = new SalesViewModel(ARSalesType.SalesDocument);
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
                else if (methodName == "Freehand Quotes")
                {
                    // Freehand quotes are opened by the view from the document number alone.
                    if (EventOpenSalesQuotes != null)
                    {
                        EventOpenSalesQuotes(docNumber);
                    }
                }
                else if (methodName == "Quotation Job")
                {
                    // Only quotation jobs whose number starts with "WQ-" open. Other numbers are
                    // ignored.
                    if (docNumber.Trim().StartsWith("WQ-"))
                    {
                        var quoteViewModel = new CreateQuotationViewModel(WSTransactionType.QuotationJob);
                        quoteViewModel.DocNumberForNavigate = docNumber;
                        quoteViewModel.LoadQuotation(true);
                        quoteViewModel.IsLoadingQutation = true;
                        if (EventDlgtOpenSalesPickerFormForInvoiceJob != null)
                        {
                            EventDlgtOpenSalesPickerFormForInvoiceJob(quoteViewModel);
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void AgeAnalysisDoubleClick()
        {
            try
            {
                // Routing below uses the Transaction label built by RefreshAgeAnalysis, so the two
                // must keep the same wording.
                var docNumber = SelectedAgeAnalysisEntity.SalesOrder;
                var transactionType = SelectedAgeAnalysisEntity.Transaction;

                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }

                // Invoices and credit notes are looked up in history first. A missing document
                // raises not-found, and a document flagged HistoryTrans raises cannot-open.
                if (transactionType.Trim() == "Invoice" || transactionType.Trim() == "Credit Note")
                {
                    var salesViewModel = await _browserARDB.GetHistoryTrans(docNumber);
                    if (salesViewModel == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DocumentNotFound);
                    }
                    if (salesViewModel.HistoryTrans)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.TransCantOpen);
                    }
                }


                // First rights check, by document prefix: "IN-", "CN-" and "SO-" each need their
                // own sales right unless the user is an admin, and a refusal is raised as an
                // error.
                if (docNumber.Trim().StartsWith("IN-"))
                {
                    if (CommonProperties.PL_oCurrentUser.ARSalesInvoices == false && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage);
                    }
                }
                else if (docNumber.Trim().StartsWith("CN-"))
                {
                    if (CommonProperties.PL_oCurrentUser.ARCreditNotes == false && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage);
                    }
                }
                else if (docNumber.Trim().StartsWith("SO-"))
                {
                    if (CommonProperties.PL_oCurrentUser.ARSalesOrders == false && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage);
                    }
                }

                // Second check, by label: without the matching right the method returns silently,
                // with no admin exception.
                if (transactionType == "Invoice" || transactionType == "Credit Note")
                {
                    if (CommonProperties.PL_oCurrentUser.ARSalesInvoices == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    // Invoice jobs, numbered "IJB-", open in the job view. All other invoices and
                    // credit notes open in the sales invoice view.
                    if (docNumber.Trim().StartsWith("IJB-"))
                    {
                        //Open Sales Dialog for invoince job 
                        //Show   History Sales Invoice Job form
                        CreateQuotationViewModel quoteViewModel = new CreateQuotationViewModel(WSTransactionType.InvoiceJob);
                        quoteViewModel.DocNumberForNavigate = Convert.ToString(docNumber);
                        quoteViewModel.LoadInvoiceJob(true);
                        quoteViewModel.IsLoadingInv = true;
                        if (EventDlgtOpenSalesPickerFormForInvoiceJob != null)
                        {
                            EventDlgtOpenSalesPickerFormForInvoiceJob(quoteViewModel);
                        }
                    }
                    else
                    {
                        //Open Sales Dialog
                        //Show History Sale invoince form
                        var salesViewModel = new SalesViewModel(ARSalesType.SalesInvoice);
                        await salesViewModel.Load();
                        salesViewModel.LoadInv(docNumber);
                        if (EventOpenSalesPickerForm != null)
                        {
                            EventOpenSalesPickerForm(salesViewModel);
                        }
                    }
                }
                else if (transactionType == "Sales Order" || transactionType == "Credit Request")
                {
                    // Sales orders and credit requests both open as sales orders.
                    if (CommonProperties.PL_oCurrentUser.ARSalesOrders == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    //Show history sales order form
                    var salesViewModel = new SalesViewModel(ARSalesType.SalesOrder);
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
                else if (transactionType == "Lay-By")
                {
                    // Lay-bys need the lay-by right and open in the lay-by view.
                    if (CommonProperties.PL_oCurrentUser.ARSalesLayby == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    //Sales View With Parameters
                    var salesViewModel = new SalesViewModel(ARSalesType.Layby);
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
                else if (transactionType == "Receipt" || transactionType == "Deposit" || transactionType == "Applied")
                {
                    // Receipts, deposits and applied amounts need the receipts right. The payment
                    // id is looked up from the document number.
                    if (CommonProperties.PL_oCurrentUser.ARReceipts == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    long custPayID = 0;
                    var custPay = await _browserARDB.GetCustPayID(docNumber);
                    if (custPay != null)
                    {
                        custPayID = custPay.CustPayID;
                    }

                    //Opens up a ARBRS Sales page and loads a receipt form
                    if (custPayID > 0 && EventOpenReceipt != null)
                    {
                        // The checkbox state is passed on with the receipt. A payment id of 0, or
                        // no handler, opens nothing.
                        if (IsCheckedDisplaySalesOrders == false)
                        {
                            EventOpenReceipt(custPayID, false);
                        }
                        else
                        {
                            EventOpenReceipt(custPayID, true);
                        }
                    }
                }
                else if (transactionType == "Journal")
                {
                    // Journals need the journal entry right.
                    if (CommonProperties.PL_oCurrentUser.GLJourEnt == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    // The options form type is found by name and created through reflection. If
                    // the type or its OpenJournalEntryFormUsingDocNumber method is missing,
                    // nothing opens.
                    Type formType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                    if (formType != null)
                    {
                        Object formInstance = Activator.CreateInstance(formType);
                        MethodInfo formMethodInfo = formType.GetMethod("OpenJournalEntryFormUsingDocNumber");
                        if (formMethodInfo != null)
                        {
                            formMethodInfo.Invoke(formInstance, new Object[] { docNumber });
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void OpenOrdersDoubleClick()
        {
            try
            {
                // Reading the selected order throws if no row is selected; the catch reports it.
                var docNumber = SelectedOpenOrderEntity.OrdDocID;

                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }

                // Without the sales order right the double-click does nothing, with no message.
                if (CommonProperties.PL_oCurrentUser.ARSalesOrders == false)
                {
                    //Show no right dialog  
                    return;
                }

                // Process jobs, numbered "PJB-", open in the job view. The adjust button is
                // enabled only when the job is not closed.
                if (docNumber.Trim().StartsWith("PJB-"))
                {
                    var jobViewModel = new CreateQuotationViewModel(WSTransactionType.ProcessJob);
                    jobViewModel.DocNumberForNavigate = docNumber;
                    jobViewModel.LoadProcessJob();
                    jobViewModel.IsLoadingJob = true;
                    //Check if closed
                    jobViewModel.IsEnabledAdjustButton = !jobViewModel.IsJobClosedFromIR;

                    if (EventDlgtOpenSalesPickerFormForInvoiceJob != null)
                    {
                        EventDlgtOpenSalesPickerFormForInvoiceJob(jobViewModel);
                    }
                }
                else
                {
                    //Show History Sales Order form
                    var salesViewModel = new SalesViewModel(ARSalesType.SalesOrder);
                    // All other open orders load as sales orders after the view model's own Load
                    // finishes.
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SalesDoubleClick()
        {
            try
            {
                // Item sales rows open their invoice document.
                var docNumber = SelectedItemSaleEntity.DocumentNumber;

                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }

                // Without the sales invoice right nothing opens and no message is shown.
                if (CommonProperties.PL_oCurrentUser.ARSalesInvoices == false)
                {
                    //Show no right dialog  
                    return;
                }

                // Invoice jobs, numbered "IJB-", open in the job view. Other documents open as
                // sales invoices.
                if (docNumber.Trim().StartsWith("IJB-"))
                {
                    //Open Sales Dialog for invoince job 
                    //Show   History Sales Invoice Job form
                    CreateQuotationViewModel quoteViewModel = new CreateQuotationViewModel(WSTransactionType.InvoiceJob);
                    quoteViewModel.DocNumberForNavigate = Convert.ToString(docNumber);
                    quoteViewModel.LoadInvoiceJob(true);
                    quoteViewModel.IsLoadingInv = true;
                    if (EventDlgtOpenSalesPickerFormForInvoiceJob != null)
                    {
                        EventDlgtOpenSalesPickerFormForInvoiceJob(quoteViewModel);
                    }
                }
                else
                {
                    //Show History Sales Invoice Form
                    var salesViewModel = new SalesViewModel(ARSalesType.SalesInvoice);
                    await salesViewModel.Load();
                    salesViewModel.LoadInv(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void TransactionsDoubleClick()
        {
            try
            {
                // Routing uses the Transaction label built by RefreshTransactions. The opening and
                // closing balance rows have no document number and return early below.
                var docNumber = SelectedTransactionEntity.Document;
                var transactionType = SelectedTransactionEntity.Transaction;

                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }

                // Invoices and credit notes need the sales invoice right. Invoice jobs open in the
                // job view, everything else in the sales invoice view.
                if (transactionType == "Invoice" || transactionType == "Credit Note")
                {
                    if (CommonProperties.PL_oCurrentUser.ARSalesInvoices == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    if (docNumber.Trim().StartsWith("IJB-"))
                    {
                        //Open Sales Dialog for invoince job 
                        //Show   History Sales Invoice Job form
                        CreateQuotationViewModel quoteViewModel = new CreateQuotationViewModel(WSTransactionType.InvoiceJob);
                        quoteViewModel.DocNumberForNavigate = docNumber;
                        quoteViewModel.IsLoadingJob = true;
                        quoteViewModel.LoadInvoiceJob(true);
                        if (EventDlgtOpenSalesPickerFormForInvoiceJob != null)
                        {
                            EventDlgtOpenSalesPickerFormForInvoiceJob(quoteViewModel);
                        }
                    }
                    else
                    {
                        //Open Sales Dialog
                        //Show History Sale invoince form
                        var salesViewModel = new SalesViewModel(ARSalesType.SalesInvoice);
                        await salesViewModel.Load();
                        salesViewModel.LoadInv(docNumber);
                        if (EventOpenSalesPickerForm != null)
                        {
                            EventOpenSalesPickerForm(salesViewModel);
                        }
                    }
                }
                else if (transactionType == "Receipt" || transactionType == "Deposit" || transactionType == "Applied")
                {
                    // For receipts, deposits, applied amounts and journals only the right is
                    // checked here; no form is opened.
                    if (CommonProperties.PL_oCurrentUser.ARReceipts == false)
                    {
                        //Show no right dialog  
                        return;
                    }
                }
                else if (transactionType == "Journal")
                {
                    if (CommonProperties.PL_oCurrentUser.GLJourEnt == false)
                    {
                        //Show no right dialog  
                        return;
                    }
                }
                else if (transactionType == "Sales Order")
                {
                    // Sales orders, lay-bys and credit requests each need their own right and open
                    // in the matching sales view after Load completes.
                    if (CommonProperties.PL_oCurrentUser.ARSalesOrders == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    var salesViewModel = new SalesViewModel(ARSalesType.SalesOrder);
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
                else if (transactionType == "Lay-By")
                {
                    if (CommonProperties.PL_oCurrentUser.ARSalesLayby == false)
                    {
                        //Show no right dialog  
                        return;
                    }

                    var salesViewModel = new SalesViewModel(ARSalesType.Layby);
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
                else if (transactionType == "Credit Request")
                {
                    // Credit requests need their own right, separate from the sales order right
                    // used on the age analysis tab.
                    if (CommonProperties.PL_oCurrentUser.ARSalesCreditRequests == false)
                    {
                        //Show no right dialog  
                        return;
                    }
                    var salesViewModel = new SalesViewModel(ARSalesType.CreditRequest);
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(docNumber);
                    if (EventOpenSalesPickerForm != null)
                    {
                        EventOpenSalesPickerForm(salesViewModel);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ExportToExcelClick()
        {
            try
            {
                // Without a customer the plain exception is shown by the catch and nothing is
                // exported.
                if (string.IsNullOrEmpty(CustomerNumber))
                {
                    throw new Exception(ExceptionMessage.SelectCustomerMessage);
                }

                //Initialisation
                string fileName = string.Empty;
                int counter = 0;
                // The export goes to CustInfoPreview.xls in the user's internet cache folder.
                fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfoPreview.xls";
                if (counter > 0)
                {
                    fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfoPreview" + counter + ".xls";
                }

                //Delete file if already present
                if (File.Exists(fileName))
                {
                    // An existing file is deleted first. A file that is locked raises IOException,
                    // which is swallowed here, and the export still uses the same name.
                    try
                    {
                        File.Delete(fileName);
                    }
                    catch (IOException)
                    {
                        counter = counter + 1;
                    }
                }

                // Yes exports all tabs, No only the current tab, and Cancel stops with nothing
                // exported.
                bool isAllTabPage = true;
                //will call refresh for all tab only when selects yes
                DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ExportAllOrCurrent), SystemVariables.ApplicationProductName,
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);

                if (result == DialogResult.Cancel)
                {
                    return;
                }

                // Yes starts every tab loader before the export event is raised. Because the
                // loaders are async void, some grids may still be filling when the handler runs.
                if (result == DialogResult.Yes)
                {
                    RefreshData(true);
                }
                else if (result == DialogResult.No)
                {
                    isAllTabPage = false;
                }

                // Nothing is written when no handler is attached.
                if (EventExportToExcel != null)
                {
                    EventExportToExcel(SelectedTabPage.Name, isAllTabPage, fileName);
                }



            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void PrintClick()
        {
            try
            {
                if (string.IsNullOrEmpty(CustomerNumber))
                {
                    throw new Exception(ExceptionMessage.SelectCustomerMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }


            try
            {
                // The print step runs even when the customer check above has failed, because that
                // check sits in its own try.
                if (EventPrintSelectedTabInformation != null)
                {
                    EventPrintSelectedTabInformation(SelectedTabPage.Name);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void AdobeEmailClick()
        {

            try
            {
                if (string.IsNullOrEmpty(CustomerNumber))
                {
                    throw new Exception(ExceptionMessage.SelectCustomerMessage);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }


            // Like the print action, the mail steps run even when no customer is selected.
            var email = new Email();
            var subject = SystemVariables.PL_NameCustomer + " Enquiries ";
            string customerEmailAddress;

            try
            {
                // A failed lookup leaves the recipient empty, so the mail opens without an address
                // for the user to fill in.
                var customerDetails = await _contractBillingDB.GetCustomerData(CustomerNumber);
                customerEmailAddress = customerDetails.Email;
            }
            catch (Exception)
            {
                //not catch for this as its users choice to send email to customer
                customerEmailAddress = string.Empty;
            }

            try
            {
                // The old CustInfo.pdf is deleted, so an earlier attachment is not sent when no
                // new file is written.
                if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.pdf"))
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.pdf");
                }

                // Yes mails all tabs, No the current tab, and Cancel stops before anything is
                // sent.
                DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.EmailAllOrCurrentTab), "Email",
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                if (result == DialogResult.Cancel)
                {
                    return;
                }

                if (result == DialogResult.Yes)
                {
                    // All tabs are reloaded before the PDF event, and "(All)" is added to the
                    // subject.
                    RefreshData(true);
                    subject += "(All)";

                    if (EventEmailPDFSelectedTabInformation != null)
                    {
                        EventEmailPDFSelectedTabInformation("All");
                    }
                }
                else if (result == DialogResult.No)
                {
                    // The subject names the tab by its Header, while the event gets its Name.
                    subject += "(" + SelectedTabPage.Header + ")";
                    if (EventEmailPDFSelectedTabInformation != null)
                    {
                        EventEmailPDFSelectedTabInformation(SelectedTabPage.Name);
                    }
                }



                //right now you cant filter the data to print to pdf...thought its never implemented in the first place
                //so removing tab fetching problem
                if (result != DialogResult.Cancel && SelectedTabPage.Name != "tpgCustomerItems" &&
                    SelectedTabPage.Name != "tpgTrends" && SelectedTabPage.Name != "tpgHPEnquiry")
                {
                    // Customer items, trends and HP enquiry tabs are skipped, so those tabs raise
                    // the PDF event but send no mail. The subject starts with "Mail from:" and the
                    // company name.
                    email.SendMail(customerEmailAddress, "Mail from: " + mSysVariables.PL_CurrentCompanyName + " - "
                   + subject, string.Empty, Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.pdf");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        public async void ExcelEmailClick()
        {

            try
            {
                if (string.IsNullOrEmpty(CustomerNumber))
                {
                    throw new Exception(ExceptionMessage.SelectCustomerMessage);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }


            var email = new Email();

            var subject = SystemVariables.PL_NameCustomer + " Enquiries ";
            string customerEmailAddress;

            try
            {
                var customerDetails = await _contractBillingDB.GetCustomerData(CustomerNumber);
                customerEmailAddress = customerDetails.Email;
            }
            catch (Exception)
            {
                //not catch for this as its users choice to send email to customer
                customerEmailAddress = string.Empty;
            }

            try
            {
                // The old CustInfo.xls is deleted, so a stale workbook is not attached.
                if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.xls"))
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.xls");
                }

                // The same path goes to the export event and becomes the mail attachment.
                string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CustInfo.xls";

                bool isAllTabPage = true;
                //will call refresh for all tab only when selects yes
                DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ExportAllOrCurrent), SystemVariables.ApplicationProductName,
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);

               

                // Cancel stops before anything is written or sent.
                if (result == DialogResult.Cancel)
                {
                    return;
                }

                if (result == DialogResult.Yes)
                {
                    // Yes reloads every tab before the export event; No limits it to the current
                    // tab.
                    RefreshData(true);
                }
                else if (result == DialogResult.No)
                {
                    isAllTabPage = false;
                }

                // The view writes the workbook to fileName; the mail below attaches that file.
                if (EventEmailExportToExcel != null)
                {
                    EventEmailExportToExcel(SelectedTabPage.Name, isAllTabPage, fileName);
                }


                //right now you cant filter the data to print to pdf...thought its never implemented in the first place
                //so removing tab fetching problem
                if (result != DialogResult.Cancel && SelectedTabPage.Name != "tpgCustomerItems" 
                    && SelectedTabPage.Name != "tpgHPEnquiry")
                {
                        // Customer items and HP enquiry tabs send no mail. Unlike the PDF path,
                        // trends is still mailed. The subject has no tab or "(All)" suffix.
                        email.SendMail(customerEmailAddress, "Mail from: " + mSysVariables.PL_CurrentCompanyName + " - "
                    + subject, string.Empty, fileName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Called from the CustomerNumber setter and after the CRM form, so the button caption
        /// always follows the current customer.
        /// </summary>
        private async void GetCustomerCRMdetails(string custName)
        {
            // Ensure something is passed into this variable as we are running validation on this prior to sending
            // to the actual method.
            if (string.IsNullOrWhiteSpace(custName))
            {
                // A blank customer disables the button and resets its caption without a database
                // call.
                IsCRMEnabled = false;
                CRMLabel = "CRM";
            }
            else
            {
                try
                {
                    // A new query object is made for each lookup.
                    CRMActivityDB crmActivityDB = new CRMActivityDB();
                    var count = await crmActivityDB.GetCRMCustomerDetails(custName);
                    // The count comes back as text. "0" shows plain "CRM", and, for example, "5"
                    // shows "CRM (5)". On error the button keeps its previous state.
                    CRMLabel = count == "0" ? "CRM" : "CRM (" + count + ")";
                    IsCRMEnabled = true;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Toolbar click forwarder for open CRM (User Processing Form)
        /// </summary>

        private void OpenCRMClick()
        {
            try
            {
                // The recount below runs after the event handler returns, so any entries added
                // through the form are counted.
                if (EventOpenCRMUserProcessingForm != null)
                {
                    // First call the event to display the form for CRM Processing
                    EventOpenCRMUserProcessingForm(CustomerNumber);
                }

                // Now call the GetCustomerCRMdetails method to reload and get the new count for CRM entries
                GetCustomerCRMdetails(CustomerNumber);

                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
