/*
 * Backs an inventory category list and its add/edit form. RefreshForm loads every category into a
 * full copy, and InvCategories is rebuilt from that copy as either the active rows only or all
 * rows. A search selects the first match instead of filtering the list. The add/edit form is
 * filled from the selected category: its fields, a monthly sales bar chart, and a per-category
 * access list built by moving user names between an available list and a granted list. Saving
 * packs all of this into one entity, reloads, reselects by name and raises the close event.
 * Several setters recalculate the OK button. Most async methods are async void and show errors in
 * a dialog instead of rethrowing.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using GalaSoft.MvvmLight;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities.AccountsPayable;
using System.Windows;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.Sales;
using Palladium.Reports;
using Palladium.ViewModels.Summary;
namespace Palladium.ViewModels
{
    public class InvCategoryViewModel : BaseViewModel
    {
        private CommonAccessDB _commonAccessDB;

        private InvCategoryDB _invCategoryDB;

        private CustomerCategoriesDB _customerCategoriesDB;

        private ObservableCollection<InvCatEntity> _invCategories;

        /// <summary>
        /// Holds the full result of the last successful fetch, so toggling and clearing a search
        /// can rebuild InvCategories without going back to the database.
        /// </summary>
        private ObservableCollection<InvCatEntity> _invCategoriesCopy;

        /// <summary>
        /// Holds every user name from GetUserList. It is the source for resetting the available
        /// list and for the add-all and remove-all moves.
        /// </summary>
        private List<string> _userNameCopy;

        /// <summary>
        /// Holds the users who are still available, meaning not granted access, for the category
        /// shown in the form.
        /// </summary>
        private ObservableCollection<string> _userList;

        /// <summary>
        /// Holds the users granted access to the category. When security is enabled and this list
        /// is not empty, each name becomes one access row on save.
        /// </summary>
        private ObservableCollection<string> _sortedUserList;

        private string _selectedUser;

        private string _selectedSortedUser;

        private string _categoryName;

        private string _categoryDescription;

        private bool _isMinMarginChecked;

        private bool _enableOnMinMarginChecked;

        /// <summary>
        /// Starts as true so a new category defaults to warning. Save maps true to 0 and false to
        /// 1.
        /// </summary>
        private bool _minMarginWarning = true;

        private bool _minMarginAuthorize;

        private decimal _minMarginPerc;

        private bool _isEnableCategorySecurity;

        private bool _enableCategorySecurityChecked;

        private bool _isChartVisible;

        private bool _isInactiveChecked;

        private PointsCollectionBarChart _pointsCollectionBarChart;

        private bool _isActiveCategory = true;

        private InvCatEntity _selectedInvCategories;

        private string _xAxisValue;

        private bool _isOKButtonEnabled;

        private string _searchText = string.Empty;

        /// <summary>
        /// The view handles this to show the add/edit form. The flag tells it whether the form is
        /// in edit mode.
        /// </summary>
        public delegate void DlgtOpenAddEditCategoriesForm(bool isEdit);

        public delegate void DlgtCloseAddEditInvCategoriesForm();

        public event DlgtOpenAddEditCategoriesForm EventOpenAddEditCategoriesForm;

        public event DlgtCloseAddEditInvCategoriesForm EventCloseAddEditInvCategoriesForm;

        /// <summary>
        /// When false, only categories whose InActive is false are shown. When true, all categories
        /// are shown. FilterActiveRecordClick flips it.
        /// </summary>
        public bool IsInactive;

        /// <summary>
        /// Set on each form open. On save it decides whether the previous category name is sent
        /// along.
        /// </summary>
        public bool IsEdit;

        #region Commands
        public RelayCommand<bool> NewEditCategoriesCommand { get; set; }

        public RelayCommand SaveCategoryCommand { get; set; }

        public RelayCommand CloseAddEditCategoryFormCommand { get; set; }

        public RelayCommand<bool> FilterActiveRecordCommand { get; set; }

        public RelayCommand DeleteInventoryCategoriesCommand { get; set; }

        public RelayCommand SearchCommand { get; set; }

        public RelayCommand<bool> AddCommand { get; set; }

        public RelayCommand<bool> RemoveCommand { get; set; }

        #endregion

        #region Properties

        public ObservableCollection<InvCatEntity> InvCategories
        {
            get
            {
                return _invCategories;
            }

            set
            {
                _invCategories = value;
                RaisePropertyChanged(() => InvCategories);
            }
        }

        public ObservableCollection<InvCatEntity> InvCategoriesCopy
        {
            get
            {
                return _invCategoriesCopy;
            }

            set
            {
                _invCategoriesCopy = value;
                RaisePropertyChanged(() => InvCategoriesCopy);
            }
        }

        public InvCatEntity SelectedInvCategories
        {
            get
            {
                return _selectedInvCategories;
            }

            set
            {
                _selectedInvCategories = value;
                RaisePropertyChanged(() => SelectedInvCategories);
            }
        }

        public bool IsActiveCategory
        {
            get
            {
                return _isActiveCategory;
            }

            set
            {
                _isActiveCategory = value;
                RaisePropertyChanged(() => IsActiveCategory);
            }
        }

        /// <summary>
        /// Every change runs DoSearch. Typing therefore moves the selection live, and clearing the
        /// text restores the filtered list.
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
                DoSearch();
            }
        }

        public List<string> UserListCopy
        {
            get
            {
                return _userNameCopy;
            }

            set
            {
                _userNameCopy = value;
                RaisePropertyChanged(() => UserListCopy);
            }
        }

        public ObservableCollection<string> UserList
        {
            get
            {
                return _userList;
            }

            set
            {
                _userList = value;
                RaisePropertyChanged(() => UserList);
            }
        }

        public string SelectedUser
        {
            get
            {
                return _selectedUser;
            }

            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);
                // The selected user does not affect the OK rule, but revalidating here keeps the
                // button current.
                OkButtonValidation();
            }
        }

        public ObservableCollection<string> SortedUserList
        {
            get
            {
                return _sortedUserList;
            }

            set
            {
                _sortedUserList = value;
                RaisePropertyChanged(() => SortedUserList);
                // Replacing the granted list, as add-all does, changes whether an enabled security
                // section is satisfied.
                OkButtonValidation();
            }
        }

        public string SelectedSortedUser
        {
            get
            {
                return _selectedSortedUser;
            }

            set
            {
                _selectedSortedUser = value;
                RaisePropertyChanged(() => SelectedSortedUser);
                OkButtonValidation();
            }
        }

        public string CategoryName
        {
            get
            {
                return _categoryName;
            }

            set
            {
                _categoryName = value;
                RaisePropertyChanged(() => CategoryName);
                OkButtonValidation();

            }
        }

        public string CategoryDescription
        {
            get
            {
                return _categoryDescription;
            }

            set
            {
                _categoryDescription = value;
                RaisePropertyChanged(() => CategoryDescription);
                OkButtonValidation();

            }
        }

        /// <summary>
        /// Checking or unchecking is mirrored into EnableOnMinMarginChecked, and unchecking zeroes
        /// MinMarginPerc through that property's setter. For example, a category saved with 12 and
        /// use-margin off opens in the form with 0.
        /// </summary>
        public bool IsMinMarginChecked
        {
            get
            {
                return _isMinMarginChecked;
            }

            set
            {

                _isMinMarginChecked = value;

                if (_isMinMarginChecked)

                {

                    EnableOnMinMarginChecked = true;

                }

                else

                {

                    EnableOnMinMarginChecked = false;

                }
                RaisePropertyChanged(() => IsMinMarginChecked);
            }
        }

        public bool EnableOnMinMarginChecked
        {
            get
            {
                return _enableOnMinMarginChecked;
            }

            set
            {

                _enableOnMinMarginChecked = value;


                // Unchecking wipes any typed percentage, so a disabled margin is always saved as
                // 0.
                if (!_enableOnMinMarginChecked)

                {

                    MinMarginPerc = 0;

                }
                RaisePropertyChanged(() => EnableOnMinMarginChecked);
            }
        }

        public bool MinMarginWarning
        {
            get
            {
                return _minMarginWarning;
            }

            set
            {
                _minMarginWarning = value;
                RaisePropertyChanged(() => MinMarginWarning);
            }
        }

        public bool MinMarginAuthorize
        {
            get
            {
                return _minMarginAuthorize;
            }

            set
            {
                _minMarginAuthorize = value;
                RaisePropertyChanged(() => MinMarginAuthorize);
            }
        }

        public decimal MinMarginPerc
        {
            get
            {
                return _minMarginPerc;
            }

            set
            {
                _minMarginPerc = value;
                RaisePropertyChanged(() => MinMarginPerc);
            }
        }

        public bool IsEnableCategorySecurity
        {
            get
            {
                return _isEnableCategorySecurity;
            }

            set
            {
                _isEnableCategorySecurity = value;
                RaisePropertyChanged(() => IsEnableCategorySecurity);
            }
        }

        /// <summary>
        /// Mirrors into IsEnableCategorySecurity. It then revalidates, because turning security on
        /// with an empty granted list must disable OK.
        /// </summary>
        public bool EnableCategorySecurityChecked
        {
            get
            {
                return _enableCategorySecurityChecked;
            }

            set
            {
                _enableCategorySecurityChecked = value;

                if (_enableCategorySecurityChecked)

                {

                    IsEnableCategorySecurity = true;

                }

                else

                {

                    IsEnableCategorySecurity = false;

                }
                RaisePropertyChanged(() => EnableCategorySecurityChecked);
                OkButtonValidation();
            }
        }

        public bool IsChartVisible
        {
            get
            {
                return _isChartVisible;
            }
            set
            {
                _isChartVisible = value;
                RaisePropertyChanged(() => IsChartVisible);
            }
        }

        public bool IsInactiveChecked
        {
            get
            {
                return _isInactiveChecked;
            }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
                OkButtonValidation();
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
            get
            {
                return _xAxisValue;
            }
            set
            {
                _xAxisValue = value;
                RaisePropertyChanged(() => XAxisValue);
            }
        }

        /// <summary>
        /// Written only by OkButtonValidation.
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get
            {
                return _isOKButtonEnabled;
            }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }
        #endregion

        #region MethodsForNewEditCategories

        public InvCategoryViewModel()
        {

            _commonAccessDB = new CommonAccessDB();
            _invCategoryDB = new InvCategoryDB();
            _customerCategoriesDB = new CustomerCategoriesDB();
            

            // Created before anything else uses it, because AddUser and OkButtonValidation work on
            // it. Its setter already validates and leaves OK disabled, since no name is set yet.
            SortedUserList = new ObservableCollection<string>();

            #region CommandsIntialization
            NewEditCategoriesCommand = new RelayCommand<bool>(NewEditCategoriesClick);
            SaveCategoryCommand = new RelayCommand(SaveCustomerCategory);
            CloseAddEditCategoryFormCommand = new RelayCommand(CloseAddEditInvCategoriesForm);
            FilterActiveRecordCommand = new RelayCommand<bool>(FilterActiveRecordClick);
            DeleteInventoryCategoriesCommand = new RelayCommand(DeleteInventoryCategoriesClick);
            SearchCommand = new RelayCommand(SearchClick);
            AddCommand = new RelayCommand<bool>(AddUser);
            RemoveCommand = new RelayCommand<bool>(RemoveUser);
            #endregion

            // RefreshForm is async void and is not awaited, so the constructor returns before any
            // categories arrive.
            RefreshForm(true);
        }

        /// <summary>
        /// Method to get initial data based on active category
        /// </summary>

        public async void RefreshForm(bool First)
        {
            try
            {
                // If this fetch throws, the catch below empties whatever list is currently shown.
                var invCatList = await _commonAccessDB.GetInvCategory();
                InvCategories = new ObservableCollection<InvCatEntity>(invCatList);
                // On an empty result, the selection, the copy and the filter are left as they
                // were, and only the visible list becomes empty.
                if (InvCategories != null && InvCategories.Count > 0)
                {
                    foreach (var item in InvCategories)
                    {
                        // Stored percentages are whole numbers, so they are divided by 100 before
                        // the P format. For example, 12.5 becomes 0.125, which displays as about
                        // "12.50 %" depending on culture.
                        item.DisplayMinMarginPerc = string.Format("{0:P}", item.MinMarginPerc / 100);
                    }
                    // Selects the first fetched record before the active filter runs.
                    SelectedInvCategories = InvCategories[0];
                    InvCategoriesCopy = new ObservableCollection<InvCatEntity>(InvCategories);
                    // Passing true keeps the current IsInactive mode instead of toggling it. A
                    // reload after a save or delete therefore keeps the user's active/all choice.
                    FilterActiveRecordClick(First);
                }
            }
            catch (Exception ex)
            {
                if (InvCategories != null && InvCategories.Count > 0)
                {
                    InvCategories.Clear();
                }
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to open up custom control for Add Edit category
        /// and to load initial data
        /// </summary>
        /// <param name="IsCategoriesEdit"></param>
        public async void NewEditCategoriesClick(bool IsCategoriesEdit)
        {
            IsEdit = IsCategoriesEdit;
            // A new category starts from a cleared form. An edit overwrites the fields below
            // instead.
            if (!IsCategoriesEdit)
            {
                ClearForm();
            }
            // The user list is fetched again on every open. It must finish before UserListCopy is
            // read on the next line.
            await GetUserList();
            UserList = new ObservableCollection<string>(UserListCopy);
            // A new chart object on every open keeps points from an earlier category off the
            // chart.
            PointsCollectionBarChart = new PointsCollectionBarChart();
            // Edit without a selection opens the form with whatever values are left in the fields.
            if (IsCategoriesEdit && SelectedInvCategories != null)
            {
                IsChartVisible = true;
                CategoryName = SelectedInvCategories.Category;
                CategoryDescription = SelectedInvCategories.Description;
                MinMarginPerc = SelectedInvCategories.MinMarginPerc;
                IsInactiveChecked = SelectedInvCategories.InActive;
                // This runs after MinMarginPerc is assigned. If use-margin is off, it resets the
                // percentage just loaded to 0.
                IsMinMarginChecked = SelectedInvCategories.IsUseMinMarginPerc;
                // For any other alert value, both radio flags keep their previous values.
                if (SelectedInvCategories.InvAlertOnMinMarginPerc == mEnums.PL_InvAlertOnMinMarginPerc.Warning)
                {
                    MinMarginWarning = true;
                    MinMarginAuthorize = false;
                }
                else if (SelectedInvCategories.InvAlertOnMinMarginPerc == mEnums.PL_InvAlertOnMinMarginPerc.Authorize)
                {
                    MinMarginAuthorize = true;
                    MinMarginWarning = false;
                }
                // ForChart is async void, so the chart fills while the user lists below are still
                // loading.
                ForChart();
                var sortedUserList = await _invCategoryDB.GetUserNameForInventory(SelectedInvCategories.Category);
                SortedUserList = new ObservableCollection<string>(sortedUserList);
                // Any granted user means security was on for this category. The available list
                // then becomes the users without access instead of everyone.
                if (SortedUserList.Count() > 0)
                {
                    EnableCategorySecurityChecked = true;
                    sortedUserList = await _invCategoryDB.GetUserNoAccessListForInventory(SelectedInvCategories.Category);
                    UserList = new ObservableCollection<string>(sortedUserList);

                }
                else
                {
                    EnableCategorySecurityChecked = false;
                    UserList = new ObservableCollection<string>(UserListCopy);
                }

            }
            // Raised only if the view has subscribed. The form opens after all the awaits above
            // have completed.
            if (EventOpenAddEditCategoriesForm != null)
            {
                EventOpenAddEditCategoriesForm(IsCategoriesEdit);
            }
        }

        #region MethodForChart
        /// <summary>
        /// Fills the bar chart with monthly sales for the selected category between the shared
        /// fiscal dates; errors are shown, not rethrown.
        /// </summary>
        public async void ForChart()
        {
            try
            {
                // The date range comes from shared system variables: last year's start through the
                // end of the current year.
                List<DisplayTrendsEntity> lstStatisticsData = new List<DisplayTrendsEntity>(await _invCategoryDB.SelectJournalDateForInvCategories
                    (SelectedInvCategories.Category,mSysVariables.dteLYStarted,mSysVariables.dteCurrentYearEnds));
                ChartPointsBinding(lstStatisticsData);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        /// <summary>
        /// Turns each month's total into a labelled point on the current chart. XAxisValue ends up
        /// holding the label of the last point.
        /// </summary>
        private void ChartPointsBinding(List<DisplayTrendsEntity> trendsData)
        {
            try
            {
                foreach (DisplayTrendsEntity obj in trendsData)
                {
                    // An invalid month throws here. The catch then shows the error and skips the
                    // remaining rows, keeping points that were already added.
                    DateTime dateTimeStamp = new DateTime(obj.Year, obj.Month, 1);
                    // Builds the label from the month abbreviation and the last two digits of the
                    // year. For example, month 3 of a year ending in 24 gives "Mar 24" in English.
                    // A year with fewer than four digits makes Substring throw.
                    XAxisValue = dateTimeStamp.ToString("MMM") + " " + Convert.ToString(obj.Year).Substring(2, 2);
                    PointsCollectionBarChart.Add(new ChartPoint(XAxisValue, obj.TotalSales));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }
        #endregion

        /// <summary>
        /// Add-all moves every known user to the granted list. Otherwise only the selected user
        /// moves, and an empty or null selection does nothing.
        /// </summary>
        public void AddUser(bool isAddAll)
        {
            // If UserList is null, an add-all request falls through to the single-user branch.
            if (isAddAll && UserList != null)
            {
                // The granted list is rebuilt from the full copy, not from what is currently
                // available, so users already granted are not duplicated.
                SortedUserList = new ObservableCollection<string>(UserListCopy);
                UserList.Clear();
            }
            else
            {
                if (SelectedUser !=null && !string.IsNullOrEmpty(SelectedUser))
                {
                    SortedUserList.Add(SelectedUser);
                    UserList.Remove(SelectedUser);
                }
            }
            return;
        }

        /// <summary>
        /// The mirror of AddUser. Remove-all restores the full available list, and a single remove
        /// moves the selected granted user back. Then the OK rule is rechecked.
        /// </summary>
        public void RemoveUser(bool isRemoveAll)
        {
            if (isRemoveAll && SortedUserList != null)
            {
                UserList = new ObservableCollection<string>(UserListCopy);
                SortedUserList.Clear();
            }
            else
            {
                if (SelectedSortedUser != null && !string.IsNullOrEmpty(SelectedSortedUser))
                {
                    UserList.Add(SelectedSortedUser);
                    SortedUserList.Remove(SelectedSortedUser);
                }
            }
            OkButtonValidation();
        }

        /// <summary>
        /// OK requires a non-empty category name. If security is enabled, at least one granted user
        /// is also needed. For example, name "Tools" with security on and no users gives disabled,
        /// and the same name with security off gives enabled.
        /// </summary>
        public void OkButtonValidation()
        {
            if (EnableCategorySecurityChecked)
            {
                if (SortedUserList.Count == 0)
                {
                    IsOKButtonEnabled = false;
                    return;
                }
            }
            if (!string.IsNullOrEmpty(CategoryName))
            {
                IsOKButtonEnabled = true;
                return;
            }
            IsOKButtonEnabled = false;

        }

        /// <summary>
        /// Method for save Category
        /// </summary>
        public async void SaveCustomerCategory()
        {
            try
            {
                InvCategorySaveEntity invCategorySaveEntity = new InvCategorySaveEntity();
                // The category name travels in the Location field of the save entity.
                invCategorySaveEntity.Location = CategoryName;
                invCategorySaveEntity.Description = CategoryDescription;
                invCategorySaveEntity.InActive = IsInactiveChecked;
                invCategorySaveEntity.MinMarginPerc = MinMarginPerc;
                invCategorySaveEntity.IsUseMargin = IsMinMarginChecked;
                // Warning is sent as 0. Anything else, meaning authorize, is sent as 1.
                invCategorySaveEntity.AlertOnMinMarginPerc = MinMarginWarning ? 0 : 1;
                invCategorySaveEntity.IsEdit = IsEdit;
                if (IsEdit)
                {
                    // On edit, the name the record had before the form changes is sent, so the
                    // repository can find the row even after a rename.
                    invCategorySaveEntity.OldName = SelectedInvCategories.Category;
                }

                // Access rows are built only when security is enabled and there is at least one
                // granted user. Otherwise the list stays unset.
                if (EnableCategorySecurityChecked && SortedUserList != null && SortedUserList.Count > 0)
                {
                    invCategorySaveEntity.InvCatSecCustomList = new List<InvCatSecCustomEntity>();
                    foreach (string item in SortedUserList)
                    {
                        invCategorySaveEntity.InvCatSecCustomList.Add(new InvCatSecCustomEntity()
                        {
                            CatName = CategoryName,
                            UserName = item
                        });
                    }
                }
                await _invCategoryDB.InsertUpdateInvCategory(invCategorySaveEntity);
                // In VPN mode the list is not reloaded after saving.
                if (!mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm(true);
                }
                // Selects the saved category by name in the current list. RefreshForm above is
                // async void and is not awaited.
                DoSearch(CategoryName);
            }
            catch (Exception ex)
            {
                // On failure the form stays open. The close event is raised only after a save
                // without exception.
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            CloseAddEditInvCategoriesForm();
        }

        public void CloseAddEditInvCategoriesForm()
        {
            // Raises the close event so the view can hide the add/edit form.
            EventCloseAddEditInvCategoriesForm();
        }

        /// <summary>
        /// Method to filter the active and inactive record
        /// </summary>
        public void FilterActiveRecordClick(bool IsFirst = false)
        {
            // Every call except the first-load case flips between active-only and all categories.
            if (!IsFirst)
            {
                IsInactive = !IsInactive;
            }
            if (!IsInactive)
            {
                // With an empty copy the visible list is left unchanged.
                if (InvCategoriesCopy != null && InvCategoriesCopy.Count > 0)
                {
                    InvCategories = new ObservableCollection<InvCatEntity>(InvCategoriesCopy.Where(x => x.InActive == IsInactive));
                }
            }
            else
            {
                if (InvCategoriesCopy != null && InvCategoriesCopy.Count > 0)
                {
                    InvCategories = new ObservableCollection<InvCatEntity>(InvCategoriesCopy);
                }
            }
        }

        public void SearchClick()
        {
            DoSearch();
        }

        /// <summary>
        /// Method to search
        /// </summary>
        public void DoSearch(string searchText = "")
        {
            if (!string.IsNullOrEmpty(SearchText) || !string.IsNullOrEmpty(searchText))
            {
                string search = string.Empty;
                if (!string.IsNullOrEmpty(searchText))
                {
                    search = searchText;
                }
                else
                {
                    search = SearchText;
                }
                search = search.ToLower();
                if (InvCategories != null && InvCategories.Count > 0 && !string.IsNullOrEmpty(search))
                {
                    if (IsInactive)
                    {
                        // In all-records mode any matching row can be selected. Without a match,
                        // the selection becomes null.
                        SelectedInvCategories = new ObservableCollection<InvCatEntity>(InvCategories.Where(t => t.Category.ToLower().Contains(search)
                        || t.Description.ToLower().Contains(search))).FirstOrDefault();
                        return;
                    }
                    // In active-only mode, inactive rows are excluded before matching, so a hidden
                    // category is never selected.
                    SelectedInvCategories = new ObservableCollection<InvCatEntity>(InvCategories.Where(x => x.InActive == IsInactive).Where(t => t.Category.ToLower().Contains(search)
                        || t.Description.ToLower().Contains(search))).FirstOrDefault();
                    return;
                }
            }
            else
            {
                // Clearing the search rebuilds the visible list the same way
                // FilterActiveRecordClick does, without toggling the mode.
                if (!IsInactive)
                {
                    if (InvCategoriesCopy != null && InvCategoriesCopy.Count > 0)
                    {
                        InvCategories = new ObservableCollection<InvCatEntity>(InvCategoriesCopy.Where(x => x.InActive == IsInactive));
                    }
                }
                else
                {
                    if (InvCategoriesCopy != null && InvCategoriesCopy.Count > 0)
                    {
                        InvCategories = new ObservableCollection<InvCatEntity>(InvCategoriesCopy);
                    }
                }
            }
        }

        public async void DeleteInventoryCategoriesClick()
        {
            try
            {
                // With no selection, an empty name is passed to the repository.
                await _invCategoryDB.DeleteInvCategory(SelectedInvCategories != null ? SelectedInvCategories.Category : string.Empty);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs whether the delete succeeded or failed, so the list always reflects the
                // database afterwards.
                RefreshForm(true);
            }
        }

        public void DeleteInventoryCategory()
        {
            // Only a Yes answer leads to the delete. Any other answer does nothing.
            if (System.Windows.MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                DeleteInventoryCategoriesClick();
            }
        }
        #region UsersList

        /// <summary>
        /// Get UserList
        /// </summary>
        public async Task GetUserList()
        {
            // User names come from the customer categories repository and are kept as the master
            // copy.
            var lstUsers = await _customerCategoriesDB.GetUserList();
            UserListCopy = new List<string>(lstUsers);
        }
        #endregion

        public void ClearForm()
        {
            CategoryDescription = CategoryName = SelectedUser = SelectedSortedUser = string.Empty;
            // Chained assignments run right to left, so IsMinMarginChecked is cleared first, which
            // zeroes MinMarginPerc. EnableCategorySecurityChecked is cleared last, and its setter
            // revalidates OK.
            EnableCategorySecurityChecked = IsChartVisible = IsEnableCategorySecurity = MinMarginAuthorize = IsMinMarginChecked = false;
            MinMarginWarning = true;
            MinMarginPerc = 0;
            // The lists are cleared in place rather than replaced, so views bound to these
            // instances see the change.
            if (UserList != null)
            {
                UserList.Clear();
            }
            if (SortedUserList != null)
            {
                SortedUserList.Clear();
            }
        }
        #endregion

    }
}
