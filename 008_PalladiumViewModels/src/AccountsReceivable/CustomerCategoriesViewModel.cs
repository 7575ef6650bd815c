/*
 * Backs the customer category screens: a list of categories that can be searched and switched to
 * show or hide inactive ones, plus an add/edit form for one category with hire-purchase defaults,
 * a tax code choice, per-user access and a monthly sales chart. Commands wired in the constructor
 * drive every action, and all data is read and written through one CustomerCategoriesDB instance.
 * The view opens and closes the add/edit form in response to events raised here, not through
 * direct calls. NewEditCategoriesClick must run before the form is shown, because it fills the
 * fields, user lists and tax code lists that SaveCustomerCategory later reads. Saving writes the
 * category row, a discount matrix entry and the security rows, then reloads the list through
 * RefreshForm and closes the form.
 */
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// ViewModel to Handle Search,OnlyActive ,Add,Remove,Delete,Save,Cancel Events of Categories
    /// </summary>
    public class CustomerCategoriesViewModel : BaseViewModel
    {
        #region "Event Handling"

        /// <summary>
        /// Raised by CloseAddEditCustomerCategoriesForm so the view can close the add/edit window;
        /// that method invokes it without a null check, so a handler must be attached before the
        /// close command runs.
        /// </summary>
        public delegate void DlgtCloseAddEditCustomerCategoriesForm();

        public event DlgtCloseAddEditCustomerCategoriesForm EventCloseAddEditCustomerCategoriesForm;

        /// <summary>
        /// Raised at the end of NewEditCategoriesClick, after the form data has been loaded; the
        /// argument is true when the form opens for an edit and false for a new category.
        /// </summary>
        public delegate void DlgtOpenAddEditCategoriesForm(bool isEdit);

        public event DlgtOpenAddEditCategoriesForm EventOpenAddEditCategoriesForm;

        /// <summary>
        /// Raised by FinanceChargePickerClick so the view can show a picker for the finance charge;
        /// nothing happens if no handler is attached.
        /// </summary>
        public delegate void DlgtOpenInventoryPickerForm();

        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        #endregion "Event Handling"

        #region "Private Variables"

        /// <summary>
        /// Collection the category grid binds to; RefreshForm replaces it with a new instance on
        /// every load.
        /// </summary>
        private ObservableCollection<CustomerCategoriesEntity> _customerCategoryList;
        /// <summary>
        /// RefreshForm sets this to the same instance as the displayed list, and SearchRow searches
        /// it, so a search always starts from the whole loaded set.
        /// </summary>
        private ObservableCollection<CustomerCategoriesEntity> _allCustomerCategory;
        /// <summary>
        /// Rows built by UpdateSecurityEntries, one per user granted access, and sent to the
        /// database in a single insert.
        /// </summary>
        private ObservableCollection<CustomerCatSecEntity> CustomerCatSecDataList;
        /// <summary>
        /// Tax codes cached by LoadTexCode; once this is non-null, the tax code lists are not
        /// reloaded for the life of this view model.
        /// </summary>
        private ObservableCollection<TaxCodeEntity> taxCodeEntity;
        /// <summary>
        /// Working entity: it is filled from the database when a category is edited and rebuilt
        /// from the form fields when one is saved.
        /// </summary>
        private CustomerCategoriesEntity customerCategoriesEntity;
        private CustomerCatSecEntity customerCatSecEntity;
        private BarChartCollection.PointsCollectionBarChart _pointsCollectionBarChart;
        private BarChartCollection.PointsCollection _pointsCollection;

        /// <summary>
        /// Row chosen in the grid; edit, delete, the chart query and the old-name lookup on update
        /// all read its CustCategory.
        /// </summary>
        private CustomerCategoriesEntity _selectedCustomerCategory;
        private SalesPersonsDB _salesPersonsDB;

        private string _searchText;
        private string _selectedSortedUser;
        private string _selectedUser;
        private string _categoryName;
        private string _categoryDescription;
        private string _financeCharge;
        private string _selectedFinanceChargeTaxCode;

        /// <summary>
        /// Hire-purchase defaults; UpdateCustomerCategoriesEntries stores them only when
        /// HirePurchaseChecked is true and writes zero otherwise.
        /// </summary>
        private decimal _defaultDeposite,
             _defaultInsurance,
             _arrearPenaltyCharge,
             _defaultFinanceCharge;

        private DataAccess.Repository.AccountsReceivable.CustomerCategoriesDB _customerCategoriesDB;
        /// <summary>
        /// _textCode holds the tax code descriptions shown to the user, and _textCodeHidden holds
        /// the matching codes at the same index; _userName lists users without access and
        /// _sortedUserList lists users with access.
        /// </summary>
        private ObservableCollection<string> _userName, _textCode, _textCodeHidden, _sortedUserList;
        /// <summary>
        /// Full user list from the database, kept as the source for resetting UserList on add-all,
        /// remove-all and new forms.
        /// </summary>
        private List<string> _userNameCopy;
        private bool _isActive, _hirePurchaseChecked, _isInactiveChecked;
        private bool _isHPTabVisible, _isEnableCategorySecurity, _enableCategorySecurityChecked, _isDefaultInsurance, _installTCListHiddenVisibility;
        private bool _isOKButtonEnabled;
        /// <summary>
        /// Chooses between insert and update in UpdateCustomerCategoriesEntries;
        /// NewEditCategoriesClick sets it.
        /// </summary>
        private bool _isCategoriesEdit;

        #endregion "Private Variables"

        #region "Public Variables"

        /// <summary>
        /// Descriptions for the tax code picker, index-aligned with InstallTaxCodeListHidden; for
        /// example, descriptions [X, Y] with codes [A, B] map a selection of Y to code B through
        /// index 1.
        /// </summary>
        public ObservableCollection<string> InstallTaxCodeList
        {
            get { return _textCode; }
            set
            {
                _textCode = value;
                RaisePropertyChanged(() => InstallTaxCodeList);
            }
        }

        public ObservableCollection<string> InstallTaxCodeListHidden
        {
            get { return _textCodeHidden; }
            set
            {
                _textCodeHidden = value;
                RaisePropertyChanged(() => InstallTaxCodeListHidden);
            }
        }

        /// <summary>
        /// Users granted access. The setter revalidates the OK button only when the whole
        /// collection is replaced; Add and Remove on the existing collection do not pass through
        /// it.
        /// </summary>
        public ObservableCollection<string> SortedUserList
        {
            get { return _sortedUserList; }
            set
            {
                _sortedUserList = value;
                RaisePropertyChanged(() => SortedUserList);
                OkButtonValidation();
            }
        }

        public ObservableCollection<string> UserList
        {
            get { return _userName; }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserList);
            }
        }

        public ObservableCollection<CustomerCategoriesEntity> CustomerCategoryList
        {
            get { return _customerCategoryList; }
            set
            {
                _customerCategoryList = value;
                RaisePropertyChanged(() => CustomerCategoryList);
            }
        }

        public ObservableCollection<CustomerCategoriesEntity> AllCustomerCategory
        {
            get { return _allCustomerCategory; }
            set
            {
                _allCustomerCategory = value;
                RaisePropertyChanged(() => AllCustomerCategory);
            }
        }

        public List<string> UserListCopy
        {
            get { return _userNameCopy; }
            set
            {
                _userNameCopy = value;
                RaisePropertyChanged(() => UserListCopy);
            }
        }

        public string SelectedSortedUser
        {
            get { return _selectedSortedUser; }
            set
            {
                _selectedSortedUser = value;
                RaisePropertyChanged(() => SelectedSortedUser);

                OkButtonValidation();
            }
        }

        /// <summary>
        /// Item picked in the list of users without access; AddUser moves this single user across.
        /// </summary>
        public string SelectedUser
        {
            get { return _selectedUser; }
            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);

                OkButtonValidation();
            }
        }

        /// <summary>
        /// Changing the name reruns OkButtonValidation, because an empty name keeps OK disabled.
        /// </summary>
        public string CategoryName
        {
            get { return _categoryName; }
            set
            {
                _categoryName = value;
                RaisePropertyChanged(() => CategoryName);
                OkButtonValidation();
            }
        }

        public string CategoryDescription
        {
            get { return _categoryDescription; }
            set
            {
                _categoryDescription = value;
                RaisePropertyChanged(() => CategoryDescription);
                OkButtonValidation();
            }
        }

        public CustomerCategoriesEntity SelectedCustomerCategory
        {
            get { return _selectedCustomerCategory; }
            set
            {
                _selectedCustomerCategory = value;
                RaisePropertyChanged(() => SelectedCustomerCategory);
            }
        }

        /// <summary>
        /// Setting the text immediately reruns SearchRow, which moves the selection to the first
        /// matching category rather than filtering the grid.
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
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        public string FinanceCharge
        {
            get { return _financeCharge; }
            set
            {
                _financeCharge = value;
                RaisePropertyChanged(() => FinanceCharge);
            }
        }

        public string SelectedFinanceChargeTaxCode
        {
            get { return _selectedFinanceChargeTaxCode; }
            set
            {
                _selectedFinanceChargeTaxCode = value;
                RaisePropertyChanged(() => SelectedFinanceChargeTaxCode);
            }
        }

        public GalaSoft.MvvmLight.Command.RelayCommand FilterActiveRecordCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand<bool> AddCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand<bool> RemoveCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand DeleteCustomerCategoriesCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand<bool> NewEditCategoriesCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand SaveCategoryCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand<string> SearchCommand { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand CloseAddEditCategoryFormCommand { get; set; }
        public GalaSoft.MvvmLight.Command.RelayCommand FinanceChargePickerCommand { get; set; }

        public decimal DefaultDeposite
        {
            get { return _defaultDeposite; }
            set
            {
                _defaultDeposite = value;
                RaisePropertyChanged(() => DefaultDeposite);
            }
        }

        public decimal DefaultFinanceCharge
        {
            get { return _defaultFinanceCharge; }
            set
            {
                _defaultFinanceCharge = value;
                RaisePropertyChanged(() => DefaultFinanceCharge);
            }
        }

        public decimal ArrearPenaltyCharge
        {
            get { return _arrearPenaltyCharge; }
            set
            {
                _arrearPenaltyCharge = value;
                RaisePropertyChanged(() => ArrearPenaltyCharge);
            }
        }

        public decimal DefaultInsurance
        {
            get { return _defaultInsurance; }
            set
            {
                _defaultInsurance = value;
                RaisePropertyChanged(() => DefaultInsurance);
            }
        }

        /// <summary>
        /// Passed to GetCustomerCategories on each load and read by SearchRow: when false,
        /// categories flagged Inactive are skipped when a search match is chosen.
        /// </summary>
        public bool IsActive
        {
            get { return _isActive; }
            set
            {
                _isActive = value;
                RaisePropertyChanged(() => IsActive);
            }
        }

        /// <summary>
        /// Checking hire purchase shows the HP tab and makes sure the tax code lists are loaded,
        /// because the HP fields need them; unchecking hides the tab.
        /// </summary>
        public bool HirePurchaseChecked
        {
            get { return _hirePurchaseChecked; }
            set
            {
                _hirePurchaseChecked = value;

                if (_hirePurchaseChecked) IsHPTabVisible = true;

                else IsHPTabVisible = false;

                // LoadTexCode fetches only on its first call, so toggling the box repeatedly does
                // not query again.
                LoadTexCode();

                RaisePropertyChanged(() => HirePurchaseChecked);
            }
        }

        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
            }
        }

        public bool IsHPTabVisible
        {
            get { return _isHPTabVisible; }
            set
            {
                _isHPTabVisible = value;
                RaisePropertyChanged(() => IsHPTabVisible);
            }
        }

        public bool IsEnableCategorySecurity
        {
            get { return _isEnableCategorySecurity; }
            set
            {
                _isEnableCategorySecurity = value;
                RaisePropertyChanged(() => IsEnableCategorySecurity);
            }
        }

        /// <summary>
        /// Copies the checkbox state into IsEnableCategorySecurity and revalidates, because turning
        /// security on with no users in SortedUserList disables OK.
        /// </summary>
        public bool EnableCategorySecurityChecked
        {
            get { return _enableCategorySecurityChecked; }
            set
            {
                _enableCategorySecurityChecked = value;

                if (_enableCategorySecurityChecked)
                    IsEnableCategorySecurity = true;
                else IsEnableCategorySecurity = false;

                RaisePropertyChanged(() => EnableCategorySecurityChecked);

                OkButtonValidation();
            }
        }

        public bool IsDefaultInsurance
        {
            get { return _isDefaultInsurance; }
            set
            {
                _isDefaultInsurance = value;
                RaisePropertyChanged(() => IsDefaultInsurance);
            }
        }

        public bool InstallTCListHiddenVisibility
        {
            get { return _installTCListHiddenVisibility; }
            set
            {
                _installTCListHiddenVisibility = value;
                RaisePropertyChanged(() => InstallTCListHiddenVisibility);
            }
        }

        /// <summary>
        /// Bound to the OK button of the form; only OkButtonValidation assigns it.
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        public BarChartCollection.PointsCollection PointsCollection
        {
            get { return _pointsCollection; }
            set
            {
                _pointsCollection = value;
                RaisePropertyChanged(() => PointsCollection);
            }
        }

        public BarChartCollection.PointsCollectionBarChart PointsCollectionBarChart
        {
            get { return _pointsCollectionBarChart; }
            set
            {
                _pointsCollectionBarChart = value;
                RaisePropertyChanged(() => PointsCollectionBarChart);
            }
        }

        /// <summary>
        /// Last label written by ChartPointsBinding; after binding, it holds the label of the final
        /// month.
        /// </summary>
        string _xAxisValue;

        public string XAxisValue
        {
            get { return _xAxisValue; }
            set { _xAxisValue = value; RaisePropertyChanged(() => XAxisValue); }
        }

        /// <summary>
        /// Label for the show/hide inactive toggle, switched by FilterActiveRecord.
        /// </summary>
        string _showInactiveToolTipText;
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set { _showInactiveToolTipText = value; RaisePropertyChanged(() => ShowInactiveToolTipText); }
        }

        #endregion "Public Variables"

        #region "Constructor"

        /// <summary>
        /// Constructor of Categories ViewModel
        /// </summary>
        public CustomerCategoriesViewModel()
        {
            _customerCategoryList = new ObservableCollection<CustomerCategoriesEntity>();
            // Assigned through the property so its setter runs OkButtonValidation once;
            // CategoryName is still null at this point, so OK starts disabled.
            SortedUserList = new ObservableCollection<string>();

            _customerCategoriesDB = new CustomerCategoriesDB();

            // Each command calls the method of the same purpose below; the bool parameters choose
            // between moving all users or one, or between editing and creating.
            FilterActiveRecordCommand = new GalaSoft.MvvmLight.Command.RelayCommand(FilterActiveRecord);

            DeleteCustomerCategoriesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DeleteCustomerCategories);
            NewEditCategoriesCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(NewEditCategoriesClick);
            AddCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(AddUser);
            RemoveCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(RemoveUser);
            SaveCategoryCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SaveCustomerCategory);
            CloseAddEditCategoryFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CloseAddEditCustomerCategoriesForm);
            FinanceChargePickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(FinanceChargePickerClick);
            SearchCommand = new GalaSoft.MvvmLight.Command.RelayCommand<string>(SearchRow);
            // IsActive starts as false, which matches the label FilterActiveRecord gives to that
            // state.
            ShowInactiveToolTipText = "Show Inactive";
            // Loads the grid without waiting; RefreshForm is async void, so the constructor
            // returns before the data arrives.
            RefreshForm();
        }

        #endregion "Constructor"

        public InventoryTypeFind InvType;
        public bool IsCustomerFilter;

        #region "Methods"

        /// <summary>
        /// Reloads the grid from the database by passing IsActive to GetCustomerCategories, and
        /// points AllCustomerCategory at the same new collection so that later searches use the
        /// fresh data. Any failure in the query is shown in an error dialog and is not thrown to
        /// the caller.
        /// </summary>
        public async void RefreshForm()
        {
            int selectedItem = 0;

            if (CustomerCategoryList != null)
                CustomerCategoryList.Clear();
            if (SelectedCustomerCategory != null && !string.IsNullOrEmpty(SelectedCustomerCategory.CustCategory))
                selectedItem = CustomerCategoryList.IndexOf(SelectedCustomerCategory);
            try
            {
                IEnumerable<CustomerCategoriesEntity> _customerCategoryList = await _customerCategoriesDB.GetCustomerCategories(IsActive);

                CustomerCategoryList = new ObservableCollection<CustomerCategoriesEntity>(_customerCategoryList);

                // Both properties now refer to one collection, so removing an item through one
                // also changes the other.
                AllCustomerCategory = CustomerCategoryList;

                if (CustomerCategoryList != null && CustomerCategoryList.Count > 0)
                {
                    if (selectedItem == -1)
                        return;
                    if (CustomerCategoryList.Count() == 0)
                        return;
                    else if (selectedItem > CustomerCategoryList.Count() - 1)
                        selectedItem = CustomerCategoryList.Count() - 1;

                    // Reapplies a pending search, so after a reload the selection again lands on
                    // the first matching category.
                    if (SearchText != null && !string.IsNullOrEmpty(SearchText))
                        SearchRow(SearchText);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Enables OK only when the form can be saved. With security on, at least one user must
        /// have access, and in every case the name must be non-empty. For example, security on with
        /// one user and an empty name gives false; security off with the name Retail gives true.
        /// </summary>
        public void OkButtonValidation()
        {
            if (EnableCategorySecurityChecked && SortedUserList.Count == 0)
                IsOKButtonEnabled = false;
            else if (!string.IsNullOrEmpty(CategoryName))
                IsOKButtonEnabled = true;
            else IsOKButtonEnabled = false;
        }

        /// <summary>
        /// Prepares the add/edit form and then asks the view to open it. The HP fields are zeroed
        /// first so values from an earlier edit do not carry over, and a new form also goes through
        /// ClearForm. For an edit, the full category is fetched by its name, and the chart and the
        /// user access lists are loaded before the open event is raised. If an edit is requested
        /// with no category selected, neither branch runs and no form opens.
        /// </summary>
        public async void NewEditCategoriesClick(bool IsCategoriesEdit)
        {
            SelectedFinanceChargeTaxCode = FinanceCharge = string.Empty;
            DefaultDeposite = DefaultFinanceCharge = ArrearPenaltyCharge = DefaultInsurance = decimal.Zero;

            if (!IsCategoriesEdit)
                ClearForm();

            LoadTexCode();

            // Awaited because UserListCopy must be filled before the next line copies it into
            // UserList.
            await GetUserList();

            UserList = new ObservableCollection<string>(UserListCopy);
            // A fresh chart collection for each form, so bars from a category edited earlier are
            // not kept.
            PointsCollectionBarChart = new BarChartCollection.PointsCollectionBarChart();
            _salesPersonsDB = new SalesPersonsDB();

            if (IsCategoriesEdit && SelectedCustomerCategory != null)
            {
                _isCategoriesEdit = true;

                string taxCode = string.Empty;

                this.customerCategoriesEntity = new CustomerCategoriesEntity();
                this.customerCategoriesEntity = await _customerCategoriesDB.GetCustomerCat(SelectedCustomerCategory.CustCategory);

                if (this.customerCategoriesEntity != null)
                {
                    CategoryName = this.customerCategoriesEntity.CustCategory;
                    CategoryDescription = this.customerCategoriesEntity.Description;
                    IsInactiveChecked = this.customerCategoriesEntity.Inactive;
                    // Setting this through the property also shows or hides the HP tab and
                    // triggers the tax code load.
                    HirePurchaseChecked = this.customerCategoriesEntity.IsHP;

                    if (HirePurchaseChecked)
                    {
                        // The nullable HP values are read with .Value, so a category stored as HP
                        // must have them set; a null would throw here.
                        DefaultFinanceCharge = this.customerCategoriesEntity.ISDefFinChrge.Value;
                        DefaultInsurance = this.customerCategoriesEntity.ISDefIns.Value;
                        DefaultDeposite = this.customerCategoriesEntity.ISDefDep.Value;
                        FinanceCharge = this.customerCategoriesEntity.InstallSaleFC;
                        taxCode = this.customerCategoriesEntity.InstallSaleTaxCode;
                        // Converts the stored code to its description: the index of the code in
                        // the hidden list selects the text shown to the user. The code must be
                        // present in the loaded list, because IndexOf returns -1 otherwise and
                        // ElementAt then throws.
                        SelectedFinanceChargeTaxCode = InstallTaxCodeList.ElementAt(InstallTaxCodeListHidden.IndexOf(taxCode));
                        ArrearPenaltyCharge = this.customerCategoriesEntity.ArrPenalty.Value;
                    }

                    // Loads the monthly sales chart for the selected category; the call is not
                    // awaited.
                    ForChart();

                    IEnumerable<string> _userNameList = await _customerCategoriesDB.GetUserName(SelectedCustomerCategory.CustCategory);
                    SortedUserList = new ObservableCollection<string>(_userNameList);

                    // If any user has access, security was enabled for this category, so the
                    // checkbox is set and the left list shows only users without access; otherwise
                    // every user is offered.
                    if (SortedUserList.Count() > 0)
                    {
                        EnableCategorySecurityChecked = true;
                        _userNameList = await _customerCategoriesDB.GetUserNoAccessList(SelectedCustomerCategory.CustCategory);
                        UserList = new ObservableCollection<string>(_userNameList);
                    }
                    else
                    {
                        EnableCategorySecurityChecked = false;
                        UserList = new ObservableCollection<string>(UserListCopy);
                    }
                }
                if (EventOpenAddEditCategoriesForm != null)
                    EventOpenAddEditCategoriesForm(IsCategoriesEdit);
            }
            else if (!IsCategoriesEdit)
            {
                _isCategoriesEdit = false;

                if (EventOpenAddEditCategoriesForm != null)
                    EventOpenAddEditCategoriesForm(IsCategoriesEdit);
            }
        }

        /// <summary>
        /// Fetches monthly sales trends for the selected category between
        /// mSysVariables.dteLYStarted and mSysVariables.dteCurrentYearEnds and passes them to
        /// ChartPointsBinding. Any error is shown in a dialog.
        /// </summary>
        public async void ForChart()
        {
            try
            {
                List<DisplayTrendsEntity> CustomerSalesTrend = new List<DisplayTrendsEntity>(await _customerCategoriesDB.SelectJournalDateForCustCategories(SelectedCustomerCategory.CustCategory, mSysVariables.dteLYStarted, mSysVariables.dteCurrentYearEnds));
                ChartPointsBinding(CustomerSalesTrend);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Adds one bar per trend row, in the order the rows arrive. Each bar is labelled with the
        /// month abbreviation and a two-digit year and carries that row's TotalSales; for example,
        /// Year 2024 and Month 3 give the label "Mar 24", with the month text following the current
        /// culture.
        /// </summary>
        private void ChartPointsBinding(List<DisplayTrendsEntity> trendsData)
        {
            try
            {
                foreach (var trendData in trendsData)
                {
                    // Day 1 is used only to build a valid date, so that the month name can be
                    // formatted.
                    var date = new DateTime(trendData.Year, trendData.Month, 1);
                    // Substring(2, 2) takes the last two digits of a four-digit year, for example
                    // 2024 becomes 24.
                    this.XAxisValue = date.ToString("MMM") + " " + Convert.ToString(trendData.Year).Substring(2, 2);
                    PointsCollectionBarChart.Add(new BarChartCollection.ChartPoint(XAxisValue, trendData.TotalSales));
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Moves users into the access list. With isAddAll, SortedUserList becomes a copy of the
        /// full user list, and going through its setter revalidates OK; the available list is then
        /// emptied. Otherwise only SelectedUser moves across, and a null or empty selection does
        /// nothing.
        /// </summary>
        public void AddUser(bool isAddAll)
        {
            if (isAddAll && UserList != null)
            {
                SortedUserList = new ObservableCollection<string>(UserListCopy);
                UserList.Clear();
            }
            else if (SelectedUser != null && !string.IsNullOrEmpty(SelectedUser))
            {
                SortedUserList.Add(SelectedUser);
                UserList.Remove(SelectedUser);
            }
        }

        /// <summary>
        /// Reverses AddUser: remove-all restores the full user list and empties the access list,
        /// while a single remove moves SelectedSortedUser back. OK is revalidated afterwards,
        /// because an empty access list with security on must disable it.
        /// </summary>
        public void RemoveUser(bool isRemoveAll)
        {
            if (isRemoveAll && SortedUserList != null)
            {
                UserList = new ObservableCollection<string>(UserListCopy);
                SortedUserList.Clear();
            }
            else if (SelectedSortedUser != null && !string.IsNullOrEmpty(SelectedSortedUser))
            {
                UserList.Add(SelectedSortedUser);
                SortedUserList.Remove(SelectedSortedUser);
            }
            OkButtonValidation();
        }

        /// <summary>
        /// Stores the full user list in UserListCopy; the other methods copy from it instead of
        /// querying again.
        /// </summary>
        public async Task GetUserList()
        {
            IEnumerable<string> _userNameList = await _customerCategoriesDB.GetUserList();
            UserListCopy = new List<string>(_userNameList);
        }

        /// <summary>
        /// Switches whether inactive categories are included, then reloads. The label is computed
        /// from the old value: when IsActive was false, the label becomes "Hide Inactive" as
        /// IsActive turns true.
        /// </summary>
        public void FilterActiveRecord()
        {
            ShowInactiveToolTipText = IsActive ? "Show Inactive" : "Hide Inactive";
            IsActive = !IsActive;
            RefreshForm();
        }

        /// <summary>
        /// Asks for confirmation, deletes the selected category by name, then removes it from the
        /// grid locally without a reload. Nothing happens when no category is selected or when the
        /// user answers No.
        /// </summary>
        public async void DeleteCustomerCategories()
        {
            MessageBoxResult msgResult;

            if (SelectedCustomerCategory != null)
            {
                msgResult = MessageBox.Show("Are you sure you want to remove this item?", Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);

                if (msgResult == MessageBoxResult.No)
                    return;

                string categoryName = SelectedCustomerCategory.CustCategory;

                try
                {
                    string isDeleted = await _customerCategoriesDB.DeleteCategory(categoryName);

                    // If no row has that name, FirstOrDefault returns null and Remove returns
                    // false without changing the list.
                    CustomerCategoryList.Remove(CustomerCategoryList.Where(x => x.CustCategory == categoryName).FirstOrDefault());
                }
                catch (System.Data.SqlClient.SqlException ex)
                {
                    // SQL error number 2627 gets its own title and message from ExceptionTitle and
                    // ExceptionMessage; other SQL errors show the exception itself.
                    if (ex.Number == 2627)
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._2627SQLTitle, ExceptionMessage._2627SQLMessage, "", Palladium.Common.Enums.MessageType.Error);
                        return;
                    }
                    ErrorDialog.ShowDialog(ex);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Selects the first category whose name contains the search text, ignoring case, and
        /// leaves the grid contents unchanged. A null or empty argument falls back to SearchText;
        /// if both are empty, the first category overall is chosen. When IsActive is false,
        /// inactive categories are skipped. For example, with Retail, Street and Trade and the text
        /// "RE", both Retail and Street match and Retail is selected. If nothing matches, the
        /// selection is set to null.
        /// </summary>
        private void SearchRow(string searchText)
        {
            if (string.IsNullOrEmpty(searchText))
            {
                searchText = SearchText;
            }
            if (AllCustomerCategory != null)
            {
                int index = CustomerCategoryList.IndexOf(SelectedCustomerCategory);
                ObservableCollection<CustomerCategoriesEntity> searchedCategory;
                if (!string.IsNullOrEmpty(searchText))
                {
                    searchText = searchText.ToLower();

                    searchedCategory = new ObservableCollection<CustomerCategoriesEntity>(AllCustomerCategory.Where(x => x.CustCategory.ToLower().Contains(searchText)));
                }
                else
                {
                    searchedCategory = new ObservableCollection<CustomerCategoriesEntity>(AllCustomerCategory);
                }

                if (!IsActive)
                {
                    searchedCategory = new ObservableCollection<CustomerCategoriesEntity>(searchedCategory.Where(t => t.Inactive != true));
                }

                SelectedCustomerCategory = searchedCategory.Any() ? searchedCategory[0] : null;
            }
        }

        /// <summary>
        /// Validates the hire-purchase input, then writes the category, a discount matrix entry and
        /// the security rows. With HP checked, a missing finance charge or tax code shows a warning
        /// and stops the save; the box offers only OK, so the return always follows it. Exceptions
        /// are shown in a dialog, and in either case the list is then refreshed and the form
        /// closed.
        /// </summary>
        public async void SaveCustomerCategory()
        {
            try
            {
                if (HirePurchaseChecked)
                {
                    if (string.IsNullOrEmpty(FinanceCharge))
                    {
                        if (System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.HPCategoryException, "Finance Charge"), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.OK)
                            return;
                    }
                    else if (SelectedFinanceChargeTaxCode == null)
                    {
                        if (System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.HPCategoryException, "Finance Charge TaxCode"), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.OK)
                            return;
                    }
                    else
                    {
                        // The category row is written first, then the discount matrix entry, then
                        // the security rows; all three use CategoryName.
                        UpdateCustomerCategoriesEntries();

                        if (CategoryName != null && !string.IsNullOrEmpty(CategoryName))
                            await _customerCategoriesDB.InsertToDiscountMatrix(CategoryName);

                        UpdateSecurityEntries();
                    }
                }
                else
                {
                    UpdateCustomerCategoriesEntries();

                    if (CategoryName != null && !string.IsNullOrEmpty(CategoryName))
                        await _customerCategoriesDB.InsertToDiscountMatrix(CategoryName);

                    UpdateSecurityEntries();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            // In VPN mode the list is reloaded and the saved category is selected by name; the
            // refresh that follows runs as well.
            if (mSysVariables.PL_VPNModeOn)
            {
                RefreshForm();
                SearchRow(CategoryName);
            }

            RefreshForm();

            // Closing runs RefreshForm once more inside CloseAddEditCustomerCategoriesForm.
            CloseAddEditCustomerCategoriesForm();
        }

        /// <summary>
        /// Builds a new entity from the form and either inserts it as a new category or updates the
        /// existing one for an edit. The HP fields are written as zero or empty when
        /// HirePurchaseChecked is false, so unchecking HP clears any earlier HP values on save. The
        /// tax code description shown to the user is mapped back to its code through the two
        /// parallel lists.
        /// </summary>
        public async void UpdateCustomerCategoriesEntries()
        {
            try
            {
                string taxCode = string.Empty;
                this.customerCategoriesEntity = new CustomerCategoriesEntity();
                this.customerCategoriesEntity.CustCategory = CategoryName;
                this.customerCategoriesEntity.Description = CategoryDescription;
                this.customerCategoriesEntity.Inactive = IsInactiveChecked;
                this.customerCategoriesEntity.IsHP = HirePurchaseChecked;
                this.customerCategoriesEntity.ISDefDep = HirePurchaseChecked ? DefaultDeposite : decimal.Zero;
                this.customerCategoriesEntity.ISDefIns = HirePurchaseChecked ? DefaultInsurance : decimal.Zero;
                this.customerCategoriesEntity.ISDefFinChrge = HirePurchaseChecked ? DefaultFinanceCharge : decimal.Zero;
                this.customerCategoriesEntity.ArrPenalty = HirePurchaseChecked ? ArrearPenaltyCharge : decimal.Zero;
                this.customerCategoriesEntity.InstallSaleFC = HirePurchaseChecked ? FinanceCharge : string.Empty;
                if (HirePurchaseChecked)
                {
                    // Reverses the lookup in NewEditCategoriesClick: the index of the description
                    // in InstallTaxCodeList picks the code at the same index.
                    taxCode = InstallTaxCodeListHidden.ElementAt(InstallTaxCodeList.IndexOf(SelectedFinanceChargeTaxCode));
                    this.customerCategoriesEntity.InstallSaleTaxCode = HirePurchaseChecked ? taxCode : string.Empty;
                }

                if (this.customerCategoriesEntity != null)
                {
                    if (!_isCategoriesEdit)
                        await _customerCategoriesDB.InsertToCustomerCat(this.customerCategoriesEntity);
                    else
                    {
                        // OldName comes from the grid selection, which still holds the name the
                        // category had before editing, while CustCategory carries the value from
                        // the form, which may be a new name.
                        this.customerCategoriesEntity.OldName = !string.IsNullOrEmpty(SelectedCustomerCategory.CustCategory) ? SelectedCustomerCategory.CustCategory : string.Empty;
                        await _customerCategoriesDB.UpdateCustomerCategories(this.customerCategoriesEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Replaces the access rows of the category. All existing rows for CategoryName are deleted
        /// first. Then, if security is on and at least one user is listed, one row per non-null
        /// user is inserted in a single call. With security off, the delete alone leaves the
        /// category with no access rows.
        /// </summary>
        public async void UpdateSecurityEntries()
        {
            try
            {
                await _customerCategoriesDB.DeleteCustomerCatSec(CategoryName);

                if (EnableCategorySecurityChecked && SortedUserList.Count > 0)
                {
                    CustomerCatSecDataList = new ObservableCollection<CustomerCatSecEntity>();
                    foreach (var user in SortedUserList)
                    {
                        if (CategoryName != null && !string.IsNullOrEmpty(CategoryName))
                        {
                            if (user != null)
                            {
                                this.customerCatSecEntity = new CustomerCatSecEntity();
                                this.customerCatSecEntity.strUserName = user;
                                this.customerCatSecEntity.strCustCategory = CategoryName;
                                CustomerCatSecDataList.Add(this.customerCatSecEntity);
                            }
                        }
                    }

                    await _customerCategoriesDB.InsertToCustomerCatSec(CustomerCatSecDataList);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to Load the Tax Code List and Tax Code Description.
        /// </summary>
        public async void LoadTexCode()
        {
            try
            {
                // Fetches only while the cache is empty. The same loop fills the description list
                // and the code list, so each index pairs a description with its code.
                if (taxCodeEntity == null)
                {
                    InstallTaxCodeList = new ObservableCollection<string>();
                    InstallTaxCodeListHidden = new ObservableCollection<string>();
                    IEnumerable<TaxCodeEntity> customerDetails = await _customerCategoriesDB.GetTexCodesWithDescription();

                    taxCodeEntity = new ObservableCollection<TaxCodeEntity>(customerDetails);

                    foreach (TaxCodeEntity taxCodeEnti in taxCodeEntity)
                    {
                        InstallTaxCodeList.Add(taxCodeEnti.Description);
                        InstallTaxCodeListHidden.Add(taxCodeEnti.TaxCode);
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        public void FinanceChargePickerClick()
        {
            if (EventOpenInventoryPickerForm != null)
                EventOpenInventoryPickerForm();
        }

        /// <summary>
        /// Raises the close event and reloads the grid, so changes made while the form was open
        /// appear in the list.
        /// </summary>
        public void CloseAddEditCustomerCategoriesForm()
        {
            EventCloseAddEditCustomerCategoriesForm();

            RefreshForm();
        }

        /// <summary>
        /// Resets every form field for a new category. Because the values go through the property
        /// setters, there are side effects: CategoryName and EnableCategorySecurityChecked
        /// revalidate OK, and HirePurchaseChecked hides the HP tab and calls LoadTexCode. IsActive
        /// is also reset to false, which makes later searches skip inactive categories.
        /// </summary>
        public void ClearForm()
        {
            CategoryName =
                CategoryDescription =
                FinanceCharge =
                SelectedUser =
                SelectedFinanceChargeTaxCode =
                SelectedSortedUser = string.Empty;

            SelectedCustomerCategory = null;

            DefaultDeposite =
                DefaultFinanceCharge =
                ArrearPenaltyCharge =
                DefaultInsurance =
                DefaultDeposite = decimal.Zero;

            IsActive = HirePurchaseChecked = IsInactiveChecked = IsHPTabVisible = IsEnableCategorySecurity = IsDefaultInsurance = EnableCategorySecurityChecked = false;

            // The user lists are emptied in place; NewEditCategoriesClick then refills UserList
            // from UserListCopy.
            if (UserList != null)
                UserList.Clear();

            if (SortedUserList != null)
                SortedUserList.Clear();
        }

        #endregion "Methods"
    }
}
