/*
 * Shows one inventory item across many tabs: a list of item facts plus collections for locations,
 * price lists, quotes, orders, stock aging, sales, purchases, transactions, profit, targets and
 * bill of materials, all read through BrowserInvDB. The constructor stores the item, customer and
 * vendor keys and calls LoadData. LoadData sets up the date window and saved settings, then either
 * raises the picker event or calls RefreshForm directly. RefreshForm starts one async void
 * refresher per tab; each awaits its query, filters and formats the rows, replaces its bound
 * collection and reports any exception through ErrorDialog. The view talks back through two
 * bool-returning events and the public IsFormLoading and IsFormClosing fields.
 */
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.Inventory
{
    /// <summary>
    /// Bound properties notify through RaisePropertyChanged from BaseViewModel. Each refresher
    /// assigns a new collection to its property and then fills or annotates the items of that new
    /// collection.
    /// </summary>
    public class BrowserInvViewModel : BaseViewModel
    {
        #region Private Variables
        
        /// <summary>
        /// Customer key passed as the second argument to the quote, sales order and sales queries.
        /// The constructor treats an empty value as no customer selected.
        /// </summary>
        private string _custNumber;

        /// <summary>
        /// Vendor key passed as the second argument to the purchase and purchase order queries. An
        /// empty value means no vendor selected (see IsHideVendFilter).
        /// </summary>
        private string _vendNumber;

        /// <summary>
        /// Holds the part number given to the constructor, whatever its name says. Every
        /// BrowserInvDB query and the image count use it as the item key.
        /// </summary>
        private string _customerNumber;
        private bool _optCustSelectedChecked;

        private bool _optVendSelectedChecked;

        /// <summary>
        /// Filled by LoadQueryEdit from GetPriceListInfo for the current item.
        /// </summary>
        private ObservableCollection<PriceListInfoEntity> _priceList;

        /// <summary>
        /// Start of the date window. It is first set to seven days before the session date, then
        /// overwritten by the saved settings.
        /// </summary>
        private DateTime _fromDate;

        private DateTime _toDate;

        /// <summary>
        /// Plural tab label built in LoadData by appending "s" to the configured vendor name.
        /// </summary>
        private string _tPVendors;

        private string _tPCustomers;

        #endregion
        #region Properties

        /// <summary>
        /// Setting this only notifies the view. The tab data stays as it is until RefreshForm runs
        /// again, as it does at the end of InvLookupClick.
        /// </summary>
        public string CustomerNumber
        {
            get
            {
                return _customerNumber;
            }
            set
            {
                _customerNumber = value;
                RaisePropertyChanged(() => CustomerNumber);
            }
        }

        public string CustNumber
        {
            get { return _custNumber; }
            set
            {
                _custNumber = value;
                RaisePropertyChanged(() => CustNumber);
            }
        }

        public string VendNumber
        {
            get { return _vendNumber; }
            set
            {
                _vendNumber = value;
                RaisePropertyChanged(() => VendNumber);
            }
        }


        /// <summary>
        /// The constructor sets this to true when a customer key is supplied; nothing here sets it
        /// back to false.
        /// </summary>
        public bool OptCustSelectedChecked
        {
            get { return _optCustSelectedChecked; }
            set
            {
                _optCustSelectedChecked = value;
                RaisePropertyChanged(() => OptCustSelectedChecked);
            }
        }

        public bool OptVendSelectedChecked
        {
            get { return _optVendSelectedChecked; }
            set
            {
                _optVendSelectedChecked = value;
                RaisePropertyChanged(() => OptVendSelectedChecked);
            }
        }

        public ObservableCollection<PriceListInfoEntity> PriceList
        {
            get { return _priceList; }
            set
            {
                _priceList = value;
                RaisePropertyChanged(() => PriceList);
            }
        }
        /// <summary>
        /// Changing the window does not refresh anything by itself. The quote, sales, purchase and
        /// transaction filters and the stock-age buckets read it only when their refresher runs.
        /// </summary>
        public DateTime FromDate
        {
            get { return _fromDate; }
            set
            {
                _fromDate = value;
                RaisePropertyChanged(() => FromDate);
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

        public string TPVendors
        {
            get { return _tPVendors; }
            set
            {
                _tPVendors = value;
                RaisePropertyChanged(() => TPVendors);
            }
        }

        public string TPCustomers
        {
            get { return _tPCustomers; }
            set
            {
                _tPCustomers = value;
                RaisePropertyChanged(() => TPCustomers);
            }
        }


        /// <summary>
        /// The backing field starts as true, but LoadData switches this label and the orders panel
        /// off.
        /// </summary>
        public bool IsVisibleDoubleClickLabel
        {
            get { return _isVisibleDoubleClickLabel; }
            set
            {
                _isVisibleDoubleClickLabel = value;
                RaisePropertyChanged(() => IsVisibleDoubleClickLabel);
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

        /// <summary>
        /// Filled in LoadData from the names of mEntEnums.PL_AttachInvFilesOn, with underscores
        /// turned into spaces.
        /// </summary>
        public ObservableCollection<string> DocTypes
        {
            get { return _docTypes; }
            set
            {
                _docTypes = value;
                RaisePropertyChanged(() => DocTypes);
            }
        }
        public string SelectedDocTypes
        {
            get { return _selectedDocTypes; }
            set
            {
                _selectedDocTypes = value;
                RaisePropertyChanged(() => SelectedDocTypes);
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
        /// <summary>
        /// Notifies only when the value really changes, so LoadData can assign it twice (from
        /// settings, then from the list) without raising a second change for the same text.
        /// </summary>
        public string SelectedTimeFrame
        {
            get { return _selectedTimeFrame; }
            set
            {
                if (_selectedTimeFrame != value)
                {
                    _selectedTimeFrame = value;

                    RaisePropertyChanged(() => SelectedTimeFrame);
                }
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
        /// <summary>
        /// Same change guard as SelectedTimeFrame. An equal string raises no notification.
        /// </summary>
        public string SelectedOrders
        {
            get { return _selectedOrders; }
            set
            {
                if (_selectedOrders != value)
                {
                    _selectedOrders = value;
                    RaisePropertyChanged(() => SelectedOrders);
                }
            }
        }

        public bool IsTransactionTabVisible
        {
            get { return _isTransactionTabVisible; }
            set
            {
                _isTransactionTabVisible = value;
                RaisePropertyChanged(() => IsTransactionTabVisible);
            }
        }

        public bool IsProfitabilityTabVisible
        {
            get { return _isProfitabilityTabVisible; }
            set
            {
                _isProfitabilityTabVisible = value;
                RaisePropertyChanged(() => IsProfitabilityTabVisible);
            }
        }

        public bool IsVendorTabVisible
        {
            get { return _isVendorTabVisible; }
            set
            {
                _isVendorTabVisible = value;
                RaisePropertyChanged(() => IsVendorTabVisible);
            }
        }

        /// <summary>
        /// A null or empty backing value returns "Field 1", so the pivot row built from this header
        /// always has a label. For example, if GetOptionFields returns an empty Inv1, the row reads
        /// "Field 1". The next five headers use the same fallback with their own numbers.
        /// </summary>
        public string FieldOneHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldOneHeader))
                    return _fieldOneHeader;
                else
                    return "Field 1";
            }
            set
            {
                _fieldOneHeader = value;
                RaisePropertyChanged(() => FieldOneHeader);
            }
        }

        public string FieldTwoHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldTwoHeader))
                    return _fieldTwoHeader;
                else
                    return "Field 2";
            }
            set
            {
                _fieldTwoHeader = value;
                RaisePropertyChanged(() => FieldTwoHeader);
            }
        }

        public string FieldThreeHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldThreeHeader))
                    return _fieldThreeHeader;
                else
                    return "Field 3";
            }
            set
            {
                _fieldThreeHeader = value;
                RaisePropertyChanged(() => FieldThreeHeader);
            }
        }

        public string FieldFourHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldFourHeader))
                    return _fieldFourHeader;
                else
                    return "Field 4";
            }
            set
            {
                _fieldFourHeader = value;
                RaisePropertyChanged(() => FieldFourHeader);
            }
        }

        public string FieldFiveHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldFiveHeader))
                    return _fieldFiveHeader;
                else
                    return "Field 5";
            }
            set
            {
                _fieldFiveHeader = value;
                RaisePropertyChanged(() => FieldFiveHeader);
            }
        }

        public string FieldSixHeader
        {
            get
            {
                if (!String.IsNullOrEmpty(_fieldSixHeader))
                    return _fieldSixHeader;
                else
                    return "Field 6";
            }
            set
            {
                _fieldSixHeader = value;
                RaisePropertyChanged(() => FieldSixHeader);
            }
        }
        /// <summary>
        /// Set only by GetImageCount, and only when the image count is non-zero.
        /// </summary>
        public bool IsEnabledExport
        {
            get { return _isEnabledExport; }
            set
            {
                _isEnabledExport = value;
                RaisePropertyChanged(() => IsEnabledExport);
            }
        }
        /// <summary>
        /// RefreshForm writes this tab's Name, so it must never be null. The constructor creates an
        /// empty DXTabItem before any refresh runs.
        /// </summary>
        public DXTabItem SelectedTabPage
        {
            get
            {
                return _selectedTabPage;
            }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }
        public ObservableCollection<InvLocationTabCustomEntity> LocationTabData
        {
            get { return _locationTabData; }
            set
            {
                _locationTabData = value;
                RaisePropertyChanged(() => LocationTabData);
            }
        }

        /// <summary>
        /// Rows of item facts shown on the information tab. It is rebuilt as a new collection by
        /// each RefreshInformation run.
        /// </summary>
        public ObservableCollection<PivotEntity> pivotEntityData
        {
            get { return _pivotEntityData; }
            set
            {
                _pivotEntityData = value;
                RaisePropertyChanged(() => pivotEntityData);
            }
        }

        /// <summary>
        /// Text form of the item's BOMQty, set by RefreshInformation when the item is found.
        /// </summary>
        public string BOMBuildQty
        {
            get { return _bOMBuildQty; }
            set
            {
                _bOMBuildQty = value;
                RaisePropertyChanged(() => BOMBuildQty);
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

        public ObservableCollection<InvPricelistTabCustomEntity> PricelistTabData
        {
            get { return _pricelistTabData; }
            set
            {
                _pricelistTabData = value;
                RaisePropertyChanged(() => PricelistTabData);
            }
        }

        /// <summary>
        /// Quotes kept by the date window in RefreshSalesQuoteInfo.
        /// </summary>
        public ObservableCollection<InvSalesQuoteTabCustomEntity> QuotesTabData
        {
            get { return _quotesTabData; }
            set
            {
                _quotesTabData = value;
                RaisePropertyChanged(() => QuotesTabData);
            }
        }

        /// <summary>
        /// Open sales orders, meaning rows not marked Cleared, with no date filter.
        /// </summary>
        public ObservableCollection<InvSalesQuoteTabCustomEntity> SOTabData
        {
            get { return _sOTabData; }
            set
            {
                _sOTabData = value;
                RaisePropertyChanged(() => SOTabData);
            }
        }

        /// <summary>
        /// Default text is built once at construction from SystemVariables.PL_NameCustomer plus "
        /// Number". The vendor and invoice headers below follow the same rule.
        /// </summary>
        public string QuoteCustNumberColumnHeader
        {
            get { return _quoteCustNumberColumnHeader; }
            set
            {
                _quoteCustNumberColumnHeader = value;
                RaisePropertyChanged(() => QuoteCustNumberColumnHeader);
            }
        }
        public string QuoteCustNameColumnHeader
        {
            get { return _quoteCustNameColumnHeader; }
            set
            {
                _quoteCustNameColumnHeader = value;
                RaisePropertyChanged(() => QuoteCustNameColumnHeader);
            }
        }

        public string VendNameColumnHeader
        {
            get { return _vendNameColumnHeader; }
            set
            {
                _vendNameColumnHeader = value;
                RaisePropertyChanged(() => VendNameColumnHeader);
            }
        }
        public string VendNumberColumnHeader
        {
            get { return _vendNumberColumnHeader; }
            set
            {
                _vendNumberColumnHeader = value;
                RaisePropertyChanged(() => VendNumberColumnHeader);
            }
        }
        public string VendInvNoColumnHeader
        {
            get { return _vendInvNoColumnHeader; }
            set
            {
                _vendInvNoColumnHeader = value;
                RaisePropertyChanged(() => VendInvNoColumnHeader);
            }
        }

        /// <summary>
        /// Stock-age rows. The first row also carries the bucket totals computed in
        /// RefreshStockAgingInfo.
        /// </summary>
        public ObservableCollection<InvStockAgeTabCustomEntity> StockAgeTabData
        {
            get { return _stockAgeTabData; }
            set
            {
                _stockAgeTabData = value;
                RaisePropertyChanged(() => StockAgeTabData);
            }
        }

        public ObservableCollection<InvSalesQuoteTabCustomEntity> SalesTabData
        {
            get { return _salesTabData; }
            set
            {
                _salesTabData = value;
                RaisePropertyChanged(() => SalesTabData);
            }
        }

        /// <summary>
        /// RefreshSalesInfo sets this from the current user's InvShowItemCost, and only when at
        /// least one sales row passes the date window.
        /// </summary>
        public bool HideSalesTabColumns
        {
            get { return _hideSalesTabColumns; }
            set
            {
                _hideSalesTabColumns = value;
                RaisePropertyChanged(() => HideSalesTabColumns);
            }
        }

        public ObservableCollection<InvSalesQuoteTabCustomEntity> PurchaseTabData
        {
            get { return _purchaseTabData; }
            set
            {
                _purchaseTabData = value;
                RaisePropertyChanged(() => PurchaseTabData);
            }
        }

        public ObservableCollection<InvSalesQuoteTabCustomEntity> PurchaseOrderTabData
        {
            get { return _purchaseOrderTabData; }
            set
            {
                _purchaseOrderTabData = value;
                RaisePropertyChanged(() => PurchaseOrderTabData);
            }
        }

        /// <summary>
        /// Transactions in the date window, each given a TransType text by RefreshTransactionInfo.
        /// </summary>
        public ObservableCollection<InvTransactionTabCustomEntity> TransactionOrderTabData
        {
            get { return _transactionOrderTabData; }
            set
            {
                _transactionOrderTabData = value;
                RaisePropertyChanged(() => TransactionOrderTabData);
            }
        }

        /// <summary>
        /// Profit rows whose GrossProfitPercentage has already been divided by 100.
        /// </summary>
        public ObservableCollection<InvProfitInfoTabCustomEntity> ProfitInfoTabData
        {
            get { return _profitInfoTabData; }
            set
            {
                _profitInfoTabData = value;
                RaisePropertyChanged(() => ProfitInfoTabData);
            }
        }

        public ObservableCollection<InvTargetsTabCustomEntity> TargetsInfoTabData
        {
            get { return _targetsInfoTabData; }
            set
            {
                _targetsInfoTabData = value;
                RaisePropertyChanged(() => TargetsInfoTabData);
            }
        }

        /// <summary>
        /// Month rows for the targets tab, or a single message row when the item has no targets.
        /// </summary>
        public ObservableCollection<PivotEntity> pivotEntityDataForTargets
        {
            get { return _pivotEntityDataForTargets; }
            set
            {
                _pivotEntityDataForTargets = value;
                RaisePropertyChanged(() => pivotEntityDataForTargets);
            }
        }

        /// <summary>
        /// Shown when targets exist and hidden when the placeholder message row is used.
        /// </summary>
        public bool IsMonthColumnVisible
        {
            get { return _isMonthColumnVisible; }
            set
            {
                _isMonthColumnVisible = value;
                RaisePropertyChanged(() => IsMonthColumnVisible);
            }
        }

        public string TargetColumnHeader
        {
            get { return _targetColumnHeader; }
            set
            {
                _targetColumnHeader = value;
                RaisePropertyChanged(() => TargetColumnHeader);
            }
        }

        /// <summary>
        /// Bill of materials rows exactly as GetBOMInfoForBrowserInv returns them.
        /// </summary>
        public ObservableCollection<InvSalesQuoteTabCustomEntity> BOMTabData
        {
            get { return _bOMTabData; }
            set
            {
                _bOMTabData = value;
                RaisePropertyChanged(() => BOMTabData);
            }
        }
        #endregion

        #region Public Variables

        /// <summary>
        /// Set to true for the synchronous part of LoadData. The async refreshers it starts may
        /// still be running after it turns false.
        /// </summary>
        public bool IsFormLoading;

        /// <summary>
        /// Set from outside. LoadData checks it after the lookup step and stops early when it is
        /// true.
        /// </summary>
        public bool IsFormClosing;

        /// <summary>
        /// A new picker view model is created on every lookup, before the picker event is raised,
        /// so the handler gets a fresh instance.
        /// </summary>
        public InventoryPickerViewModel InventoryPickerViewModelObj;

        /// <summary>
        /// InvLookupClick ignores the bool a handler returns; only the call itself matters.
        /// </summary>
        public delegate bool DlgtOpenInvPickerForm();
        public event DlgtOpenInvPickerForm EventOpenInvPickerForm;

        /// <summary>
        /// Last result of GetInfoDataForBrowserInv, or null when the item was not found.
        /// </summary>
        public InvInfoCustomEntity InvInfoCustomEntityObj;

        /// <summary>
        /// Raised after the information rows are filled, and only when the item was found.
        /// </summary>
        public delegate bool DlgtSetExtDesc();
        public event DlgtSetExtDesc EventSetExtDesc;

        #endregion

        #region Command

        /// <summary>
        /// Bound lookup command; it opens the picker and then refreshes every tab.
        /// </summary>
        public RelayCommand CustomerLookupClickCommand { get; set; }

        #endregion
        #region Private variables

        /// <summary>
        /// The visibility flags start as true. LoadData and the current user's cost permission may
        /// switch them off.
        /// </summary>
        private bool _isVisibleDoubleClickLabel = true;
        private bool _isVisibleShowOrdersPanel = true;
        private bool _isTransactionTabVisible = true;
        private bool _isProfitabilityTabVisible = true;
        private bool _isVendorTabVisible = true;
        private string _fieldOneHeader = string.Empty;
        private string _fieldTwoHeader = string.Empty;
        private string _fieldThreeHeader = string.Empty;
        private string _fieldFourHeader = string.Empty;
        private string _fieldFiveHeader = string.Empty;
        private string _fieldSixHeader = string.Empty;
        private string _bOMBuildQty = string.Empty;
        private string _notes = string.Empty;
        /// <summary>
        /// Built once when the instance is created, so later changes to SystemVariables names do
        /// not update these headers.
        /// </summary>
        private string _quoteCustNumberColumnHeader = SystemVariables.PL_NameCustomer + " Number";
        private string _quoteCustNameColumnHeader = SystemVariables.PL_NameCustomer + " Name";
        private string _vendNumberColumnHeader = SystemVariables.PL_NameVendors + " Number";
        private string _vendNameColumnHeader = SystemVariables.PL_NameVendors + " Name";
        private string _vendInvNoColumnHeader = SystemVariables.PL_NameVendInv;
        private bool _isMonthColumnVisible = true;
        private string _targetColumnHeader = "Targets";
        private bool _hideSalesTabColumns = true;

        /// <summary>
        /// Replaced in the constructor: true when no customer or vendor key was given.
        /// </summary>
        public bool IsHideCustFilter = true;
        public bool IsHideVendFilter = true;
        /// <summary>
        /// LoadData sets this back to true just before the lookup or refresh step.
        /// </summary>
        public bool IsFirstTime = true;

        #endregion
        #region Constructor
        /// <summary>
        /// The constructor of class
        /// </summary>
        /// <param name="PartNumber"></param>
        public BrowserInvViewModel(string PartNumber = "", string CustNumber = "", String VendNumber = "")
        {
            // The part number goes into CustomerNumber, which every tab query uses as the item
            // key.
            CustomerNumber = PartNumber;
            this.CustNumber = CustNumber;
            this.VendNumber = VendNumber;
            // Reads Length directly, so the customer and vendor arguments must not be null. The
            // defaults are empty strings.
            IsHideCustFilter = CustNumber.Length == 0;
            IsHideVendFilter = VendNumber.Length == 0;

            // A supplied customer or vendor key preselects the matching filter option.
            if (!String.IsNullOrEmpty(this.CustNumber))
                OptCustSelectedChecked = true;

            if (!String.IsNullOrEmpty(this.VendNumber))
                OptVendSelectedChecked = true;

            // RefreshForm sets this tab's Name; without an instance here that assignment would
            // throw a NullReferenceException.
            SelectedTabPage = new DXTabItem();

            // The three data objects must exist before LoadData, because LoadData and the
            // refreshers it starts call them straight away.
            _browserInvDB = new BrowserInvDB();
            _commonAccessDB = new CommonAccessDB();
            _processContractBillingDB = new ProcessContractBillingDB();
            CustomerLookupClickCommand = new RelayCommand(InvLookupClick);
            // The whole load, including the first lookup or refresh, runs inside the constructor.
            LoadData();
        }

        #endregion
        #region Private Variables

        /// <summary>
        /// Source of every tab query. The other two objects supply only the optional field names
        /// and the image count.
        /// </summary>
        private BrowserInvDB _browserInvDB;
        private CommonAccessDB _commonAccessDB;
        private ProcessContractBillingDB _processContractBillingDB;

        private ObservableCollection<string> _docTypes;
        private string _selectedDocTypes;
        private List<string> _timeFrameList;
        private string _selectedTimeFrame;
        private List<string> _showOrdersList;
        private string _selectedOrders;
        private bool _isEnabledExport;
        private DXTabItem _selectedTabPage;
        private ObservableCollection<InvLocationTabCustomEntity> _locationTabData;
        private ObservableCollection<PivotEntity> _pivotEntityData;
        private ObservableCollection<InvPricelistTabCustomEntity> _pricelistTabData;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _quotesTabData;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _sOTabData;
        private ObservableCollection<InvStockAgeTabCustomEntity> _stockAgeTabData;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _salesTabData;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _purchaseTabData;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _purchaseOrderTabData;
        private ObservableCollection<InvTransactionTabCustomEntity> _transactionOrderTabData;
        private ObservableCollection<InvProfitInfoTabCustomEntity> _profitInfoTabData;
        private ObservableCollection<InvTargetsTabCustomEntity> _targetsInfoTabData;
        private ObservableCollection<PivotEntity> _pivotEntityDataForTargets;
        private ObservableCollection<InvSalesQuoteTabCustomEntity> _bOMTabData;
        #endregion
        #region Methods       
        /// <summary>
        /// Load data
        /// </summary>
        private void LoadData()
        {
            // Marks the load so handlers watching property changes can tell load-time assignments
            // from user edits.
            IsFormLoading = true;
            try
            {

                // Async void and not awaited: the price list arrives later, while LoadData carries
                // on.
                LoadQueryEdit(CustomerNumber);
                // These seed dates are replaced a few lines below by BrowserInv_LoadXmlSettings,
                // unless reading the settings throws.
                FromDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7);
                ToDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                // For example, a vendor name of "Supplier" gives the label "Suppliers".
                TPVendors = SystemVariables.PL_NameVendors + "s";
                TPCustomers = SystemVariables.PL_NameCustomer + "s";
                IsVisibleDoubleClickLabel = false;
                IsVisibleShowOrdersPanel = false;
                // Not awaited, so the field headers may still be the "Field N" fallbacks when
                // RefreshInformation builds its rows.
                GetOptionalFieldNames();

                DocTypes = new ObservableCollection<string>();
                // Each name becomes one entry, with underscores turned into spaces; for example
                // "A_B" becomes "A B".
                foreach (var docType in Enum.GetNames(typeof(mEntEnums.PL_AttachInvFilesOn)))
                {
                    DocTypes.Add(docType.Replace("_", " "));
                }

                // Restores the time frame, date window and order selection saved for this browser.
                BrowserInv_LoadXmlSettings();
                IsFirstTime = true;
                // With no part number, the user is sent to the picker first. Otherwise the image
                // count and every tab are loaded for the given item.
                if (String.IsNullOrEmpty(CustomerNumber))
                    InvLookupClick();
                else
                {
                    GetImageCount();
                    RefreshForm();
                }

                // Returning inside the try also skips the two statements after the catch, so
                // IsFormLoading stays true and LoadColumnSetting does not run.
                if (IsFormClosing)
                    return;

                // Picks the first entry of each list when one exists, and otherwise keeps the
                // value restored from settings.
                SelectedOrders = (ShowOrdersList != null && ShowOrdersList.Count > 0) ? ShowOrdersList.ElementAt(0) : SelectedOrders;
                // Takes the third time frame, so the list needs at least three entries. With one
                // or two, ElementAt throws and the catch below reports it.
                SelectedTimeFrame = (TimeFrameList != null && TimeFrameList.Count > 0) ? TimeFrameList.ElementAt(2) : SelectedTimeFrame;
                SelectedDocTypes = (DocTypes != null && DocTypes.Count > 0) ? DocTypes.ElementAt(0) : SelectedDocTypes;

                // Users without permission to see item cost lose the profitability, vendor and
                // transaction tabs.
                if (!CommonProperties.PL_oCurrentUser.InvShowItemCost)
                {
                    IsProfitabilityTabVisible = IsVendorTabVisible = IsTransactionTabVisible = false;
                }
            }
            catch (Exception excep)
            {
                // Any failure is shown to the user and not thrown again; the load then finishes
                // normally.
                ErrorDialog.ShowDialog(excep, false);
            }

            IsFormLoading = false;
            // The method body is empty, so this call currently has no effect.
            LoadColumnSetting();
        }

        /// <summary>
        /// Query Edit
        /// </summary>
        /// <param name="partNumber"></param>
        private async void LoadQueryEdit(string partNumber)
        {
            // Any failure of the query or of building the collection is reported through
            // ErrorDialog, and PriceList keeps its previous value.
            try
            {
                var priceListInfoResponse = await _browserInvDB.GetPriceListInfo(partNumber);
                PriceList = new ObservableCollection<PriceListInfoEntity>(priceListInfoResponse);

            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Load Column Setting
        /// </summary>
        private void LoadColumnSetting()
        {
        }
        /// <summary>
        /// Get the optional field names.
        /// </summary>
        private async void GetOptionalFieldNames()
        {
            try
            {
                // The returned object's Inv1 to Inv6 values become the six field headers.
                var optionalFields = await _commonAccessDB.GetOptionFields(5);
                // When nothing comes back, the headers keep their "Field N" fallbacks.
                if (optionalFields != null)
                {
                    FieldOneHeader = optionalFields.Inv1;
                    FieldTwoHeader = optionalFields.Inv2;
                    FieldThreeHeader = optionalFields.Inv3;
                    FieldFourHeader = optionalFields.Inv4;
                    FieldFiveHeader = optionalFields.Inv5;
                    FieldSixHeader = optionalFields.Inv6;
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Load xml Settings
        /// </summary>
        private void BrowserInv_LoadXmlSettings()
        {
            try
            {
                // Reads the saved settings for the BROWSERINV application; the four values it
                // supplies replace the defaults set in LoadData.
                var globalSet = new NorreLio.Palladium.Common.Settings.clGlobalSet(NorreLio.Palladium.Common.Settings.clGlobalSet.PalladiumApplication.BROWSERINV);
                SelectedTimeFrame = globalSet.InvEnquiriesTimeFrame;
                ToDate = globalSet.InvEnquiriesDateTo;
                FromDate = globalSet.InvEnquiriesDateFrom;
                SelectedOrders = globalSet.InvEnquiriesSelection;
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }
        /// <summary>
        /// Open Inventory Picker
        /// </summary>
        private void InvLookupClick()
        {
            // The picker view model is always built with the same fixed arguments; only the picked
            // item changes the result.
            InventoryPickerViewModelObj = new InventoryPickerViewModel(InventoryTypeFind.None, "", "", false, "REGULAR", "", false, false, "", false, false);

            // The event is raised synchronously. With no handler attached, nothing opens and the
            // refresh below runs for the current CustomerNumber.
            if (EventOpenInvPickerForm != null)
            {
                EventOpenInvPickerForm();
            }

            // Runs after the handler returns, so it uses whatever CustomerNumber holds at that
            // point, even if no item was picked.
            GetImageCount();
            RefreshForm();
        }
        /// <summary>
        /// Get the count of images
        /// </summary>
        private async void GetImageCount()
        {
            try
            {
                // Counts images for the item key held in CustomerNumber.
                var countResult = await _processContractBillingDB.GetInvImgCount(CustomerNumber);
                // A count of 0 leaves IsEnabledExport unchanged. For example, a count of 3 turns
                // export on and -1 turns it off.
                if ((countResult != 0))
                {
                    IsEnabledExport = countResult > 0;
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refresh Form
        /// </summary>
        /// <param name="IsRefreshAll"></param>
        private void RefreshForm(bool IsRefreshAll = false)
        {
            // Points the selected tab at the customer-info page name before the data loads.
            SelectedTabPage.Name = SystemVariables.InvCustomerInfoTabPage;

            // Each refresher is async void and starts here in turn, but their awaited queries
            // finish in any order. No tab's data can rely on another tab having finished.
            RefreshInformation();
            RefreshLocations();
            RefreshPricelists();
            RefreshSalesQuoteInfo();
            RefreshSalesOrderInfo();
            RefreshStockAgingInfo();
            RefreshSalesInfo();
            RefreshPurchaseInfo();
            RefreshPurchaseOrders();
            RefreshTransactionInfo();
            RefreshProfitInfo();
            RefreshTargets();
            RefreshBOM();

            // Starts a second round of every refresher except RefreshInformation, so each of those
            // tabs is queried twice.
            if (IsRefreshAll)
            {
                RefreshLocations();
                RefreshPricelists();
                RefreshSalesQuoteInfo();
                RefreshSalesOrderInfo();
                RefreshStockAgingInfo();
                RefreshSalesInfo();
                RefreshPurchaseInfo();
                RefreshPurchaseOrders();
                RefreshTransactionInfo();
                RefreshProfitInfo();
                RefreshTargets();
                RefreshBOM();
            }
        }

        /// <summary>
        /// Refresh information
        /// </summary>
        private async void RefreshInformation()
        {
            try
            {
                // A null result sends the method to the placeholder rows in the else branch.
                InvInfoCustomEntityObj = await _browserInvDB.GetInfoDataForBrowserInv(CustomerNumber);
                if (InvInfoCustomEntityObj != null)
                {
                    // A new collection per run, so rows from the previous item never mix in.
                    pivotEntityData = new ObservableCollection<PivotEntity>();
                    pivotEntityData.Add(new PivotEntity { Item = "Item", Information = InvInfoCustomEntityObj.PartNumber });
                    pivotEntityData.Add(new PivotEntity { Item = "Description", Information = InvInfoCustomEntityObj.Desc });
                    pivotEntityData.Add(new PivotEntity { Item = "Category", Information = InvInfoCustomEntityObj.Category });
                    pivotEntityData.Add(new PivotEntity { Item = "SubCategory", Information = InvInfoCustomEntityObj.SubCategory });
                    pivotEntityData.Add(new PivotEntity { Item = "Account Set", Information = InvInfoCustomEntityObj.AcctSet });

                    // When Type is 1 the row shows the serial/lot description; any other Type
                    // shows the voucher description.
                    if (InvInfoCustomEntityObj.Type == 1)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Serial / Lot Type", Information = InvInfoCustomEntityObj.SerialLotDesc });
                    }
                    else
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Voucher Item", Information = InvInfoCustomEntityObj.VoucherDesc });
                    }

                    pivotEntityData.Add(new PivotEntity { Item = "Dimension Profile", Information = InvInfoCustomEntityObj.DimensionProfileDesc });
                    // The date is formatted as yyyy-MM-dd, and a value that formats to 1999-01-01
                    // is shown as empty. The next two rows use the same rule.
                    pivotEntityData.Add(new PivotEntity { Item = "Last Sale Date", Information = string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.DateLastSale) == "1999-01-01" ? "" : string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.DateLastSale) });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Purchase", Information = string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.LastPurchase) == "1999-01-01" ? "" : string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.LastPurchase) });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Updated", Information = string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.LastUpdated) == "1999-01-01" ? "" : string.Format("{0:yyyy-MM-dd}", InvInfoCustomEntityObj.LastUpdated) });
                    pivotEntityData.Add(new PivotEntity { Item = "Quantity On Hand", Information = Convert.ToString(InvInfoCustomEntityObj.SumOnHand) });
                    // Rows holding cost or value appear only for users with InvShowItemCost.
                    if (CommonProperties.PL_oCurrentUser.InvShowItemCost)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "On Hand Value", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.SumValue, SystemVariables.PL_HomeCurrencyCode) });
                    }

                    if (CommonProperties.PL_oCurrentUser.InvShowItemCost)
                    {
                        // A zero on-hand quantity shows a currency zero instead of dividing. For
                        // example, SumValue 150 with SumOnHand 4 gives 37.5, formatted in the home
                        // currency.
                        pivotEntityData.Add(new PivotEntity { Item = "Moving Average Price", Information = (InvInfoCustomEntityObj.SumOnHand == 0 ? CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0, SystemVariables.PL_HomeCurrencyCode) : CommonProperties.oCurrencyFormat.FormatNumberToCurrency((InvInfoCustomEntityObj.SumValue / InvInfoCustomEntityObj.SumOnHand), SystemVariables.PL_HomeCurrencyCode)) });
                    }

                    pivotEntityData.Add(new PivotEntity { Item = "Open Purchase Order Quantity", Information = Convert.ToString(InvInfoCustomEntityObj.SumOnOrder) });
                    pivotEntityData.Add(new PivotEntity { Item = "Open Sales Order Quantity", Information = Convert.ToString(InvInfoCustomEntityObj.SumAlloc) });
                    pivotEntityData.Add(new PivotEntity { Item = "Open Sales Order Value", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.SumAllocValue, SystemVariables.PL_HomeCurrencyCode) });
                    pivotEntityData.Add(new PivotEntity { Item = "Stock Type", Information = InvInfoCustomEntityObj.StockType });
                    // Shows "Auto" when UseLPPOnPO is set, and the formatted CostOnPO otherwise.
                    pivotEntityData.Add(new PivotEntity { Item = "Default Item Cost", Information = InvInfoCustomEntityObj.UseLPPOnPO ? "Auto" : CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.CostOnPO, SystemVariables.PL_HomeCurrencyCode) });
                    pivotEntityData.Add(new PivotEntity { Item = "Standard Cost", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.StandardCost, SystemVariables.PL_HomeCurrencyCode) });
                    pivotEntityData.Add(new PivotEntity { Item = "Repair Cost Charge", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.RepairCharge, SystemVariables.PL_HomeCurrencyCode) });
                    pivotEntityData.Add(new PivotEntity { Item = "Default Sale Quantity", Information = Convert.ToString(InvInfoCustomEntityObj.DefSaleQty) });
                    pivotEntityData.Add(new PivotEntity { Item = "Reorder Qty", Information = Convert.ToString(InvInfoCustomEntityObj.ReorderQty) });
                    // Rounds to three decimals and appends UnitOfMeasure with no space. For
                    // example, a Mass of 2.34567 gives "2.346" followed by the unit text.
                    pivotEntityData.Add(new PivotEntity { Item = "Item Weight", Information = Math.Round(InvInfoCustomEntityObj.Mass, 3) + InvInfoCustomEntityObj.UnitOfMeasure });
                    pivotEntityData.Add(new PivotEntity { Item = "Volumetric Weight", Information = Math.Round(InvInfoCustomEntityObj.VolumetricWeight, 3) + InvInfoCustomEntityObj.UnitOfMeasure });

                    if (CommonProperties.PL_oCurrentUser.InvShowItemCost)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Last Received Cost (per unit)", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.LastPPUnit, SystemVariables.PL_HomeCurrencyCode) });
                        pivotEntityData.Add(new PivotEntity { Item = "Last Manufactured Cost (per unit)", Information = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInfoCustomEntityObj.ManufacturedCost, SystemVariables.PL_HomeCurrencyCode) });
                    }

                    pivotEntityData.Add(new PivotEntity { Item = "Stock Unit", Information = InvInfoCustomEntityObj.StockUnit });
                    pivotEntityData.Add(new PivotEntity { Item = "Buy Unit", Information = InvInfoCustomEntityObj.BuyUnit });
                    pivotEntityData.Add(new PivotEntity { Item = "Buy Stock Units", Information = Convert.ToString(InvInfoCustomEntityObj.BuyToStock) });
                    pivotEntityData.Add(new PivotEntity { Item = "Sell Unit", Information = InvInfoCustomEntityObj.SellUnit });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.SellFromStock), Item = "Sell Stock Units" });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.BarCode), Item = "Barcode 1" });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.BarCode2), Item = "Barcode 2" });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Status), Item = "Status" });
                    // The six optional-field rows are labelled with the current header properties,
                    // so any header still empty shows as "Field N".
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field1), Item = FieldOneHeader });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field2), Item = FieldTwoHeader });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field3), Item = FieldThreeHeader });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field4), Item = FieldFourHeader });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field5), Item = FieldFiveHeader });
                    pivotEntityData.Add(new PivotEntity { Information = Convert.ToString(InvInfoCustomEntityObj.Field6), Item = FieldSixHeader });
                    // Also sets the build quantity and notes, which are bound outside the pivot
                    // grid.
                    BOMBuildQty = Convert.ToString(InvInfoCustomEntityObj.BOMQty);
                    Notes = InvInfoCustomEntityObj.AddInfo;

                    // Raised last, once all item values are in place.
                    if (EventSetExtDesc != null)
                    {
                        EventSetExtDesc();
                    }
                }
                else
                {
                    // Placeholder layout for an item that was not found. It has no SubCategory
                    // row, labels the average row "Moving Average Value", adds a Bin Location row,
                    // always includes the two last-cost rows and puts the weight rows at the end.
                    pivotEntityData = new ObservableCollection<PivotEntity>();
                    pivotEntityData.Add(new PivotEntity { Item = "Item", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Description", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Category", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Account Set", Information = String.Empty });
                    // The object is null in this branch, so this test is false and the Voucher
                    // Item row is the one added.
                    if (InvInfoCustomEntityObj != null && InvInfoCustomEntityObj.Type == 1)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Serial / Lot Type", Information = String.Empty });
                    }
                    else
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Voucher Item", Information = String.Empty });
                    }

                    pivotEntityData.Add(new PivotEntity { Item = "Dimension Profile", Information = "" });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Sale Date", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Purchase", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Updated", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Quantity On Hand", Information = String.Empty });
                    if (CommonProperties.PL_oCurrentUser.InvShowItemCost)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "On Hand Value", Information = String.Empty });
                    }
                    if (CommonProperties.PL_oCurrentUser.InvShowItemCost)
                    {
                        pivotEntityData.Add(new PivotEntity { Item = "Moving Average Value", Information = String.Empty });
                    }
                    pivotEntityData.Add(new PivotEntity { Item = "Open Purchase Order Quantity", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Open Sales Order Quantity", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Open Sales Order Value", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Stock Type", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Default Item Cost", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Standard Cost", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Repair Cost Charge", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Default Sale Quantity", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Reorder Qty", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Received Cost (per unit)", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Last Manufactured Cost (per unit)", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Bin Location", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Stock Unit", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Buy Unit", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Buy Stock Units", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Sell Unit", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Sell Stock Units", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Barcode 1", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Barcode 2", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Status", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldOneHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldTwoHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldThreeHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldFourHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldFiveHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = FieldSixHeader, Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Item Weight", Information = String.Empty });
                    pivotEntityData.Add(new PivotEntity { Item = "Volumetric Weight", Information = String.Empty });
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refresh Location information
        /// </summary>
        private async void RefreshLocations()
        {
            try
            {
                // Locations are fetched for both the item and the current user name.
                var locationtResult = new ObservableCollection<InvLocationTabCustomEntity>(await _browserInvDB.GetLocationDataForBrowserInv(CustomerNumber, CommonProperties.PL_oCurrentUser.UserName));
                // Starts empty, so an empty query result leaves the tab with no rows.
                LocationTabData = new ObservableCollection<InvLocationTabCustomEntity>();
                if ((locationtResult != null && locationtResult.Count > 0))
                {
                    // Keeps a location when Access is 0, or when Access is positive and a user
                    // name is present. Rows with a negative Access are dropped.
                    LocationTabData = new ObservableCollection<InvLocationTabCustomEntity>(locationtResult.Where(x => x.Access == 0 || (x.Access > 0 && !String.IsNullOrEmpty(x.UserName))));

                    if (LocationTabData != null && LocationTabData.Count > 0)
                    {
                        foreach (var item in LocationTabData)
                        {
                            // Repeats the filter test above, so every remaining row passes it.
                            if (item.Access == 0 || (item.Access > 0 && !String.IsNullOrEmpty(item.UserName)))
                            {
                                // LocationType 0, 1 and 2 get the labels below. Any other value
                                // leaves DisplayLocationType as the query returned it.
                                if (item.LocationType == 0)
                                {
                                    item.DisplayLocationType = "Warehouse";
                                }
                                else if (item.LocationType == 1)
                                {
                                    item.DisplayLocationType = "In-Transit";
                                }
                                else if (item.LocationType == 2)
                                {
                                    item.DisplayLocationType = "Repairs";
                                }

                                // Formats the location's Value in the home currency for display.
                                item.DisplayValue = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(item.Value, SystemVariables.PL_HomeCurrencyCode);
                            }
                        }
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing Pricelist information
        /// </summary>
        private async void RefreshPricelists()
        {
            try
            {
                // Price lists are not filtered; every row returned for the item is kept.
                var pricelistResult = await _browserInvDB.GetPricelistDataForPricelistTab(CustomerNumber);
                PricelistTabData = new ObservableCollection<InvPricelistTabCustomEntity>(pricelistResult);

                if (PricelistTabData != null && PricelistTabData.Count > 0)
                {
                    foreach (var item in PricelistTabData)
                    {
                        // Uses the local clock, not the session date. Both ends are inclusive, so
                        // a list that starts or finishes today still counts as active.
                        var startDate = item.StartDate;
                        var endDate = item.FinishDate;
                        var today = DateTime.Now;

                        if (today >= startDate && today <= endDate)
                        {
                            // Only active lists get the "dd-MMM-yy - dd-MMM-yy" range text and a
                            // one-entry DisplayDateList. Inactive rows keep whatever the query
                            // supplied.
                            item.DisplayDate = item.StartDate.ToString("dd-MMM-yy") + " - " + item.FinishDate.ToString("dd-MMM-yy");
                            item.DisplayDateList = new List<string>();
                            item.DisplayDateList.Add(item.DisplayDate);
                        }
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing sales quote information
        /// </summary>
        private async void RefreshSalesQuoteInfo()
        {
            try
            {
                var salesQuoteResult = new ObservableCollection<InvSalesQuoteTabCustomEntity>(await _browserInvDB.GetSalesQuoteInfoForBrowserInv(CustomerNumber, CustNumber));
                // Quotes are kept only when their date is strictly after midnight of FromDate and
                // strictly before the midnight that ends ToDate. A quote stamped exactly at
                // midnight of FromDate is dropped. The date-only round trip through
                // ToShortDateString uses the current culture to parse back.
                QuotesTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(salesQuoteResult.Where(x => x.Date > Convert.ToDateTime(FromDate.ToShortDateString()) && x.Date < Convert.ToDateTime(ToDate.ToShortDateString()).AddDays(1)));

                // Quote and required dates become dd-MMM-yy text for display.
                if (QuotesTabData != null && QuotesTabData.Count > 0)
                {
                    foreach (var item in QuotesTabData)
                    {
                        item.DisplayDate = item.Date.ToString("dd-MMM-yy");
                        item.DisplayRequiredDate = item.RequiredDate.ToString("dd-MMM-yy");
                    }
                }

                // The method body is empty, so no totals are computed.
                RefreshQuotesTotal();
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refresh quotes total
        /// </summary>
        private void RefreshQuotesTotal()
        {
        }

        /// <summary>
        /// Refreshing sales order information
        /// </summary>
        private async void RefreshSalesOrderInfo()
        {
            try
            {
                var salesOrderResult = new ObservableCollection<InvSalesQuoteTabCustomEntity>(await _browserInvDB.GetSalesOrderInfoForBrowserInv(CustomerNumber, CustNumber));
                // When the query returns nothing, SOTabData is replaced with an empty collection.
                if (salesOrderResult != null && salesOrderResult.Count > 0)
                {
                    // Only orders not marked Cleared are kept. Unlike quotes, sales orders have no
                    // date window.
                    SOTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(salesOrderResult.Where(x => !x.Cleared));
                }
                else
                {
                    SOTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>();
                }

                // Order and required dates become dd-MMM-yy text.
                if (SOTabData != null && SOTabData.Count > 0)
                {
                    foreach (var item in SOTabData)
                    {
                        item.DisplayOrderDate = item.OrderDate.ToString("dd-MMM-yy");
                        item.DisplayRequiredDate = item.RequiredDate.ToString("dd-MMM-yy");
                    }
                }

                // The same empty totals method the quotes refresher calls.
                RefreshQuotesTotal();
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing stock aging information
        /// </summary>
        private async void RefreshStockAgingInfo()
        {
            try
            {
                // The stock-age query receives ToDate, but the age buckets below are measured from
                // FromDate.
                var stockAgeResult = await _browserInvDB.GetStockAgeInfoForBrowserInv(CustomerNumber, CommonProperties.PL_oCurrentUser.UserName, ToDate);
                StockAgeTabData = new ObservableCollection<InvStockAgeTabCustomEntity>(stockAgeResult);

                if (StockAgeTabData != null && StockAgeTabData.Count > 0)
                {
                    // Running totals for all rows and for each of the four age buckets, in
                    // quantity and in value.
                    decimal qty = 0;
                    decimal value = 0;
                    decimal totalQty = 0;
                    decimal totalValue = 0;
                    decimal currentQty = 0;
                    decimal currentValue = 0;
                    decimal thirtyOneToSixtyQty = 0;
                    decimal thirtyOneToSixtyValue = 0;
                    decimal sixtyOneToNinetyQty = 0;
                    decimal sixtyOneToNinetyValue = 0;
                    decimal ninetyPlusQty = 0;
                    decimal ninetyPlusValue = 0;

                    for (int index = 0; index < StockAgeTabData.Count; index++)
                    {
                        qty = StockAgeTabData[index].SumQty;
                        value = StockAgeTabData[index].SumValue;
                        totalQty += qty;
                        totalValue += value;

                        // Whole days from the journal date to FromDate. TimeSpan.Days drops the
                        // remaining fraction and is negative when the journal date is later.
                        long days = (FromDate - StockAgeTabData[index].JournalDate).Days;
                        // Up to 30 days, including negative ages, counts as current; then 31–60,
                        // 61–90 and over 90. For example, FromDate 31 March and journal date 15
                        // February give 44 days, which lands in 31–60.
                        if (days <= 30)
                        {
                            currentQty += qty;
                            currentValue += value;
                        }
                        else if (days <= 60)
                        {
                            thirtyOneToSixtyQty += qty;
                            thirtyOneToSixtyValue += value;
                        }
                        else if (days <= 90)
                        {
                            sixtyOneToNinetyQty += qty;
                            sixtyOneToNinetyValue += value;
                        }
                        else
                        {
                            ninetyPlusQty += qty;
                            ninetyPlusValue += value;
                        }
                    }

                    // The totals are written only to the first row, which the view reads for the
                    // summary; the other rows keep their own quantity and value.
                    StockAgeTabData[0].TotalQty = totalQty;
                    StockAgeTabData[0].TotalValue = totalValue;
                    StockAgeTabData[0].CurrentQty = currentQty;
                    StockAgeTabData[0].CurrentValue = currentValue;
                    StockAgeTabData[0].ThirtyOnetoSixtyQty = thirtyOneToSixtyQty;
                    StockAgeTabData[0].ThirtyOnetoSixtyValue = thirtyOneToSixtyValue;
                    StockAgeTabData[0].SixtyOnetoNinetyQty = sixtyOneToNinetyQty;
                    StockAgeTabData[0].SixtyOnetoNinetyValue = sixtyOneToNinetyValue;
                    StockAgeTabData[0].NinetyPlusQty = ninetyPlusQty;
                    StockAgeTabData[0].NinetyPlusValue = ninetyPlusValue;
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing sales information
        /// </summary>
        private async void RefreshSalesInfo()
        {
            try
            {
                // The warning does not stop the method. With FromDate after ToDate, the window
                // below is empty and the sales tab shows no rows.
                if (FromDate > ToDate)
                {
                    MessageBox.Show(ExceptionMessage.MaxStartDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                }

                var salesResult = new ObservableCollection<InvSalesQuoteTabCustomEntity>(await _browserInvDB.GetSalesInfoForBrowserInv(CustomerNumber, CustNumber));
                // Keeps journal dates after midnight at the start of FromDate and before 23:58:59
                // on ToDate. Rows stamped at exactly those times, or later on ToDate, are left
                // out.
                SalesTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(salesResult.Where(x => x.JournalDate > Convert.ToDateTime(FromDate.ToString("yyyy-MM-dd 00:00:00")) && x.JournalDate < Convert.ToDateTime(ToDate.ToString("yyyy-MM-dd 23:58:59"))));

                if (SalesTabData != null && SalesTabData.Count > 0)
                {
                    foreach (var item in SalesTabData)
                    {
                        // Divides MarginPer by 100 and appends "%". For example, a MarginPer of
                        // 2500 gives "25%".
                        item.Margin = (item.MarginPer / 100).ToString() + "%";
                        // Set inside the loop, so it only changes when at least one sales row
                        // exists.
                        HideSalesTabColumns = CommonProperties.PL_oCurrentUser.InvShowItemCost;
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing purchase information
        /// </summary>
        private async void RefreshPurchaseInfo()
        {
            try
            {
                var purchaseResult = new ObservableCollection<InvSalesQuoteTabCustomEntity>(await _browserInvDB.GetPurchaseInfoForBrowserInv(CustomerNumber, VendNumber));
                // Same date window as sales, applied to JournalDate and narrowed by VendNumber in
                // the query.
                PurchaseTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(purchaseResult.Where(x => x.JournalDate > Convert.ToDateTime(FromDate.ToString("yyyy-MM-dd 00:00:00")) && x.JournalDate < Convert.ToDateTime(ToDate.ToString("yyyy-MM-dd 23:58:59"))));

                if (PurchaseTabData != null && PurchaseTabData.Count > 0)
                {
                    foreach (var item in PurchaseTabData)
                    {
                        // The displayed date comes from Date, while the window test above used
                        // JournalDate.
                        item.DisplayDate = item.Date.ToString("dd-MMM-yy");
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing purchase orders
        /// </summary>
        private async void RefreshPurchaseOrders()
        {
            try
            {
                var purchaseOrderResult = new ObservableCollection<InvSalesQuoteTabCustomEntity>(await _browserInvDB.GetPurchaseOrdersInfoForBrowserInv(CustomerNumber, VendNumber));
                // Keeps only purchase orders not marked Cleared; there is no date window.
                PurchaseOrderTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(purchaseOrderResult.Where(x => !x.Cleared));

                if (PurchaseOrderTabData != null && PurchaseOrderTabData.Count > 0)
                {
                    foreach (var item in PurchaseOrderTabData)
                    {
                        item.DisplayDate = item.Date.ToString("dd-MMM-yy");
                        item.DisplayRequiredDate = item.RequiredDate.ToString("dd-MMM-yy");
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing transaction information
        /// </summary>
        private async void RefreshTransactionInfo()
        {
            try
            {
                var transactionResult = new ObservableCollection<InvTransactionTabCustomEntity>(await _browserInvDB.GetTransactionInfoForBrowserInv(CustomerNumber));
                // Same window as sales, applied to the transaction's Date.
                TransactionOrderTabData = new ObservableCollection<InvTransactionTabCustomEntity>(transactionResult.Where(x => x.Date > Convert.ToDateTime(FromDate.ToString("yyyy-MM-dd 00:00:00")) && x.Date < Convert.ToDateTime(ToDate.ToString("yyyy-MM-dd 23:58:59"))));

                if (TransactionOrderTabData != null && TransactionOrderTabData.Count > 0)
                {
                    foreach (var item in TransactionOrderTabData)
                    {
                        item.DisplayDate = item.Date.ToString("dd-MMM-yy");
                        // Maps the numeric Module to a transaction type label; any unlisted module
                        // becomes "UNKNOWN".
                        switch (item.Module)
                        {
                            case 1:
                                item.TransType = "Purchases";
                                break;
                            case 2:
                                item.TransType = "Sales";
                                break;
                            case 3:
                                item.TransType = "Assembly";
                                break;
                            case 4:
                                // For module 4 the label depends on the document prefix. A
                                // document with none of the three prefixes keeps TransType as the
                                // query returned it.
                                if (item.Document.StartsWith("IAJ"))
                                {
                                    item.TransType = "Adjustments";
                                }
                                else if (item.Document.StartsWith("ITR"))
                                {
                                    item.TransType = "Transfers";
                                }
                                else if (item.Document.StartsWith("IIR"))
                                {
                                    item.TransType = "Requisition";
                                }
                                break;
                            case 5:
                                item.TransType = "Transfers";
                                break;
                            case 6:
                                item.TransType = "Landed Cost";
                                break;
                            case 7:
                                item.TransType = "Doc Adjusts";
                                break;
                            // Modules 7 and 8 share the same label.
                            case 8:
                                item.TransType = "Doc Adjusts";
                                break;
                            default:
                                item.TransType = "UNKNOWN";
                                break;
                        }
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing profit information
        /// </summary>
        private async void RefreshProfitInfo()
        {
            try
            {
                var profitResult = await _browserInvDB.GetProfitInfoForBrowserInv(CustomerNumber);
                ProfitInfoTabData = new ObservableCollection<InvProfitInfoTabCustomEntity>(profitResult);

                if (ProfitInfoTabData != null && ProfitInfoTabData.Count > 0)
                {
                    foreach (var item in ProfitInfoTabData)
                    {
                        // Divides by 100 through double. For example, 2500 becomes 25. The
                        // collection is rebuilt from the query on every run, so the division never
                        // compounds.
                        item.GrossProfitPercentage = Convert.ToDecimal(Convert.ToDouble(item.GrossProfitPercentage) / 100);
                    }
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing targets
        /// </summary>
        private async void RefreshTargets()
        {
            try
            {
                var targetsResult = await _browserInvDB.GetTargetsInfoForBrowserInv(CustomerNumber);
                // The constructor copies the result, so TargetsInfoTabData is never null when
                // counted below.
                TargetsInfoTabData = new ObservableCollection<InvTargetsTabCustomEntity>(targetsResult);
                pivotEntityDataForTargets = new ObservableCollection<PivotEntity>();

                // Only the first target row is used; any further rows are ignored.
                if (TargetsInfoTabData.Count > 0)
                {
                    IsMonthColumnVisible = true;
                    TargetColumnHeader = "Target";
                    // Period1 to Period12 are shown as March through February, in that order.
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "March", Information = Convert.ToString(TargetsInfoTabData[0].Period1) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "April", Information = Convert.ToString(TargetsInfoTabData[0].Period2) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "May", Information = Convert.ToString(TargetsInfoTabData[0].Period3) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "June", Information = Convert.ToString(TargetsInfoTabData[0].Period4) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "July", Information = Convert.ToString(TargetsInfoTabData[0].Period5) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "August", Information = Convert.ToString(TargetsInfoTabData[0].Period6) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "September", Information = Convert.ToString(TargetsInfoTabData[0].Period7) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "October", Information = Convert.ToString(TargetsInfoTabData[0].Period8) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "November", Information = Convert.ToString(TargetsInfoTabData[0].Period9) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "December", Information = Convert.ToString(TargetsInfoTabData[0].Period10) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "January", Information = Convert.ToString(TargetsInfoTabData[0].Period11) });
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = "February", Information = Convert.ToString(TargetsInfoTabData[0].Period12) });
                }
                else
                {
                    // With no targets, a single message row replaces the month rows and the month
                    // column is hidden.
                    TargetColumnHeader = "Targets";
                    IsMonthColumnVisible = false;
                    pivotEntityDataForTargets.Add(new PivotEntity { Item = String.Empty, Information = "No targets have been setup for this inventory item" });
                }
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Refreshing bill of materials
        /// </summary>
        private async void RefreshBOM()
        {
            try
            {
                // Bill of materials rows are bound without filtering or formatting.
                var bomResult = await _browserInvDB.GetBOMInfoForBrowserInv(CustomerNumber);
                BOMTabData = new ObservableCollection<InvSalesQuoteTabCustomEntity>(bomResult);
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        #endregion
    }
}
