/*
 * Backs a customer picker window by loading one page of customers at a time from CustomerDB and
 * handing the chosen customer back to the caller through eventPickCustomer. Search text, page
 * changes and the all, orders and balance filter commands all end in GetCustomerList.
 * GetCustomerList runs both database queries under one lock and uses a version counter to drop any
 * result a newer load has replaced. It then sets MaxPage and calls EnablePaging, which shows the
 * page through CustomerPickerPartialData and sets the paging buttons. The chosen filter and the
 * inactive toggle are written to the customer XML settings through Extensions, so later searches
 * and page changes reuse them. On a point-of-sale terminal the class can also ask for
 * authorization before opening the new-customer form, and can copy customer rows from the terminal
 * server into the local database before reloading the list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System.IO;
using System.Drawing.Printing;
using System.Data.SqlTypes;
using Palladium.Reports;
using Microsoft.Practices.ServiceLocation;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Views subscribe to the Event* members to open the dialogs this class asks for, and read
    /// CustomerPickEntity or SelectedCustomerEntity once eventPickCustomer fires.
    /// </summary>
    public class CustomerPickViewModel : BaseViewModel
    {
        #region Declarations

        /// <summary>
        /// Current and last page start at 1, so the first load asks for page 1 and the paging
        /// buttons stay off until a count says there are more pages.
        /// </summary>
        private int _pageNumber = 1;
        private int _maxPage = 1;

        #endregion Declarations

        #region Fields

        private CustomerDB _customerdb;
        private CommonAccessDB _commonAccessDB;
        private bool _isEnablePageBackward;
        private string _searchText;
        private bool _isBPToolsMode;
        private bool _isEnablePageForward;
        /// <summary>
        /// Authorizations are appended here and never cleared, so the list passed to each
        /// new-customer form holds every authorization granted while this picker exists.
        /// </summary>
        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>();
        private bool _isForeignCurrencyRevaluation;
        /// <summary>
        /// IsInActiveClicked and _isActive are both flipped on each InActiveClick and both start
        /// false, so they stay equal to each other.
        /// </summary>
        private bool _isOrderbtnEnable = true, IsInActiveClicked, _isNewCustomerbtnEnable = true, _isInActiveVisible, _isActive;
        private bool _isBalancebtnEnable = true;
        /// <summary>
        /// The rows the grid shows. EnablePaging assigns it the same collection as
        /// _customerPickerData, and CustomerSearchFilter replaces it with a narrower collection.
        /// </summary>
        private ObservableCollection<CustomerPickEntity> _customerPickerPartialData;
        /// <summary>
        /// The full page returned by the last load that was not replaced by a newer one.
        /// </summary>
        private ObservableCollection<CustomerPickEntity> _customerPickerData;
        private AuthorizationViewModel _authorizationViewModel;
        private bool _isPOS;
        /// <summary>
        /// Read from the default options when the constructor finishes, and used by
        /// OpenCustomerPicker to decide whether a point-of-sale user must be authorized.
        /// </summary>
        private bool _isRequireApprovalCustomerCreation;

        #endregion Fields


        #region Events

        /// <summary>
        /// Event for opening authorization form to authorize the operation.
        /// </summary>
        /// <param name="authorizationViewModel"></param>
        /// <returns></returns>
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);

        /// <summary>
        /// Delegate for opening customers form.
        /// </summary>
        /// <param name="customersViewModel">Data</param>
        public delegate void DlgtOpenAddEditCustomerForm(CustomersViewModel customersViewModel);

        /// <summary>
        /// Delegate for opening customer advance search form.
        /// </summary>
        public delegate void DlgtOpenAdvanceCustomerSearchPickerForm();

        /// <summary>
        /// Delegate for opening Document advance search form.
        /// </summary>
        public delegate void DlgtOpenDocumentSearchPickerForm();

        /// <summary>
        /// Customer pick delegate
        /// </summary>
        /// <param name="isOk"></param>
        public delegate void dlgtPickCustomer(bool isOk);

        /// <summary>
        /// Customer pick event handler
        /// </summary>
        public event dlgtPickCustomer eventPickCustomer;

        #endregion Events

        #region Properties

        public string CustomerPickerTitle
        {
            get;
            set;
        }


        /// <summary>
        /// Setting this raises the change notice the grid listens to. A new collection is assigned
        /// on each filter, so no one edits the old one in place.
        /// </summary>
        public ObservableCollection<CustomerPickEntity> CustomerPickerPartialData
        {
            get
            {
                return _customerPickerPartialData;
            }
            set
            {
                _customerPickerPartialData = value;
                RaisePropertyChanged(() => CustomerPickerPartialData);
            }
        }

        public ObservableCollection<CustomerPickEntity> CustomerPickerData
        {
            get
            {
                return _customerPickerData;
            }
            set
            {
                _customerPickerData = value;
                RaisePropertyChanged(() => CustomerPickerData);
            }
        }

        private ObservableCollection<CustomerPickEntity> _selectedCustomerEntity { get; set; }

        /// <summary>
        /// Holds the checked rows. PickCustomer copies the name and description of its first item
        /// only.
        /// </summary>
        public ObservableCollection<CustomerPickEntity> SelectedCustomerEntity
        {
            get
            {
                return _selectedCustomerEntity;
            }
            set
            {
                _selectedCustomerEntity = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
            }
        }

        /// <summary>
        /// Must be non-null before CustDesc or CustName is read or set, because both pass straight
        /// through to it. The constructor assigns a new instance.
        /// </summary>
        public CustomerPickEntity CustomerPickEntity
        {
            get
            {
                return _customerPickEntity;
            }
            set
            {
                _customerPickEntity = value;
                RaisePropertyChanged(() => CustomerPickEntity);
            }
        }

        /// <summary>
        /// Writes go into CustomerPickEntity, so after a pick the caller can read the values either
        /// here or on that entity.
        /// </summary>
        public string CustDesc
        {
            get
            {
                return CustomerPickEntity.CustDesc;
            }
            set
            {
                CustomerPickEntity.CustDesc = value;
                RaisePropertyChanged("CustDesc");
            }
        }

        public string CustName
        {
            get
            {
                return CustomerPickEntity.CustName;
            }
            set
            {
                CustomerPickEntity.CustName = value;
                RaisePropertyChanged("CustName");
            }
        }

        /// <summary>
        /// When false, GetCustomerList limits the query to the home currency whatever
        /// SelectedCurrency holds.
        /// </summary>
        public bool ShowForeignCustomers;
        public bool IsInvoice;
        public bool CheckNationalAcc;
        public CustomerAdvanceSearchPickerViewModel CustomerAdvanceSearchPickerViewModelObj;
        public DocumentSearchPickerViewModel DocumentSearchPickerViewModelObj;
        /// <summary>
        /// Cutomer search text.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each assignment starts a new background STA thread that reruns the search, so
                // typing several characters quickly can leave several list loads running at once.
                // GetCustomerList applies only the results of the most recently started load.
                Thread t = new Thread(() => CustomerSearchClick());
                // The new thread runs CustomerSearchClick, and through it GetCustomerList, which
                // assigns CustomerPickerData and raises its change notice on that thread.
                t.SetApartmentState(ApartmentState.STA);
                t.Start();
                // Blocks the thread that set the property for 20 milliseconds after starting the
                // search thread.
                Thread.Sleep(20);
            }
        }

        /// <summary>
        /// Outside this mode GetCustomerList adds the current user's name to the query.
        /// </summary>
        public bool IsBPToolsMode
        {
            get
            {
                return _isBPToolsMode;
            }
            set
            {
                _isBPToolsMode = value;
                RaisePropertyChanged(() => IsBPToolsMode);
            }
        }
        public bool IsInActiveVisible
        {
            get
            {
                return _isInActiveVisible;
            }
            set
            {
                _isInActiveVisible = value;
                RaisePropertyChanged(() => IsInActiveVisible);
            }
        }

        /// <summary>
        /// Sent as the IsActive flag of each query. InActiveClick toggles it.
        /// </summary>
        public bool IsActive
        {
            get
            {
                return _isActive;
            }
            set
            {
                _isActive = value;
                RaisePropertyChanged(() => IsActive);
            }
        }

        public bool IsEnablePageBackward
        {
            get
            {
                return _isEnablePageBackward;
            }
            set
            {
                _isEnablePageBackward = value;
                RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }

        /// <summary>
        /// Any assignment is stored and announced, but a reload runs only when the new value lies
        /// between 1 and MaxPage. For example, with MaxPage 3, moving from page 3 to 4 stores 4 and
        /// loads nothing.
        /// </summary>
        public int PageNumber
        {
            get
            {
                return _pageNumber;
            }
            set
            {
                _pageNumber = value;
                RaisePropertyChanged(() => PageNumber);
                if (value <= MaxPage && value >= 1)
                {
                    // The filter is taken from the stored "types" setting, not from the current
                    // field. If the setting is not "1", "2" or "3", the field keeps its current
                    // filter.
                    if ((Extensions.ReadXMLForCustomer("types")) == "1")
                    {
                        customerFilter = CustomerFilter.AllCustomers;
                    }
                    else if ((Extensions.ReadXMLForCustomer("types")) == "2")
                    {
                        customerFilter = CustomerFilter.CustomersWithOrders;
                    }
                    else if ((Extensions.ReadXMLForCustomer("types")) == "3")
                    {
                        customerFilter = CustomerFilter.CustomersWithBalance;
                    }
                    // The returned task is not awaited. Because GetCustomerList awaits nothing, it
                    // still finishes before the setter returns.
                    GetCustomerList(customerFilter);
                }
            }
        }

        public int MaxPage
        {
            get
            {
                return _maxPage;
            }
            set
            {
                _maxPage = value;
                RaisePropertyChanged(() => MaxPage);
                // Clamping the page also reloads. For example, on page 5 a new search that yields
                // 2 pages sets PageNumber to 2, and that setter loads page 2 before the outer load
                // goes on to EnablePaging.
                if (_pageNumber > value)
                {
                    PageNumber = value;
                }
            }
        }

        public bool IsEnablePageForward
        {
            get
            {
                return _isEnablePageForward;
            }
            set
            {
                _isEnablePageForward = value;
                RaisePropertyChanged(() => IsEnablePageForward);
            }
        }

        public bool IsForeignCurrencyRevaluation
        {
            get { return _isForeignCurrencyRevaluation; }
            set
            {
                _isForeignCurrencyRevaluation = value;
                // Only the IsForeignCurrencyRevaluation notice is raised, so a view already bound
                // to the order and balance buttons sees the change only when it reads those
                // properties again.
                _isOrderbtnEnable = _isBalancebtnEnable = !_isForeignCurrencyRevaluation;
                RaisePropertyChanged(() => IsForeignCurrencyRevaluation);
            }
        }

        public bool IsOrderbtnEnable
        {
            get
            {
                return _isOrderbtnEnable;
            }
            set
            {
                _isOrderbtnEnable = value;
                RaisePropertyChanged(() => IsOrderbtnEnable);
            }
        }

        /// <summary>
        /// The getter ignores the value stored by the setter and works it out on each read,
        /// overwriting the backing field.
        /// </summary>
        public bool IsNewCustomerbtnEnable
        {
            get
            {
                // The button is off when the terminal setup file exists in the Palladium
                // application data folder and CheckNet returns false. In every other case it is
                // on.
                if ((File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml")) && !CommonFunctions.CheckNet())
                {
                    return _isNewCustomerbtnEnable = false;
                }
                else
                {
                    return _isNewCustomerbtnEnable = true;
                }
            }
            set
            {
                _isNewCustomerbtnEnable = value;
                RaisePropertyChanged(() => IsNewCustomerbtnEnable);
            }
        }

        public bool IsBalancebtnEnable
        {
            get { return _isBalancebtnEnable; }
            set
            {
                _isBalancebtnEnable = value;
                RaisePropertyChanged(() => IsBalancebtnEnable);
            }
        }

        #endregion Properties
        #region Commands

        /// <summary>
        /// Bound to the OK and Cancel actions. The bool argument is passed to PickCustomer.
        /// </summary>
        public RelayCommand<bool> PickCustomerCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command for Search Active Customer list.
        /// </summary>
        public RelayCommand CustomerSearchClickCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command for select all customer list
        /// </summary>
        public RelayCommand CustomerAllClickCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command to Select all customer who has pending orders.
        /// </summary>
        public RelayCommand CustomerOrdersClickCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command for select all customer who has balance amount greater than 0.
        /// </summary>
        public RelayCommand CustomerBalanceClickCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command to open Customer advance search form.
        /// </summary>
        public RelayCommand OpenCustomerAdvanceSearchPickerCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command to open Document advance search form.
        /// </summary>
        public RelayCommand OpenDocumentSearchCommand
        {
            get;
            set;
        }


        /// <summary>
        /// Command to Select all Customers.
        /// </summary>
        public RelayCommand SelectAllCustomerCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command to fetch to active customer
        /// </summary>
        public RelayCommand InActiveCommand
        {
            get;
            set;
        }

        /// <summary>
        /// Command to open Add or Edit Customer form.
        /// </summary>
        public RelayCommand CustomerAddCommand
        {
            get;
            set;
        }

        public RelayCommand NextPageCommand
        {
            get;
            set;
        }

        public RelayCommand PreviousPageCommand
        {
            get;
            set;
        }

        public RelayCommand FirstPageCommand
        {
            get;
            set;
        }

        public RelayCommand LastPageCommand
        {
            get;
            set;
        }
        #endregion Commands

        /// <summary>
        /// Event for opening authorization form to authorize the operation.
        /// </summary>
        public event DlgtOpenAuthorization EventOpenAuthorization;

        /// <summary>
        /// Event to open AddOrEdit Customer form.
        /// </summary>
        public event DlgtOpenAddEditCustomerForm EventOpenAddEditCustomerForm;

        /// <summary>
        /// Event to Open Advance Customer Search Form.
        /// </summary>
        public event DlgtOpenAdvanceCustomerSearchPickerForm EventOpenAdvanceCustomerSearchPickerForm;

        /// <summary>
        /// Event to Open Document Search Form.
        /// </summary>
        public event DlgtOpenDocumentSearchPickerForm EventOpenDocumentSearchPickerForm;

        /// <summary>
        /// Updated by the filter commands and by CustomerSearchClick and the PageNumber setter from
        /// the stored setting. GetCustomerList takes the filter as a parameter of the same name, so
        /// inside it the parameter hides this field.
        /// </summary>
        public Palladium.Common.Enums.CustomerFilter customerFilter;

        /// <summary>
        /// Rebuilt on each load and left holding the last request sent, including page, filter and
        /// search text.
        /// </summary>
        public GetCustomerPickerFormDataSetEntity getCustomerPickerFormDataSetEntity;
        /// <summary>
        /// Loaded by blocking on the task's Result at the end of the constructor.
        /// </summary>
        private CoOptEntity _defaultOptions;

        public CustomerPickViewModel(bool showForeignCustomers = true, string selectedCurrency = "", bool isCheckNationalAccounts = false, string searchString = "", string fromSalesSearch = "", bool isForeignCurrencyRevaluation = false, bool isWorkshopOwner = false, bool isInvoice = false, bool isPOS = false)
        {
            // A workshop owner picker gets "Please Select Owner...". Any other caller gets the
            // customer label from SystemVariables.PL_NameCustomer.
            CustomerPickerTitle = "Please Select " + (isWorkshopOwner ? "Owner" : SystemVariables.PL_NameCustomer) + "...";
            _customerdb = new CustomerDB();
            _commonAccessDB = new CommonAccessDB();
            IsInvoice = isInvoice;
            ShowForeignCustomers = showForeignCustomers;
            SelectedCurrency = selectedCurrency;
            CheckNationalAcc = isCheckNationalAccounts;
            SearchString = searchString;
            // Assigning SearchText starts a background search even when fromSalesSearch is empty,
            // and it starts before the collections and commands below exist.
            SearchText = fromSalesSearch;
            IsForeignCurrencyRevaluation = isForeignCurrencyRevaluation;
            _isPOS = isPOS;
            CustomerPickerData = new ObservableCollection<CustomerPickEntity>();
            SelectedCustomerEntity = new ObservableCollection<CustomerPickEntity>();
            CustomerPickEntity = new CustomerPickEntity();
            PickCustomerCommand = new RelayCommand<bool>(PickCustomer);

            CustomerSearchClickCommand = new RelayCommand(CustomerSearchClick);
            CustomerAllClickCommand = new RelayCommand(CustomerAllClick);
            CustomerOrdersClickCommand = new RelayCommand(CustomerOrdersClick);
            CustomerBalanceClickCommand = new RelayCommand(CustomerBalanceClick);
            OpenCustomerAdvanceSearchPickerCommand = new RelayCommand(OpenCustomerAdvanceSearchPickerClick);
            OpenDocumentSearchCommand = new RelayCommand(OpenDocumentSearch);
            SelectAllCustomerCommand = new RelayCommand(SelectAllCustomer);
            InActiveCommand = new RelayCommand(InActiveClick);
            CustomerAddCommand = new RelayCommand(OpenCustomerPicker);
            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);

            // Loads the first page with the all-customers filter on this thread, competing with
            // the background search started above. The version counter keeps the result of
            // whichever load started last.
            PreCustomerLoad();
            // Blocks the constructor until the default options are read. Their approval flag is
            // only known after the first load has run.
            _defaultOptions = _commonAccessDB.GetDefaultNotes().Result;
            _isRequireApprovalCustomerCreation = _defaultOptions.RequireApprovalCustomerCreation;
        }

        /// <summary>
        /// Picks the selected customer.
        /// </summary>
        /// <param name="isOk"></param>
        public void PickCustomer(bool isOk)
        {

            if (isOk)
            {
                // In foreign currency revaluation mode with at least one checked row, the
                // single-customer fields are left as they are and the caller gets only the checked
                // rows. In any other case the first selected customer, if any, is copied.
                if (!IsForeignCurrencyRevaluation || CustomerPickerPartialData == null || !CustomerPickerPartialData.Where(x => x.IsRowSelected).Any())
                {
                    if (SelectedCustomerEntity != null && SelectedCustomerEntity.Count > 0)
                    {
                        CustDesc = SelectedCustomerEntity[0].CustDesc;
                        CustName = SelectedCustomerEntity[0].CustName;
                    }
                }
            }
            else
            {
                // Cancel clears both fields, so a caller that reads them after a cancel sees empty
                // strings.
                CustDesc = CustName = string.Empty;
            }

            // Raised for both OK and Cancel, with isOk telling the subscriber which one it was.
            if (eventPickCustomer != null)
            {
                eventPickCustomer(isOk);
            }
        }

        /// <summary>
        /// Select all active customer list.
        /// </summary>
        public async void CustomerAllClick()
        {
            // Clearing SearchText starts a background reload, then the filter is stored and loaded
            // directly. Each load increments the version, so the rows shown come from whichever
            // load incremented it last.
            SearchText = string.Empty;
            customerFilter = Palladium.Common.Enums.CustomerFilter.AllCustomers;
            // Stores the filter's integer value under "types", where CustomerSearchClick and the
            // PageNumber setter read it back.
            Extensions.WriteXMLForCustomer("types", ((int)customerFilter).ToString());
            await GetCustomerList(customerFilter);
        }

        /// <summary>
        /// Select all customer who has pending orders.
        /// </summary>
        public async void CustomerOrdersClick()
        {
            SearchText = string.Empty;
            customerFilter = Palladium.Common.Enums.CustomerFilter.CustomersWithOrders;
            Extensions.WriteXMLForCustomer("types", ((int)customerFilter).ToString());
            await GetCustomerList(customerFilter);
        }

        /// <summary>
        /// Select all customer who has balance amount greater than 0.
        /// </summary>
        public async void CustomerBalanceClick()
        {
            SearchText = string.Empty;
            customerFilter = Palladium.Common.Enums.CustomerFilter.CustomersWithBalance;
            Extensions.WriteXMLForCustomer("types", ((int)customerFilter).ToString());
            await GetCustomerList(customerFilter);
        }

        /// <summary>
        /// To Preload customer list.
        /// </summary>
        public async void PreCustomerLoad()
        {
            // The first load always uses all customers, whatever filter is stored, and does not
            // write it to the settings.
            customerFilter = Common.Enums.CustomerFilter.AllCustomers;
            await GetCustomerList(customerFilter);
            // An initial search string is applied only after the first load. Setting SearchText
            // then starts a background search with the stored filter.
            if (!string.IsNullOrEmpty(SearchString))
            {
                SearchText = SearchString;
            }
        }

        /// <summary>
        /// To populate the customer list based on the given filter.
        /// </summary>
        /// <param name="customerFilter">Customer enum value for filtering</param>
        public async Task GetCustomerList(Palladium.Common.Enums.CustomerFilter customerFilter)
        {
            // Nothing inside is awaited, so the method runs to the end on the calling thread and
            // hands back a task that is already finished. Any exception is shown in the error
            // dialog rather than passed to the caller.
            try
            {
                // Each load takes a new number. A load whose number is no longer the latest when
                // its queries return leaves the collections and paging alone.
                int loadVersion = Interlocked.Increment(ref _customerLoadVersion);
                getCustomerPickerFormDataSetEntity = new GetCustomerPickerFormDataSetEntity();
                getCustomerPickerFormDataSetEntity.IsActive = IsActive;
                getCustomerPickerFormDataSetEntity.IsInvoice = IsInvoice;
                getCustomerPickerFormDataSetEntity.HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                // Hiding foreign customers forces the home currency. When they are shown, a
                // non-empty SelectedCurrency narrows the list to that currency, and otherwise no
                // currency is set.
                if (!ShowForeignCustomers)
                {
                    getCustomerPickerFormDataSetEntity.SQCurrency = SystemVariables.PL_HomeCurrencyCode;
                }
                else
                {
                    if (!string.IsNullOrEmpty(SelectedCurrency))
                        getCustomerPickerFormDataSetEntity.SQCurrency = SelectedCurrency;
                }
                // National account checking sends Consolidated as 1. Otherwise the entity's
                // default goes unchanged.
                if (CheckNationalAcc)
                {
                    getCustomerPickerFormDataSetEntity.Consolidated = 1;
                }
                if (!IsBPToolsMode)
                {
                    getCustomerPickerFormDataSetEntity.SQUserName = CommonProperties.PL_oCurrentUser.UserName;
                }

                getCustomerPickerFormDataSetEntity.SearchText = SearchText;
                getCustomerPickerFormDataSetEntity.PageSize = SystemVariables.VendorPageSize;
                // A page number of zero or below is sent as page 1.
                getCustomerPickerFormDataSetEntity.PageIndex = PageNumber <= 0 ? 1 : PageNumber;
                getCustomerPickerFormDataSetEntity.Option = (int)customerFilter;
                getCustomerPickerFormDataSetEntity.IsExactMatch = IsExactMatch;
                int maxPageCount = 1;
                // The lock makes concurrent loads run their list and count queries one after
                // another. Both queries block on Result while the lock is held.
                lock (objLockCustomer)
                {
                    var customerList = _customerdb.GetCustomerList(getCustomerPickerFormDataSetEntity).Result;
                    int customerCount = _customerdb.GetCustomersDataCount(getCustomerPickerFormDataSetEntity).Result;
                    // For example, load 5 waits for the lock while load 6 starts. When load 5's
                    // queries return, the counter reads 6, so load 5 exits without replacing the
                    // rows load 6 will show.
                    if (loadVersion != Volatile.Read(ref _customerLoadVersion))
                        return;
                    CustomerPickerData = new ObservableCollection<CustomerPickEntity>(customerList);
                    // The page count is the total count divided by VendorPageSize, the size the
                    // query above pages by, rounded up. For example, 45 customers
                    // at a size of 20 gives 3 pages. _customerPickerData cannot be null here,
                    // because it was just assigned a new collection. Convert.ToInt16 throws once
                    // the page count exceeds 32767.
                    maxPageCount = _customerPickerData == null ? 1 : Convert.ToInt16(Math.Ceiling((decimal)customerCount / (decimal)SystemVariables.VendorPageSize));
                }

                // Checked again after the lock, because a newer load may have started after this
                // one left the lock. The older load then leaves MaxPage and the buttons to the
                // newer one.
                if (loadVersion != Volatile.Read(ref _customerLoadVersion))
                    return;

                // An empty result counts as one page, so MaxPage never drops below 1.
                MaxPage = maxPageCount <= 0 ? 1 : maxPageCount;
                EnablePaging();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Chooses between whole-name matching and substring matching in CustomerSearchFilter, and
        /// is also sent to the database with each query.
        /// </summary>
        public bool IsExactMatch;
        public void CustomerSearchFilter(string customerSearchText = "")
        {
            // Exact mode works on the rows already shown, so each call narrows the previous result
            // further instead of starting again from the full page.
            if (IsExactMatch)
            {
                // An empty search text or an empty grid leaves the shown rows unchanged in both
                // modes.
                if (CustomerPickerPartialData != null && CustomerPickerPartialData.Count > 0 && !string.IsNullOrEmpty(customerSearchText))
                {
                    // Compares the whole customer name, ignoring case. For example, "smith" keeps
                    // "Smith" but not "Smithson".
                    CustomerPickerPartialData = new ObservableCollection<CustomerPickEntity>(CustomerPickerPartialData.Where(t =>
                      String.Compare(t.CustName, customerSearchText, true) == 0
                    ));
                }
            }
            else
            {

                if (CustomerPickerData != null && CustomerPickerData.Count > 0 && !string.IsNullOrEmpty(customerSearchText))
                {
                    // Substring mode starts again from the full page and lowercases both sides.
                    // For example, "ann" keeps a customer whose City is "Annapolis". Each field
                    // reached in the test is lowercased, so it must not be null.
                    customerSearchText = customerSearchText.ToLower();
                    CustomerPickerPartialData = new ObservableCollection<CustomerPickEntity>(CustomerPickerData.Where(t =>
                      t.CustName.ToLower().Contains(customerSearchText) || t.CustDesc.ToLower().Contains(customerSearchText) || t.City.ToLower().Contains(customerSearchText)
                    || t.Phone.ToLower().Contains(customerSearchText) || t.Field1.ToLower().Contains(customerSearchText) || t.Field2.ToLower().Contains(customerSearchText) || t.Field3.ToLower().Contains(customerSearchText)
                    || t.Field4.ToLower().Contains(customerSearchText) || t.Field5.ToLower().Contains(customerSearchText) || t.Field6.ToLower().Contains(customerSearchText)
                   ));
                }
            }
        }

        /// <summary>
        /// Function to open the search form.
        /// </summary>
        public void OpenCustomerAdvanceSearchPickerClick()
        {
            // A new search view model is created on each open, so no criteria carry over. The view
            // gets it through the public field when the event fires.
            CustomerAdvanceSearchPickerViewModelObj = new CustomerAdvanceSearchPickerViewModel();
            if (EventOpenAdvanceCustomerSearchPickerForm != null)
            {
                EventOpenAdvanceCustomerSearchPickerForm();
            }
        }

        /// <summary>
        /// Open document search picker.
        /// </summary>
        public void OpenDocumentSearch()
        {
            // A new document search view model is made on each open and handed over through the
            // public field, as with the customer search.
            DocumentSearchPickerViewModelObj = new DocumentSearchPickerViewModel();
            if (EventOpenDocumentSearchPickerForm != null)
            {
                EventOpenDocumentSearchPickerForm();
            }
        }

        /// <summary>
        /// To fetch In Active list
        /// </summary>
        public async void InActiveClick()
        {
            // After the first click both flags are true, "1" is stored and inactive customers are
            // requested. A second click sets both back and stores "0".
            IsInActiveClicked = !IsInActiveClicked;
            IsActive = !IsActive;
            if (IsInActiveClicked)
                Extensions.WriteXMLForCustomer("IsInActive", "1");
            else
                Extensions.WriteXMLForCustomer("IsInActive", "0");
            // Reloads with all customers whatever filter is current, and keeps the current page
            // number.
            await GetCustomerList(CustomerFilter.AllCustomers);
        }

        /// <summary>
        /// Function to open the add/edit customer form.
        /// </summary>
        public void OpenCustomerPicker()
        {
            // On a point-of-sale terminal, a user without the create-customer right can go on only
            // when approval is required, and is then authorized below. For example, with no right
            // and no approval rule, nothing opens.
            if (_isPOS && !CommonProperties.PL_oCurrentUser.POSCreateCustomer && !_isRequireApprovalCustomerCreation)
                return;
            try
            {
                // Without a subscriber no form can be shown, so the customer view model is not
                // even created.
                if (EventOpenAddEditCustomerForm != null)
                {
                    var customersViewModel = new CustomersViewModel(false, _isPOS);
                    customersViewModel.AddCustomerClick();

                    // Administrators skip authorization. Any other point-of-sale user, including
                    // one with the create-customer right, must be approved when the rule is on.
                    if (_isPOS && _isRequireApprovalCustomerCreation)
                    {
                        bool canAuthorize = true;
                        if (CommonProperties.PL_oCurrentUser.IsAdmin)
                            canAuthorize = false;
                        if (canAuthorize)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(Palladium.Common.Enums.AuthorizationType.Save, false);
                            _authorizationViewModel.WindowTitle = "Create New Customer " + _authorizationViewModel.WindowTitle;
                            // Only administrators or users with the create-customer right can be
                            // chosen to approve.
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                                new List<UserEntity>(_commonAccessDB.GetARUsers().Result)
                                .Where(a => a.IsAdmin || a.POSCreateCustomer));

                            bool isRetry;
                            do
                            {
                                isRetry = false;
                                bool bResult = false;
                                // With no subscriber the result stays false, so the method returns
                                // and the form is not opened.
                                if (EventOpenAuthorization != null)
                                {
                                    bResult = EventOpenAuthorization(_authorizationViewModel);
                                }

                                // Cancelling the authorization dialog ends the whole operation
                                // without opening the customer form.
                                if (!bResult)
                                    return;

                                // A wrong password shows a warning, clears the typed password and
                                // opens the same dialog again. The loop ends only on a match or a
                                // cancel.
                                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                    isRetry = true;
                                }
                            } while (isRetry);

                            AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                            authorizeTrackingEntity.DocType = 2;
                            authorizeTrackingEntity.IsAdjust = false;
                            authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                            authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            // A reason code is recorded only when the approver chose one.
                            // Otherwise the entity's default goes unchanged.
                            if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                                authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            _authorizeTrackingList.Add(authorizeTrackingEntity);
                        }
                        // The same list instance is handed over, with every entry gathered by this
                        // picker so far. An administrator's form gets it too, without a new entry.
                        customersViewModel.authorizeTrackingList = _authorizeTrackingList;
                    }
                    EventOpenAddEditCustomerForm(customersViewModel);
                }
            }
            catch
            {
                throw;
            }
        }

        #region Code Related to POS

        /// <summary>
        /// To Make Connection String
        /// </summary>
        /// <param name="dBServer">Server Name</param>
        /// <param name="dbName">Databse Name</param>
        /// <param name="dBUserID">Userid</param>
        /// <param name="dBPassword">Password</param>
        /// <returns></returns>
        public string MakeConnectionString(string dBServer, string dbName, string dBUserID, string dBPassword)
        {

            // Joins the parts as they are given. For example, server S and database D give "data
            // source=S;initial catalog=D;persist security info=True;" followed by the user,
            // password, MultipleActiveResultSets=True and App=EntityFramework parts.
            StringBuilder builder = new StringBuilder();

            builder.Append("data source=" + dBServer + ";");
            builder.Append("initial catalog=" + dbName + ";");
            builder.Append("persist security info=True;");
            builder.Append("user id=" + dBUserID + ";password=" + dBPassword + ";");
            builder.Append("MultipleActiveResultSets=True;");
            builder.Append("App=EntityFramework");

            return builder.ToString();
        }

        /// <summary>
        /// To Get Server Connection String
        /// </summary>
        /// <returns></returns>
        public string GetServerConnectionString()
        {
            // The four connection fields are stored encrypted and are decrypted in place on the
            // returned configuration object with the ownership key.
            TerminalServerConfiguration terminalServerConfig = new POSDashboardDB().GetTerminalServerConfiguration();
            if (terminalServerConfig != null)
            {
                terminalServerConfig.Database = EncryptionHelper.DecryptString(terminalServerConfig.Database, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfig.ServerName = EncryptionHelper.DecryptString(terminalServerConfig.ServerName, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfig.UserName = EncryptionHelper.DecryptString(terminalServerConfig.UserName, SystemVariables.PL_EncryptKeyOwnership);
                terminalServerConfig.Password = EncryptionHelper.DecryptString(terminalServerConfig.Password, SystemVariables.PL_EncryptKeyOwnership);
            }

            // Returns an empty string when no terminal server configuration exists.
            if (terminalServerConfig != null)
            {
                string ServerConnectionString = MakeConnectionString(terminalServerConfig.ServerName, terminalServerConfig.Database, terminalServerConfig.UserName, terminalServerConfig.Password);
                return ServerConnectionString;
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// To Sync Customer.
        /// </summary>
        public async void SyncCustomerData()
        {
            try
            {
                // The short delay makes the method return to its caller before any sync work
                // starts.
                await Task.Delay(100);
                try
                {
                    // Sync runs only on a terminal with a setup file and a working network. In
                    // every other case the list is simply reloaded.
                    if ((File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml")) && CommonFunctions.CheckNet())
                    {
                        TerminalServerConfiguration terminalServerConfig = new POSDashboardDB().GetTerminalServerConfiguration();
                        if (terminalServerConfig != null)
                        {
                            terminalServerConfig.Database = EncryptionHelper.DecryptString(terminalServerConfig.Database, SystemVariables.PL_EncryptKeyOwnership);
                            terminalServerConfig.ServerName = EncryptionHelper.DecryptString(terminalServerConfig.ServerName, SystemVariables.PL_EncryptKeyOwnership);
                            terminalServerConfig.UserName = EncryptionHelper.DecryptString(terminalServerConfig.UserName, SystemVariables.PL_EncryptKeyOwnership);
                            terminalServerConfig.Password = EncryptionHelper.DecryptString(terminalServerConfig.Password, SystemVariables.PL_EncryptKeyOwnership);
                        }

                        // Stays empty when no configuration exists, and the server reader is then
                        // built with an empty connection string.
                        string ServerConnectionString = string.Empty;

                        if (terminalServerConfig != null)
                        {
                            ServerConnectionString = MakeConnectionString(terminalServerConfig.ServerName, terminalServerConfig.Database, terminalServerConfig.UserName, terminalServerConfig.Password);
                        }

                        // This instance reads from the terminal server. The parameterless
                        // TerminalSetupDB created in the loop writes each batch to the local
                        // database.
                        var terminalSetup = new TerminalSetupDB(ServerConnectionString);
                        int RecordIndex = 0;
                        int SyncRecordCount = 0;
                        // For example, the first call sends index 0 and 20000. After a full batch
                        // of 20000 rows the next call sends index 20001 and 40000, then 40001 and
                        // 60000.
                        int RecordCount = 20000;

                        // A null date, from no stored date or a failed lookup, is passed as null,
                        // and the server is asked for rows without a date limit.
                        DateTime? posSyncDate = GetPOSSyncDate("tblCustomers");
                        while (true)
                        {
                            DataTable CustomersData = null;
                            if (posSyncDate.HasValue)
                            {
                                //Customers Data.
                                CustomersData = terminalSetup.GetSyncDefaultDataByTableName("tblCustomers", "CustomersTableType", RecordIndex, RecordCount + SyncRecordCount, posSyncDate);
                                CustomersData.TableName = "tblCustomers";
                            }
                            else
                            {
                                //Customers Data.
                                CustomersData = terminalSetup.GetSyncDefaultDataByTableName("tblCustomers", "CustomersTableType", RecordIndex, RecordCount + SyncRecordCount, null);
                                CustomersData.TableName = "tblCustomers";
                            }


                            // The loop ends only on an empty batch, so a sync that keeps getting
                            // rows keeps asking for the next batch.
                            if (CustomersData.Rows.Count == 0) { break; }
                            new TerminalSetupDB().SyncDefaultDataMainServerToLocalServer(CustomersData);
                            SyncRecordCount += CustomersData.Rows.Count;

                            if (RecordIndex == 0)
                                RecordIndex = RecordIndex + RecordCount + 1;
                            else
                                RecordIndex += RecordCount;
                        }
                    }
                    // Runs after a finished sync or a skipped one. An exception before this point
                    // ends the method silently and the list is not reloaded.
                    PreCustomerLoad();
                }
                catch (Exception ex) { }
            }
            catch (Exception ex) { }
        }

        /// <summary>
        /// Any error reading the local sync date gives null, so a failed lookup is handled like a
        /// table that was never synced.
        /// </summary>
        private DateTime? GetPOSSyncDate(string tableName)
        {
            try
            {
                TerminalSetupDB db = new TerminalSetupDB();
                return db.GetPOSSyncDate(tableName);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        #endregion Code Related to POS

        #region Paging On Modified Data

        /// <summary>
        /// enable paging buttons
        /// </summary>        
        public void EnablePaging()
        {
            try
            {
                // The shown rows become the same collection as the full page, which undoes any
                // narrowing made by CustomerSearchFilter.
                if (_customerPickerData == null)
                {
                    CustomerPickerPartialData = null;
                }
                else
                    CustomerPickerPartialData = _customerPickerData;
                // With select-all on, each newly loaded or restored page is selected in full. A
                // null page makes the copy throw, which the catch below shows in the error dialog.
                if (SelectAll)
                {
                    SelectedCustomerEntity = new ObservableCollection<CustomerPickEntity>(CustomerPickerPartialData);
                }

                // For example, page 1 of 3 disables only Back, and page 3 of 3 disables only
                // Forward. Fewer than two pages disables both.
                IsEnablePageBackward = IsEnablePageForward = true;
                if (PageNumber == 1)
                {
                    IsEnablePageBackward = false;
                }

                if (PageNumber == (MaxPage))
                {
                    IsEnablePageForward = false;
                }

                if (MaxPage < 2)
                {
                    IsEnablePageBackward = IsEnablePageForward = false;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// trigger the search button event
        /// </summary>        
        public async void CustomerSearchClick()
        {
            // A stored value other than "1", "2" or "3" keeps the filter the field already holds.
            if ((Extensions.ReadXMLForCustomer("types")) == "1")
            {
                customerFilter = Palladium.Common.Enums.CustomerFilter.AllCustomers;
            }
            else if ((Extensions.ReadXMLForCustomer("types")) == "2")
            {
                customerFilter = Palladium.Common.Enums.CustomerFilter.CustomersWithOrders;
            }
            else if ((Extensions.ReadXMLForCustomer("types")) == "3")
            {
                customerFilter = Palladium.Common.Enums.CustomerFilter.CustomersWithBalance;
            }
            // Not awaited. GetCustomerList finishes on this thread anyway and shows its own
            // errors.
            GetCustomerList(customerFilter);
        }

        private CustomerPickEntity _customerPickEntity;

        /// <summary>
        /// The PageNumber setter reloads only when the result stays between 1 and MaxPage.
        /// EnablePaging normally disables the buttons that would step outside that range.
        /// </summary>
        private void GoToNextPage()
        {
            PageNumber++;
        }

        /// <summary>
        /// From page 1 this stores 0 without a reload. A later load still sends page 1, because
        /// GetCustomerList treats values of zero or below as 1.
        /// </summary>
        private void GoToPreviousPage()
        {
            PageNumber--;
        }

        private void GoToFirstPage()
        {
            PageNumber = 1;
        }

        private void GoToLastPage()
        {
            // Going to the last page reloads unless the current page is already outside the valid
            // range.
            PageNumber = MaxPage;
        }

        /// <summary>
        /// Toggles the selection. If any shown row is unchecked, all rows are checked, and
        /// otherwise all are cleared. For example, with 3 rows and 2 checked, all 3 become checked.
        /// </summary>
        private void SelectAllCustomer()
        {
            if (CustomerPickerPartialData != null && CustomerPickerPartialData.Count > 0)
            {
                if (CustomerPickerPartialData.Where(x => x.IsRowSelected == false).Any())
                {
                    SelectAll = true;
                    foreach (var item in CustomerPickerPartialData)
                    {
                        item.IsRowSelected = true;
                    }
                    SelectedCustomerEntity = new ObservableCollection<CustomerPickEntity>(CustomerPickerPartialData);

                }
                else
                {
                    SelectAll = false;

                    foreach (var item in CustomerPickerPartialData)
                    {
                        item.IsRowSelected = false;
                    }
                    SelectedCustomerEntity = new ObservableCollection<CustomerPickEntity>();
                }
            }
            // EnablePaging restores the full page as the shown rows. With select-all on, it also
            // selects that whole page, so checking everything on a text-filtered view selects the
            // entire page.
            EnablePaging();
        }

        /// <summary>
        /// To handle SelectAll ChecxBox property
        /// </summary>
        public bool SelectAll;

        #endregion Paging On Modified Data
        /// <summary>
        /// Currency sent with each query when foreign customers are shown and this is non-empty.
        /// </summary>
        public string SelectedCurrency = string.Empty;
        /// <summary>
        /// Search text applied once, after the first load in PreCustomerLoad.
        /// </summary>
        public string SearchString = string.Empty;
        /// <summary>
        /// Lets only one load run its database queries at a time, across the UI thread and the
        /// search threads.
        /// </summary>
        private readonly object objLockCustomer = new object();
        /// <summary>
        /// Incremented through Interlocked and read through Volatile, because search threads and
        /// the UI thread update and check it at the same time.
        /// </summary>
        private int _customerLoadVersion;


    }
}
