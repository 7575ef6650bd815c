/*
 * Drives a dashboard screen. It requests the dashboard views for the current user name and admin
 * flag and picks the requested view, falling back to "Main Dashboard". The chosen view's XML
 * definition goes into CurrentDashboardStream. GetData parses that stream for SQL stored-procedure
 * queries, which feed the cascading data-source and query pick lists, while customer or vendor
 * filter lists are loaded from DashboardDB for the Account Receivable and Account Payable views.
 * Commands bound from the view change selections, check per-dashboard rights and raise events that
 * subscribers handle to render a dashboard or open a designer. Saving, saving as and deleting go
 * through DashboardDB, write a tracking row and reload the lists; several loaders are async void,
 * so their results arrive after the caller has moved on.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Dashboard;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace Palladium.ViewModels.Dashboard
{
    /// <summary>
    /// View model for one dashboard window, created with the name of the dashboard to open. Every
    /// public property setter raises a change notification, so most list refreshes assign a whole
    /// new collection rather than editing the old one.
    /// </summary>
    public class DashboardViewViewModel : BaseViewModel
    {
        // Data Members
        DashboardDB _dashboardDB;
        /// <summary>
        /// Every stored-procedure query found in the current dashboard XML, one entry per Query
        /// node; the data-source and query pick lists are both derived from it.
        /// </summary>
        ObservableCollection<DashbaordXMLEntity> _xmlDataSourceList;
        ObservableCollection<DashboardViewEntity> _standardViewList;
        ObservableCollection<DashboardViewEntity> _customViewList;
        /// <summary>
        /// Distinct data-source names taken from _xmlDataSourceList, in first-seen order.
        /// </summary>
        ObservableCollection<string> _dataSourceList;
        /// <summary>
        /// Queries of the selected data source, with a "-- Select Data List --" placeholder
        /// inserted at index 0 on every rebuild.
        /// </summary>
        ObservableCollection<DashbaordXMLEntity> _dataSourceSPList;
        ObservableCollection<DashbaordXMLEntity> _dataSourceSPFieldList;
        /// <summary>
        /// Fixed names matched by the switch in DateFilterListValueChanged; a new entry here needs
        /// a matching case there, or selecting it only disables both date pickers.
        /// </summary>
        ObservableCollection<string> _dateFilterList;
        ObservableCollection<CustomerCategoriesEntity> _customerCategoryList;
        ObservableCollection<CustomerDetailEntity> _customerList;
        ObservableCollection<SalesPersonEntity> _salesPersonsList;
        /// <summary>
        /// Vendor categories share VendorEntity with the vendor list; category rows fill
        /// VendorCategory and VendorDesc, vendor rows fill VendorName and Description.
        /// </summary>
        ObservableCollection<VendorEntity> _vendorCategoryList;
        ObservableCollection<VendorEntity> _vendorList;

        string _dataSourceListSelectedValue;
        DashbaordXMLEntity _dataSourceSPListSelectedValue;
        DashbaordXMLEntity _dataSourceSPFieldListSelectedValue;
        string _dateFilterListSeletedItem;
        /// <summary>
        /// Name of the dashboard actually shown. The constructor replaces the requested name with
        /// "Main Dashboard" when the requested view has no definition, and RefreshDashboardFilter
        /// compares against this value.
        /// </summary>
        string _currentDashboardName;
        string _title;
        VendorEntity _selectedVendor;
        VendorEntity _selectedVendorCategory;
        CustomerCategoriesEntity _selectedCustomerCategory;
        CustomerDetailEntity _selectedCustomer;
        SalesPersonEntity _selectedSalesPerson;
        /// <summary>
        /// Enable flags for the from and to date pickers; DateFilterListValueChanged sets both true
        /// only for the Custom range.
        /// </summary>
        bool _isFromDateEnabled;
        bool _isToDateEnabled;
        bool _isAutoRefresh;
        /// <summary>
        /// Turned on after a custom view is picked and off after a standard view is picked.
        /// </summary>
        bool _isRbDeleteEnabled;
        /// <summary>
        /// At most one filter panel is visible: the customer panel for Account Receivable, the
        /// vendor panel for Account Payable, chosen from the requested name in the constructor.
        /// </summary>
        bool _isFilterPanelVisible;
        bool _isAPFilterPanelVisible;
        DateTime _dateFilterFromDate;
        DateTime _dateFilterToDate;
        /// <summary>
        /// XML definition of the shown dashboard. GetData rewinds and parses it, while
        /// RefreshDashboard and RefreshDashboardFilter pass it to EventLoadDashbhoardStream
        /// subscribers.
        /// </summary>
        Stream _currentDashboardStream;
        /// <summary>
        /// Selections in the two view lists. Index 0 of each list is a placeholder entry, and the
        /// item-change handlers reset one to its placeholder when both point at real views.
        /// </summary>
        DashboardViewEntity _standardViewListSelectedItem;
        DashboardViewEntity _customViewListSelectedItem;
        DashboardViewEntity _selectedDashboardView;
        /// <summary>
        /// Set to 0 by the constructor and otherwise changed only through the RefreshInterval
        /// property.
        /// </summary>
        decimal _refreshInterval;
        /// <summary>
        /// True while loading or refreshing, so the view can show its splash screen; each method
        /// here that sets it true clears it again in a finally block.
        /// </summary>
        bool _isDashboardSplashScreenShown;

        // Properties
        public bool IsDashboardSplashScreenShown
        {
            get { return _isDashboardSplashScreenShown; }
            set
            {
                _isDashboardSplashScreenShown = value;
                RaisePropertyChanged(() => IsDashboardSplashScreenShown);
            }
        }
        public bool IsFilterPanelVisible
        {
            get { return _isFilterPanelVisible; }
            set
            {
                _isFilterPanelVisible = value;
                RaisePropertyChanged(() => IsFilterPanelVisible);
            }
        }
        public bool IsAPFilterPanelVisible
        {
            get { return _isAPFilterPanelVisible; }
            set
            {
                _isAPFilterPanelVisible = value;
                RaisePropertyChanged(() => IsAPFilterPanelVisible);
            }
        }
        /// <summary>
        /// Replaced with a new empty collection at the start of each GetData call before the XML is
        /// parsed.
        /// </summary>
        public ObservableCollection<DashbaordXMLEntity> XMLDataSourceList
        {
            get
            {
                return _xmlDataSourceList;
            }
            set
            {
                _xmlDataSourceList = value;
                RaisePropertyChanged(() => XMLDataSourceList);
            }
        }
        public ObservableCollection<DashboardViewEntity> StandardViewList
        {
            get { return _standardViewList; }
            set
            {
                _standardViewList = value;
                RaisePropertyChanged(() => StandardViewList);
            }
        }
        public ObservableCollection<DashboardViewEntity> CustomViewList
        {
            get { return _customViewList; }
            set
            {
                _customViewList = value;
                RaisePropertyChanged(() => CustomViewList);
            }
        }
        public ObservableCollection<string> DataSourceList
        {
            get
            {
                return _dataSourceList;
            }
            set
            {
                _dataSourceList = value;
                RaisePropertyChanged(() => DataSourceList);
            }
        }
        public ObservableCollection<VendorEntity> VendorCategoryList
        {
            get
            {
                return _vendorCategoryList;
            }
            set
            {
                _vendorCategoryList = value;
                RaisePropertyChanged(() => VendorCategoryList);
            }
        }
        public ObservableCollection<VendorEntity> VendorList
        {
            get
            {
                return _vendorList;
            }
            set
            {
                _vendorList = value;
                RaisePropertyChanged(() => VendorList);
            }
        }
        public ObservableCollection<CustomerCategoriesEntity> CustomerCategoryList
        {
            get
            {
                return _customerCategoryList;
            }
            set
            {
                _customerCategoryList = value;
                RaisePropertyChanged(() => CustomerCategoryList);
            }
        }
        public ObservableCollection<CustomerDetailEntity> CustomerList
        {
            get
            {
                return _customerList;
            }
            set
            {
                _customerList = value;
                RaisePropertyChanged(() => CustomerList);
            }
        }
        public ObservableCollection<SalesPersonEntity> SalesPersonsList
        {
            get
            {
                return _salesPersonsList;
            }
            set
            {
                _salesPersonsList = value;
                RaisePropertyChanged(() => SalesPersonsList);
            }
        }
        public ObservableCollection<DashbaordXMLEntity> DataSourceSPList
        {
            get { return _dataSourceSPList; }
            set
            {
                _dataSourceSPList = value;
                RaisePropertyChanged(() => DataSourceSPList);
            }
        }
        public ObservableCollection<DashbaordXMLEntity> DataSourceSPFieldList
        {
            get
            {
                return _dataSourceSPFieldList;
            }
            set
            {
                _dataSourceSPFieldList = value;
                RaisePropertyChanged(() => DataSourceSPFieldList);
            }
        }
        public ObservableCollection<string> DateFilterList
        {
            get { return _dateFilterList; }
            set
            {
                _dateFilterList = value;
                RaisePropertyChanged(() => DateFilterList);
            }
        }
        /// <summary>
        /// Holds the chosen data-source name. Setting it does not rebuild DataSourceSPList by
        /// itself; that happens when DataSourceValueChangedCommand runs.
        /// </summary>
        public string DataSourceListSelectedValue
        {
            get
            {
                return _dataSourceListSelectedValue;
            }
            set
            {
                _dataSourceListSelectedValue = value;
                RaisePropertyChanged(() => DataSourceListSelectedValue);
            }
        }
        /// <summary>
        /// Points at the placeholder entry after each rebuild; DataSourceSPValueChanged ignores the
        /// placeholder and a null QueryName.
        /// </summary>
        public DashbaordXMLEntity DataSourceSPListSelectedValue
        {
            get
            {
                return _dataSourceSPListSelectedValue;
            }
            set
            {
                _dataSourceSPListSelectedValue = value;
                RaisePropertyChanged(() => DataSourceSPListSelectedValue);
            }
        }
        public DashbaordXMLEntity DataSourceSPFieldListSelectedValue
        {
            get
            {
                return _dataSourceSPFieldListSelectedValue;
            }
            set
            {
                _dataSourceSPFieldListSelectedValue = value;
                RaisePropertyChanged(() => DataSourceSPFieldListSelectedValue);
            }
        }
        public VendorEntity SelectedVendorCategory
        {
            get
            {
                return _selectedVendorCategory;
            }
            set
            {
                _selectedVendorCategory = value;
                RaisePropertyChanged(() => SelectedVendorCategory);
            }
        }
        public VendorEntity SelectedVendor
        {
            get
            {
                return _selectedVendor;
            }
            set
            {
                _selectedVendor = value;
                RaisePropertyChanged(() => SelectedVendor);
            }
        }
        public CustomerCategoriesEntity SelectedCustomerCategory
        {
            get
            {
                return _selectedCustomerCategory;
            }
            set
            {
                _selectedCustomerCategory = value;
                RaisePropertyChanged(() => SelectedCustomerCategory);
            }
        }
        public CustomerDetailEntity SelectedCustomer
        {
            get
            {
                return _selectedCustomer;
            }
            set
            {
                _selectedCustomer = value;
                RaisePropertyChanged(() => SelectedCustomer);
            }
        }
        public SalesPersonEntity SelectedSalesPerson
        {
            get
            {
                return _selectedSalesPerson;
            }
            set
            {
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
            }
        }
        /// <summary>
        /// From here down, setters pass the property name as a string literal, so renaming a
        /// property also means changing its literal, or the view stops seeing updates.
        /// </summary>
        public string DateFilterListSeletedItem
        {
            get
            {
                return _dateFilterListSeletedItem;
            }
            set
            {
                _dateFilterListSeletedItem = value;
                RaisePropertyChanged("DateFilterListSeletedItem");
            }
        }
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged("Title");
            }
        }
        public bool IsFromDateEnabled
        {
            get
            {
                return _isFromDateEnabled;
            }
            set
            {
                _isFromDateEnabled = value;
                RaisePropertyChanged("IsFromDateEnabled");
            }
        }
        public bool IsToDateEnabled
        {
            get
            {
                return _isToDateEnabled;
            }
            set
            {
                _isToDateEnabled = value;
                RaisePropertyChanged("IsToDateEnabled");
            }
        }
        public bool IsAutoRefresh
        {
            get
            {
                return _isAutoRefresh;
            }
            set
            {
                _isAutoRefresh = value;
                RaisePropertyChanged("IsAutoRefresh");
            }
        }
        public bool IsRbDeleteEnabled
        {
            get
            {
                return _isRbDeleteEnabled;
            }
            set
            {
                _isRbDeleteEnabled = value;
                RaisePropertyChanged("IsRbDeleteEnabled");
            }
        }
        /// <summary>
        /// Edit, add and delete rights all come from the same DashManage flag, read on every get.
        /// No change notification is raised for them, so the view sees a new value only when it
        /// re-reads the binding.
        /// </summary>
        public bool IsEditDashboard
        {
            get
            {
                return CommonProperties.PL_oCurrentUser.DashManage;
            }
        }
        public bool IsAddDashboard
        {
            get
            {
                return CommonProperties.PL_oCurrentUser.DashManage;
            }
        }
        public bool IsDeleteDashboard
        {
            get
            {
                return CommonProperties.PL_oCurrentUser.DashManage;
            }
        }
        public DateTime DateFilterFromDate
        {
            get
            {
                return _dateFilterFromDate;
            }
            set
            {
                _dateFilterFromDate = value;
                RaisePropertyChanged("DateFilterFromDate");
            }
        }
        public DateTime DateFilterToDate
        {
            get
            {
                return _dateFilterToDate;
            }
            set
            {
                _dateFilterToDate = value;
                RaisePropertyChanged("DateFilterToDate");
            }
        }
        /// <summary>
        /// The constructor first assigns an empty MemoryStream here and then the stream holding the
        /// chosen view's XML.
        /// </summary>
        public Stream CurrentDashboardStream
        {
            get
            {
                return _currentDashboardStream;
            }
            set
            {
                _currentDashboardStream = value;
                RaisePropertyChanged("CurrentDashboardStream");
            }
        }
        public DashboardViewEntity StandardViewListSelectedItem
        {
            get
            {
                return _standardViewListSelectedItem;
            }
            set
            {
                _standardViewListSelectedItem = value;
                RaisePropertyChanged("StandardViewListSelectedItem");
            }
        }
        public DashboardViewEntity CustomViewListSelectedItem
        {
            get
            {
                return _customViewListSelectedItem;
            }
            set
            {
                _customViewListSelectedItem = value;
                RaisePropertyChanged("CustomViewListSelectedItem");
            }
        }
        public DashboardViewEntity SelectedDashboardView
        {
            get
            {
                return _selectedDashboardView;
            }
            set
            {
                _selectedDashboardView = value;
                RaisePropertyChanged("SelectedDashboardView");
            }
        }
        public decimal RefreshInterval
        {
            get
            {
                return _refreshInterval;
            }
            set
            {
                _refreshInterval = value;
                RaisePropertyChanged("RefreshInterval");
            }
        }

        // Delegates
        public delegate void dlgtLoadDashBoardView(string dashboardName);
        public delegate void dlgtLoadDashBoardStream(Stream dashboardStream);
        public delegate void dlgtLoadDashBoardDesignerXML(DashboardViewEntity dashboardStream);
        public delegate void dlgtLoadCurrentSPParam(string spName);
        public delegate void dlgtRefreshDashboard(DashboardViewEntity dashboardEntity);

        // Events
        public event dlgtLoadDashBoardView EventLoadDashBoardView;
        /// <summary>
        /// Raised with CurrentDashboardStream by RefreshDashboard and, for the Account Receivable
        /// dashboard, by RefreshDashboardFilter.
        /// </summary>
        public event dlgtLoadDashBoardStream EventLoadDashbhoardStream;
        /// <summary>
        /// Raised by OpenDashboardDesigner with the selected standard view, or with the custom one
        /// when no standard view is chosen.
        /// </summary>
        public event dlgtLoadDashBoardDesignerXML EventLoadDashbhoardDesignerXML;
        /// <summary>
        /// Raised with the chosen query name, and only when a real query rather than the
        /// placeholder is picked.
        /// </summary>
        public event dlgtLoadCurrentSPParam EventLoadCurrentSPParam;
        /// <summary>
        /// Raised after a newly selected view passes ManageDashboardRights and its definition has
        /// been re-read from the database.
        /// </summary>
        public event dlgtRefreshDashboard EventRefreshDashboard;

        // Commands
        public RelayCommand DataSourceValueChangedCommand { get; set; }
        /// <summary>
        /// Each command is built from an action alone, so MVVM Light reports it as always
        /// executable; any guarding happens inside the handler.
        /// </summary>
        public RelayCommand DataSourceSPValueChangedCommand { get; set; }
        public RelayCommand RefreshDashboardCommand { get; set; }
        public RelayCommand OpenDashboardDesignerCommand { get; set; }
        public RelayCommand DateFilterListValueChangedCommand { get; set; }
        public RelayCommand StandardDashboardSelectedItemChangeCommand { get; set; }
        public RelayCommand CustomDashboardSelectedItemChangeCommand { get; set; }
        public RelayCommand RbDeleteDashboardCommand { get; set; }
        public RelayCommand RefreshDashboardFilterCommand { get; set; }

        // Constructor
        public DashboardViewViewModel(string dashboardName)
        {
            // The steps run in a fixed order: the view list is requested first, the filter lists
            // are prepared, the dashboard XML is loaded into CurrentDashboardStream, and only then
            // does GetData parse it, because GetData reads that stream. Any exception stops the
            // remaining steps and is shown through ErrorDialog, and the finally block always
            // clears the splash flag.
            try
            {
                IsDashboardSplashScreenShown = true;
                _currentDashboardName = dashboardName;
                // Built from the requested name, for example "Dashboard-Inventory". It is not
                // updated if the fallback below switches to Main Dashboard.
                Title = "Dashboard" + "-" + _currentDashboardName;
                _dashboardDB = new DashboardDB();
                RefreshInterval = 0;
                IsAutoRefresh = false;
                // LoadDashboardList is async void: it runs until its first await and then returns
                // here, and StandardViewList is assigned only when that database call completes.
                LoadDashboardList();

                // Empty lists and blank selections give bindings and RefreshDashboardFilter
                // non-null objects before the async filter loaders fill them.
                VendorCategoryList = new ObservableCollection<VendorEntity>();
                VendorList = new ObservableCollection<VendorEntity>();
                CustomerCategoryList = new ObservableCollection<CustomerCategoriesEntity>();
                CustomerList = new ObservableCollection<CustomerDetailEntity>();
                SalesPersonsList = new ObservableCollection<SalesPersonEntity>();
                SelectedCustomerCategory = new CustomerCategoriesEntity();
                SelectedCustomer = new CustomerDetailEntity();
                SelectedSalesPerson = new SalesPersonEntity();
                // Placeholder stream, replaced below by the stream holding the chosen view's XML.
                CurrentDashboardStream = new MemoryStream();
                XmlDocument dashboardDoc = new XmlDocument();
                Stream dashboardStream = new MemoryStream();
                IsFilterPanelVisible = false;
                IsAPFilterPanelVisible = false;
                // Only these two names get a filter panel. Both loaders are async void and finish
                // after the constructor has moved on.
                switch (dashboardName)
                {
                    case "Account Receivable":
                        {
                            IsFilterPanelVisible = true;
                            LoadARFilterdetails();
                            break;
                        }
                    case "Account Payable":
                        {
                            IsAPFilterPanelVisible = true;
                            LoadAPFilterdetails();
                            break;
                        }
                    default:
                        {
                            IsFilterPanelVisible = false;
                            IsAPFilterPanelVisible = false;
                            break;
                        }
                }
                // Load Current Dashboard View
                if (!string.IsNullOrWhiteSpace(_currentDashboardName) && !string.IsNullOrWhiteSpace(StandardViewList.Where(x => x.ViewName == _currentDashboardName).LastOrDefault()?.ViewDefinition))
                {
                    dashboardDoc.LoadXml(StandardViewList.Where(x => x.ViewName == dashboardName).LastOrDefault().ViewDefinition);
                    // Saving leaves the stream positioned at its end, so it is rewound before
                    // being published; otherwise readers would get no content.
                    dashboardDoc.Save(dashboardStream);
                    dashboardStream.Flush();
                    dashboardStream.Position = 0;
                    CurrentDashboardStream = dashboardStream;
                    _currentDashboardName = dashboardName;
                }
                else
                {
                    // Fallback path. For example, a requested "Account Receivable" with no
                    // definition shows Main Dashboard. Because _currentDashboardName becomes "Main
                    // Dashboard", RefreshDashboardFilter then does nothing, although the filter
                    // panel set above stays visible.
                    dashboardDoc.LoadXml(StandardViewList.Where(x => x.ViewName == "Main Dashboard").LastOrDefault().ViewDefinition);
                    dashboardDoc.Save(dashboardStream);
                    dashboardStream.Flush();
                    dashboardStream.Position = 0;
                    CurrentDashboardStream = dashboardStream;
                    _currentDashboardName = "Main Dashboard";
                }
                XMLDataSourceList = new ObservableCollection<DashbaordXMLEntity>();
                DataSourceList = new ObservableCollection<string>();
                DataSourceSPList = new ObservableCollection<DashbaordXMLEntity>();
                DataSourceSPFieldList = new ObservableCollection<DashbaordXMLEntity>();
                // This order is the display order, and each string must match a case in
                // DateFilterListValueChanged.
                DateFilterList = new ObservableCollection<string>() { "Today", "Current Week", "Current Month", "Financial Year", "Calendar Year", "Custom" };
                // Commands
                DataSourceValueChangedCommand = new RelayCommand(DataSourceValueChanged);
                DataSourceSPValueChangedCommand = new RelayCommand(DataSourceSPValueChanged);
                RefreshDashboardCommand = new RelayCommand(RefreshDashboard);
                OpenDashboardDesignerCommand = new RelayCommand(OpenDashboardDesigner);
                DateFilterListValueChangedCommand = new RelayCommand(DateFilterListValueChanged);
                StandardDashboardSelectedItemChangeCommand = new RelayCommand(StandardDashboardSelectedItemChange);
                CustomDashboardSelectedItemChangeCommand = new RelayCommand(CustomDashboardSelectedItemChange);
                RbDeleteDashboardCommand = new RelayCommand(RbDeleteDashboard);
                RefreshDashboardFilterCommand = new RelayCommand(RefreshDashboardFilter);
                // Initialize Commboxes Item Source
                DataSourceSPListSelectedValue = new DashbaordXMLEntity();
                DataSourceSPFieldListSelectedValue = new DashbaordXMLEntity();
                // Must follow the stream load above, since it parses CurrentDashboardStream.
                GetData();
                // Default range is Financial Year. The handler is called directly because setting
                // the value in code fires no command.
                DateFilterListSeletedItem = "Financial Year";
                DateFilterListValueChanged();
                // Repeats the list rebuild from GetData so the lists are set even when the XML has
                // no DataSources node. In that case DataSourceList is empty,
                // DataSourceListSelectedValue is null and DataSourceSPList holds only the
                // placeholder.
                DataSourceList = new ObservableCollection<string>(XMLDataSourceList.Select(p => p.DataSourceName).ToArray().Distinct());
                DataSourceListSelectedValue = DataSourceList.FirstOrDefault();
                DataSourceSPList = new ObservableCollection<DashbaordXMLEntity>(XMLDataSourceList.Where(x => x.DataSourceName == DataSourceListSelectedValue).Distinct().ToArray());
                DataSourceSPList.Insert(0, new DashbaordXMLEntity { QueryName = "-- Select Data List --", DisplayName = "-- Select Data List --" });
                DataSourceSPListSelectedValue = DataSourceSPList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                // Reports the error without rethrowing, so the view model is still created with
                // whatever was set before the failure.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// Acts only while Account Receivable is the shown dashboard. All three selections must be
        /// non-null, and the category and customer names must be non-blank; the sales person is
        /// only null-checked. The "&lt;&lt;ALL&gt;&gt;" rows from LoadARFilterdetails pass these
        /// checks, so the default filters also reload. Subscribers receive only
        /// CurrentDashboardStream, not the filter values.
        /// </summary>
        private void RefreshDashboardFilter()
        {
            try
            {
                if (_currentDashboardName == "Account Receivable")
                {
                    if (SelectedCustomerCategory != null  
                        && SelectedCustomer != null
                        && SelectedSalesPerson != null
                        && !string.IsNullOrWhiteSpace(SelectedCustomerCategory.CustCategory)
                        && !string.IsNullOrWhiteSpace(SelectedCustomer.CustomerName)
                        && EventLoadDashbhoardStream != null)
                    {
                        EventLoadDashbhoardStream(CurrentDashboardStream);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Set up dashboard filter for Account Payable
        /// </summary>
        public async void LoadAPFilterdetails()
        {
            // Fills vendor categories, then vendors, each with an "<<ALL>>" row at index 0 that
            // becomes the selection. The awaits run in order: the vendor query uses
            // SelectedVendorCategory.VendorCategory, which at that moment is always "<<ALL>>". A
            // failure in the first call shows ErrorDialog and leaves VendorList as it was.
            try
            {
                // Cleared first so the view shows an empty list while the repository call is
                // pending.
                VendorCategoryList = new ObservableCollection<VendorEntity>();
                var vendorCategory = await _dashboardDB.GetVendorCategoryList();
                VendorCategoryList = new ObservableCollection<VendorEntity>(vendorCategory);
                VendorCategoryList.Insert(0, new VendorEntity() { VendorCategory = "<<ALL>>", VendorDesc = "<<ALL>>" });
                // Index 0 always exists because the "<<ALL>>" row was just inserted, even when the
                // repository returns nothing.
                SelectedVendorCategory = VendorCategoryList[0];

                VendorList = new ObservableCollection<VendorEntity>();
                var vendorDetailList = await _dashboardDB.GetVendorList(SelectedVendorCategory.VendorCategory);
                VendorList = new ObservableCollection<VendorEntity>(vendorDetailList);
                VendorList.Insert(0, new VendorEntity() { VendorName = "<<ALL>>", Description = "<<ALL>>" });
                SelectedVendor = VendorList[0];
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Set up Dashboard filter for Account Receivable.
        /// </summary>
        public async void LoadARFilterdetails()
        {
            // Same pattern as LoadAPFilterdetails, applied to customer categories, customers and
            // sales persons. The customer query runs with "<<ALL>>" as its category because the
            // selection was just set to the inserted row. The sales-person list depends on neither
            // selection. Each await completes before the next call starts, so a failure skips the
            // remaining lists.
            try
            {
                CustomerCategoryList = new ObservableCollection<CustomerCategoriesEntity>();
                var custCategoryList = await _dashboardDB.GetCustomerCategoryList();
                CustomerCategoryList = new ObservableCollection<CustomerCategoriesEntity>(custCategoryList);
                CustomerCategoryList.Insert(0, new CustomerCategoriesEntity() { CustCategory = "<<ALL>>", Description = "<<ALL>>" });
                SelectedCustomerCategory  = CustomerCategoryList[0];

                CustomerList = new ObservableCollection<CustomerDetailEntity>();
                var customerList = await _dashboardDB.GetCustomerList(SelectedCustomerCategory.CustCategory);
                CustomerList = new ObservableCollection<CustomerDetailEntity>(customerList);
                CustomerList.Insert( 0, new CustomerDetailEntity() { CustomerName = "<<ALL>>", Description = "<<ALL>>" });
                SelectedCustomer = CustomerList[0];

                SalesPersonsList = new ObservableCollection<SalesPersonEntity>();
                var salesPersonList = await _dashboardDB.GetSalesPersonsList();
                SalesPersonsList = new ObservableCollection<SalesPersonEntity>(salesPersonList);
                SalesPersonsList.Insert(0, new SalesPersonEntity() { SalesName = "<<ALL>>" });
                SelectedSalesPerson = SalesPersonsList[0];
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Get The Data From SQLDataSource In The Xml View
        /// </summary>
        public void GetData()
        {
            // Parses CurrentDashboardStream as XML. It records one DashbaordXMLEntity for each
            // Query child of Type StoredProcQuery under each SqlDataSource in
            // Dashboard/DataSources, and ignores other data-source kinds and query types. The root
            // must be named Dashboard, or the first SelectSingleNode returns null and the call
            // throws into the catch. A missing Name, ComponentName or Type attribute also throws,
            // leaving only the entries added before it.
            try
            {
                XMLDataSourceList = new ObservableCollection<DashbaordXMLEntity>();
                XmlDocument xmlDashboard = new XmlDocument();
                // Rewound because writers leave the position at the end; reading from the end
                // gives an empty string, and LoadXml throws on it.
                CurrentDashboardStream.Flush();
                CurrentDashboardStream.Position = 0;
                // The reader is left undisposed. Disposing a StreamReader closes the stream it
                // wraps, and CurrentDashboardStream is read again later.
                StreamReader rdr = new StreamReader(CurrentDashboardStream);
                xmlDashboard.LoadXml(rdr.ReadToEnd());
                XmlNode dataSourcesNode = xmlDashboard.SelectSingleNode("Dashboard").SelectSingleNode("DataSources");
                if (dataSourcesNode != null)
                {
                    foreach (XmlNode node in dataSourcesNode.ChildNodes)
                    {
                        if (node.Name == "SqlDataSource")
                        {
                            foreach (XmlNode childNode in node.ChildNodes)
                            {
                                if (childNode.Name == "Query" && childNode.Attributes["Type"].Value == "StoredProcQuery")
                                {
                                    // DisplayName removes every "dash" and "Data" substring,
                                    // case-sensitively. A query named "dashSalesData" shows as
                                    // "Sales", while "DashSales" is unchanged.
                                    DashbaordXMLEntity dashboardEntity = new DashbaordXMLEntity()
                                    {
                                        DataSourceType = node.Name,
                                        DataSourceName = node.Attributes["Name"].Value,
                                        ComponentName = node.Attributes["ComponentName"].Value,
                                        QueryName = childNode.Attributes["Name"].Value,
                                        QueryType = childNode.Attributes["Type"].Value,
                                        DisplayName = childNode.Attributes["Name"].Value.Replace("dash", "").Replace("Data", "")
                                    };

                                    XMLDataSourceList.Add(dashboardEntity);
                                }
                            }
                        }
                    }
                    // With at least one data source, the first name becomes selected and its
                    // queries follow the placeholder. With none found, DataSourceListSelectedValue
                    // is null and only the placeholder remains.
                    DataSourceList = new ObservableCollection<string>(XMLDataSourceList.Select(p => p.DataSourceName).ToArray().Distinct());
                    DataSourceListSelectedValue = DataSourceList.FirstOrDefault();
                    DataSourceSPList = new ObservableCollection<DashbaordXMLEntity>(XMLDataSourceList.Where(x => x.DataSourceName == DataSourceListSelectedValue).Distinct().ToArray());
                    DataSourceSPList.Insert(0, new DashbaordXMLEntity { QueryName = "-- Select Data List --", DisplayName = "-- Select Data List --" });
                    DataSourceSPListSelectedValue = DataSourceSPList.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Load The Dashboard List
        /// </summary>
        public async void LoadDashboardList()
        {
            // Fetches the views for the current user name and admin flag, splits them by
            // IsCustomCube into standard and custom lists, and puts a placeholder at index 0 of
            // each. It then selects the standard view named _currentDashboardName, or Main
            // Dashboard when that name is blank, and reloads that view's definition from the
            // database. The custom selection always starts at its placeholder. Callers do not
            // await this method, so its results land after they continue.
            try
            {
                ObservableCollection<DashboardViewEntity> tempdashboardViewEntities = new ObservableCollection<DashboardViewEntity>();
                var tempDash = await _dashboardDB.GetDashboardViewList(CommonProperties.PL_oCurrentUser.UserName, CommonProperties.PL_oCurrentUser.IsAdmin);
                tempdashboardViewEntities = new ObservableCollection<DashboardViewEntity>(tempDash);
                StandardViewList = new ObservableCollection<DashboardViewEntity>();
                StandardViewList = new ObservableCollection<DashboardViewEntity>(tempdashboardViewEntities.Where(x => !x.IsCustomCube));
                StandardViewList.Insert(0, new DashboardViewEntity { ViewName = "-- Select Standard Dashboard --", Description = "-- Select Standard Dashboard --" });
                DashboardViewEntity tmpDashboardViewEntity;
                if (!string.IsNullOrWhiteSpace(_currentDashboardName))
                    tmpDashboardViewEntity = StandardViewList.Where(x => x.ViewName == _currentDashboardName).FirstOrDefault();
                else
                    tmpDashboardViewEntity = StandardViewList.Where(x => x.ViewName == "Main Dashboard").FirstOrDefault();
                // Falls back to the placeholder at index 0 when no view has the wanted name.
                StandardViewListSelectedItem = tmpDashboardViewEntity ?? StandardViewList.FirstOrDefault();

                if (StandardViewListSelectedItem != null && !StandardViewListSelectedItem.ViewName.ToLower().StartsWith("--- select"))
                {
                    // Replaces the entry's definition with that of the first row returned for the
                    // name; if none comes back, the definition from the list call is kept.
                    var tmpDashdoardlist = new ObservableCollection<DashboardViewEntity>(await _dashboardDB.GetDashboardViewByViewName(StandardViewListSelectedItem.ViewName));
                    if (tempdashboardViewEntities != null && tmpDashdoardlist.Count > 0)
                    {
                        StandardViewListSelectedItem.ViewDefinition = tmpDashdoardlist[0].ViewDefinition;
                    }
                }

                CustomViewList = new ObservableCollection<DashboardViewEntity>();
                CustomViewList = new ObservableCollection<DashboardViewEntity>(tempdashboardViewEntities.Where(x => x.IsCustomCube));
                CustomViewList.Insert(0, new DashboardViewEntity { ViewName = "-- Select Custom Dashboard --", Description = "-- Select Custom Dashboard --" });
                CustomViewListSelectedItem = CustomViewList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Remove Server Connection
        /// </summary>
        /// <param name="viewDefinition"></param>
        /// <returns></returns>
        public string RemoveServerDetails(string viewDefinition)
        {
            // Looks only at the first Dashboard/DataSources/SqlDataSource/Connection/Parameters
            // node and blanks the Value of its first child whose Name is "server", returning the
            // re-serialized XML. Other SqlDataSource nodes and other parameters are left as they
            // are. If the path or parameter is missing, the text is not XML, or a child lacks the
            // attributes, the original string comes back unchanged.
            try
            {
                XmlDocument xmlDasboard = new XmlDocument();
                xmlDasboard.LoadXml(viewDefinition);
                string xmlNode = "Dashboard/DataSources/SqlDataSource/Connection/Parameters";
                foreach (XmlNode node in xmlDasboard.SelectSingleNode(xmlNode).ChildNodes)
                {
                    if (node.Attributes["Name"].Value == "server")
                    {
                        node.Attributes["Value"].Value = "";
                        return xmlDasboard.InnerXml;
                    }
                }
            }
            catch (Exception)
            {
            }
            // Reached on every failure path and whenever no server parameter is found.
            return viewDefinition;

        }

        /// <summary>
        /// Save the Current Dashboard
        /// </summary>
        /// <param name="streamDashboard"></param>
        /// <param name="viewName"></param>
        public async void SaveDashboard(Stream streamDashboard, string viewName)
        {
            // Reads the whole designer stream from its start, blanks the server value, overwrites
            // the view stored under viewName, records a tracking row, reloads the view lists and
            // passes the saved name to subscribers. The two awaits run in order, so no tracking
            // row is written if the update throws. The caller's stream is left positioned at its
            // end.
            try
            {
                streamDashboard.Flush();
                streamDashboard.Position = 0;

                StreamReader reader = new StreamReader(streamDashboard);
                string viewDefinition = reader.ReadToEnd();
                viewDefinition = RemoveServerDetails(viewDefinition);

                await _dashboardDB.UpdateDashboardView(viewDefinition, viewName);
                // The last argument differs per operation: 1 here, 0 in SaveAsDashboard and 2 in
                // RbDeleteDashboard.
                await _dashboardDB.InsertTrackingDashboardView(viewName, CommonProperties.PL_oCurrentUser.UserName, DateTime.Now, 1);
                // Not awaited, so EventLoadDashBoardView may run before StandardViewList and
                // CustomViewList are replaced.
                LoadDashboardList();
                if (EventLoadDashBoardView != null)
                {
                    EventLoadDashBoardView(viewName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Save As Dashboard
        /// </summary>
        /// <param name="newViewName"></param>
        /// <param name="streamDashboard"></param>
        public async void SaveAsDashboard(string newViewName, Stream streamDashboard)
        {
            // Same steps as SaveDashboard, but inserts a new view, passing newViewName for both
            // name arguments with true as the last, and logs 0 in the tracking row. A failure in
            // InsertNewCube skips the tracking row, the reload and the event.
            try
            {
                streamDashboard.Flush();
                streamDashboard.Position = 0;
                StreamReader reader = new StreamReader(streamDashboard);
                string viewDefinition = reader.ReadToEnd();
                viewDefinition = RemoveServerDetails(viewDefinition);

                await _dashboardDB.InsertNewCube(viewDefinition, newViewName, newViewName, true);
                await _dashboardDB.InsertTrackingDashboardView(newViewName, CommonProperties.PL_oCurrentUser.UserName, DateTime.Now, 0);
                LoadDashboardList();
                if (EventLoadDashBoardView != null)
                {
                    EventLoadDashBoardView(newViewName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Open Dashboard Designer
        /// </summary>
        private void OpenDashboardDesigner()
        {
            // Does nothing, not even the prompt, when no handler is attached. Otherwise a real
            // standard selection wins over a real custom one; the item-change handlers reset the
            // other list, so normally only one is real. With neither chosen, a message box asks
            // the user to pick one.
            try
            {
                if (EventLoadDashbhoardDesignerXML != null)
                {
                    if (StandardViewListSelectedItem != null && StandardViewListSelectedItem.ViewName != "-- Select Standard Dashboard --")
                    {
                        EventLoadDashbhoardDesignerXML(StandardViewListSelectedItem);
                    }
                    else if (CustomViewListSelectedItem != null && CustomViewListSelectedItem.ViewName != "-- Select Custom Dashboard --")
                    {
                        EventLoadDashbhoardDesignerXML(CustomViewListSelectedItem);
                    }
                    else
                    {
                        MessageBox.Show("Please Select Dashboard", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Refresh The Dashboard
        /// </summary>
        private void RefreshDashboard()
        {
            try
            {
                // Set and cleared around a synchronous event call, so the flag is true only while
                // handlers run on this thread.
                IsDashboardSplashScreenShown = true;
                if (EventLoadDashbhoardStream != null)
                {
                    EventLoadDashbhoardStream(CurrentDashboardStream);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// One The User Select the DataSetParameter Load The Selected Item
        /// </summary>
        private void DataSourceSPValueChanged()
        {
            // Passes the query name only when it is non-null and not the placeholder. The
            // placeholder rows from every rebuild carry "-- Select Data List --" as their
            // QueryName, so choosing the placeholder again is ignored.
            try
            {
                if (EventLoadCurrentSPParam != null)
                {
                    if (DataSourceSPListSelectedValue != null && DataSourceSPListSelectedValue.QueryName != null && DataSourceSPListSelectedValue.QueryName != "-- Select Data List --")
                    {
                        EventLoadCurrentSPParam(DataSourceSPListSelectedValue.QueryName);
                    }   
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// One The User Select The DataSource  Load The Selected Item
        /// </summary>
        private void DataSourceValueChanged()
        {
            // Rebuilds the query list for the chosen data-source name and resets the query
            // selection to the placeholder, so a query from the previous source cannot stay
            // selected. A null name matches no parsed entry, since each gets its name from an
            // attribute, which leaves only the placeholder.
            try
            {
                DataSourceSPList = new ObservableCollection<DashbaordXMLEntity>(XMLDataSourceList.Where(x => x.DataSourceName == DataSourceListSelectedValue).Distinct().ToArray());
                DataSourceSPList.Insert(0, new DashbaordXMLEntity { QueryName = "-- Select Data List --", DisplayName = "-- Select Data List --" });
                DataSourceSPListSelectedValue = DataSourceSPList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets the Date Filter Values fo the Selected Date Filter
        /// </summary>
        private void DateFilterListValueChanged()
        {
            // Computes DateFilterFromDate and DateFilterToDate for the chosen range. The end bound
            // is the later of today and the session date. For example, a session date two days
            // ahead of today moves every end bound, and the Today and Current Month starts,
            // forward by those two days. Both pickers are disabled first and re-enabled only for
            // Custom.
            try
            {
                IsFromDateEnabled = false;
                IsToDateEnabled = false;
                DateTime currentDate;
                if (DateTime.Today < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
                {
                    currentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                }
                else
                {
                    currentDate = DateTime.Today;
                }

                switch (DateFilterListSeletedItem) // Set Filter
                {
                    case "Today":
                        {
                            DateFilterFromDate = currentDate;
                            DateFilterToDate = currentDate;
                            break;
                        }
                    // Spans eight days inclusive: with currentDate on a Friday, the range starts
                    // on the Friday before.
                    case "Current Week":
                        {
                            DateFilterFromDate = currentDate.AddDays(-7);
                            DateFilterToDate = currentDate;
                            break;
                        }
                    // First day of currentDate's month; with a session date ahead of today, this
                    // follows the session month.
                    case "Current Month":
                        {
                            DateFilterFromDate = new DateTime(currentDate.Year, currentDate.Month, 1);
                            DateFilterToDate = currentDate;
                            break;
                        }
                    case "Financial Year":
                        {
                            DateFilterFromDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan;
                            DateFilterToDate = currentDate;
                            break;
                        }
                    // The start year comes from the machine clock, not from currentDate, so it can
                    // differ from the end bound's year when the session date falls in a later
                    // year.
                    case "Calendar Year":
                        {
                            DateFilterFromDate = new DateTime(DateTime.Now.Year, 1, 1);
                            DateFilterToDate = currentDate;
                            break;
                        }
                    // Leaves both dates at their previous values for the user to edit. An
                    // unmatched name also keeps the old dates, but with both pickers disabled.
                    case "Custom":
                        {
                            IsFromDateEnabled = true;
                            IsToDateEnabled = true;
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Delete Dashboard
        /// </summary>
        private async void RbDeleteDashboard()
        {
            // Only a real, custom-flagged item of the custom list can be deleted, and only after
            // the user answers Yes. The delete and the tracking row run in order. The lists are
            // then reloaded without awaiting, and GetData reparses CurrentDashboardStream, which
            // still holds the dashboard currently shown.
            try
            {
                if (CustomViewListSelectedItem != null && CustomViewListSelectedItem.ViewName != "-- Select Custom Dashboard --" && CustomViewListSelectedItem.IsCustomCube)
                {
                    DialogResult MSG = MessageBox.Show("Are You Sure You Want To Delete The Selected Dashboard?", "Delete Dashboard", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (MSG == DialogResult.Yes)
                    {
                        await _dashboardDB.DeleteDashboardView(CustomViewListSelectedItem.ViewName);
                        await _dashboardDB.InsertTrackingDashboardView(CustomViewListSelectedItem.ViewName, CommonProperties.PL_oCurrentUser.UserName, DateTime.Now, 2);
                        LoadDashboardList();
                        GetData();
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Custom Dashboard Selected Item Change
        /// </summary>
        private async void CustomDashboardSelectedItemChange()
        {
            // When both lists show a real choice, the standard one is reset to its placeholder. A
            // real custom choice is then checked with ManageDashboardRights. If allowed, its
            // definition is re-read by name and passed to EventRefreshDashboard; otherwise the
            // splash flag is cleared before the modal permission message. IsRbDeleteEnabled turns
            // on for any real custom choice, whether or not access is granted, but only when a
            // handler is attached.
            try
            {
                IsDashboardSplashScreenShown = true;
                // Both selections are dereferenced here, so a null selection throws into the
                // catch.
                if (StandardViewListSelectedItem.ViewName != "-- Select Standard Dashboard --" && CustomViewListSelectedItem.ViewName != "-- Select Custom Dashboard --")
                {
                    StandardViewListSelectedItem = StandardViewList.FirstOrDefault();
                }
                // Placeholders are recognised by the lowercase prefix "-- select", which matches
                // "-- Select Custom Dashboard --".
                if (EventRefreshDashboard != null && CustomViewListSelectedItem != null && !CustomViewListSelectedItem.ViewName.ToLower().StartsWith("-- select"))
                {
                    if (ManageDashboardRights(CustomViewListSelectedItem))
                    {
                        var tmpDashdoardlist = new ObservableCollection<DashboardViewEntity>(await _dashboardDB.GetDashboardViewByViewName(CustomViewListSelectedItem.ViewName));
                        if (tmpDashdoardlist != null && tmpDashdoardlist.Count > 0)
                        {
                            CustomViewListSelectedItem.ViewDefinition = tmpDashdoardlist[0].ViewDefinition;
                        }
                        EventRefreshDashboard(CustomViewListSelectedItem);
                    }
                    else
                    {
                        IsDashboardSplashScreenShown = false;
                        MessageBox.Show("If you require access to this feature," + System.Environment.NewLine + "Please contact your Administrator.", "Invalid Permissions", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                    }
                    IsRbDeleteEnabled = true;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                IsDashboardSplashScreenShown = false;
            }
        }
        /// <summary>
        /// Standard Dashboard Selected Item Changed
        /// </summary>
        private async void StandardDashboardSelectedItemChange()
        {
            // Mirrors CustomDashboardSelectedItemChange for the standard list. A real standard
            // choice resets the custom selection to its placeholder, and IsRbDeleteEnabled is
            // turned off, since RbDeleteDashboard acts only on custom-list items.
            try
            {
                IsDashboardSplashScreenShown = true;
                if (StandardViewListSelectedItem.ViewName != "-- Select Standard Dashboard --" && CustomViewListSelectedItem.ViewName != "-- Select Custom Dashboard --")
                {
                    CustomViewListSelectedItem = CustomViewList.FirstOrDefault();
                }
                if (EventRefreshDashboard != null && StandardViewListSelectedItem != null && !StandardViewListSelectedItem.ViewName.ToLower().StartsWith("-- select"))
                {
                    if (ManageDashboardRights(StandardViewListSelectedItem))
                    {
                        var tmpDashdoardlist = new ObservableCollection<DashboardViewEntity>(await _dashboardDB.GetDashboardViewByViewName(StandardViewListSelectedItem.ViewName));
                        if (tmpDashdoardlist != null && tmpDashdoardlist.Count > 0)
                        {
                            StandardViewListSelectedItem.ViewDefinition = tmpDashdoardlist[0].ViewDefinition;
                        }
                        EventRefreshDashboard(StandardViewListSelectedItem);
                    }
                    else
                    {
                        IsDashboardSplashScreenShown = false;
                        MessageBox.Show("If you require access to this feature," + System.Environment.NewLine + "Please contact your Administrator.", "Invalid Permissions", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                    }

                    IsRbDeleteEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// Checks the user rights for the selected dashboard
        /// </summary>
        /// <param name="dashboardViewEntity"></param>
        /// <returns>True, if the user has right to view the selected the selected dashboard. False, if the user does not have the view right</returns>
        private bool ManageDashboardRights(DashboardViewEntity dashboardViewEntity)
        {
            // Maps the seven built-in view names to the current user's matching flag; any other
            // name returns true. An exception, such as one from a null entity, shows ErrorDialog
            // and yields false, so access is denied.
            bool returnValue = false;
            try
            {
                switch(dashboardViewEntity.ViewName)
                {
                    case "Main Dashboard":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashMain;
                            break;
                        }
                    case "Account Payable":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashAccountsPayable;
                            break;
                        }
                    case "Account Receivable":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashAR;
                            break;
                        }
                    case "Business":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashBusiness;
                            break;
                        }
                    case "Inventory":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashInventory;
                            break;
                        }
                    case "Warehouse":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashWarehouse;
                            break;
                        }
                    case "CRM":
                        {
                            returnValue = CommonProperties.PL_oCurrentUser.DashCRM;
                            break;
                        }
                    default:
                        {
                            // Returns at once: names outside the list need no specific right.
                            return true;
                        }
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return returnValue;
        }

        /// <summary>
        /// Static initializers are evaluated once for the type, not on each access, so a later
        /// change of CommonProperties.PL_oCurrentUser is not reflected in these two fields.
        /// </summary>
        public static string CurrentUserName = CommonProperties.PL_oCurrentUser.UserName;
        public static bool IsAdmin = CommonProperties.PL_oCurrentUser.IsAdmin;
    }
}
