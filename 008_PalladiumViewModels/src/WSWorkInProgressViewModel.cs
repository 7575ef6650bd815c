/*
 * Drives a workshop jobs-in-progress report screen. It loads four filter lists from two
 * repositories: inventory items, customers or owners, technicians, and jobs with the in-progress
 * status. It also keeps the user's selection for each list and turns those selections into one
 * report query. The Refresh methods reload a list from its search text, inactive toggle and mode
 * flags. The GroupChanged handlers ask the view to unselect, keep only the chosen mode flag and
 * reload, and GoodToGo recomputes whether OK is enabled after each load or selection change.
 * OKClick joins the selections into comma-separated strings, fetches rows, fills a summary or
 * detail dataset and report, then raises EventOpenActiveReportView.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using Palladium.Common;
using Enums = Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using Palladium.Entities.Workshop;
using Palladium.Report.CS.Datasets.Workshop;
using Palladium.Report.CS.Reports.Workshop;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Every property setter raises change notification through RaisePropertyChanged, so bindings
    /// follow each assignment, including the whole-collection replacements made by the Refresh
    /// methods.
    /// </summary>
    public class WSWorkInProgressViewModel : BaseViewModel
    {

        #region Public Variables

        /// <summary>
        /// Summary report instance. OKClick creates a new one on each summary run and fills it
        /// before raising EventOpenActiveReportView. A detail run leaves whatever instance an
        /// earlier summary run put here.
        /// </summary>
        public arWorkshopWIP ARWorkshopWIP;
        /// <summary>
        /// Detail report counterpart, assigned only when IsSummaryChecked is false at OK time.
        /// </summary>
        public arWorkshopWIPDetailReport ARWorkshopWIPDetailReport;

        /// <summary>
        /// Chooses between summary and detail output. It is passed to the report query and decides
        /// which dataset and report OKClick fills. The constructor starts it as true.
        /// </summary>
        private bool _isSummaryChecked;
        public bool IsSummaryChecked
        {
            get { return _isSummaryChecked; }
            set
            {
                _isSummaryChecked = value;
                RaisePropertyChanged(() => IsSummaryChecked);
            }
        }

        public PageDocument report;

        #endregion

        #region Private Variables

        /// <summary>
        /// Source of the item, technician and job lists and of the report rows themselves.
        /// </summary>
        private WSWorkInProgressReportDB _WSWorkInProgressReportDB;
        /// <summary>
        /// Used only for the customer and owner lists.
        /// </summary>
        private JobProfitabilityReportDB _jobProfitabilityReportDB;

        private bool _isReportOKButtonEnable;

        /// <summary>
        /// Rows returned by the latest OKClick query, rebuilt on every run.
        /// </summary>
        private ObservableCollection<WorkshopWIPReportEntity> _workInProgressReportDataList;

        #endregion

        #region Item Property

        /// <summary>
        /// Holds the item group's mode flags (Assets, Category, AccountSets, Items, Service,
        /// Buyout, All). ItemGroupChangedClick clears every flag but the chosen one and maps that
        /// one to _filterItem.
        /// </summary>
        private SelectionControlItemsEntity _itemsEntity;
        public SelectionControlItemsEntity ItemsEntity
        {
            get { return _itemsEntity; }
            set
            {
                _itemsEntity = value;
                RaisePropertyChanged(() => ItemsEntity);
            }
        }

        private bool _isEnabledInactiveItem = true;

        private bool _isEnabledSelectAllBtnItem = true;
        public bool IsEnabledSelectAllBtnItem
        {
            get { return _isEnabledSelectAllBtnItem; }
            set
            {
                _isEnabledSelectAllBtnItem = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnItem);
            }
        }

        private bool _isCheckedInactiveItem;

        private bool _isEnabledItemGrid;
        public bool IsEnabledItemGrid
        {
            get { return _isEnabledItemGrid; }
            set
            {
                _isEnabledItemGrid = value;
                RaisePropertyChanged(() => IsEnabledItemGrid);
            }
        }
        private ObservableCollection<InventoryFilterReportEntity> _itemEntities;
        public ObservableCollection<InventoryFilterReportEntity> ItemEntities
        {
            get { return _itemEntities; }
            set
            {
                _itemEntities = value;
                RaisePropertyChanged(() => ItemEntities);
            }
        }
        private ObservableCollection<InventoryFilterReportEntity> _selectedItemEntity;
        public ObservableCollection<InventoryFilterReportEntity> SelectedItemEntity
        {
            get { return _selectedItemEntity; }
            set
            {
                _selectedItemEntity = value;
                RaisePropertyChanged(() => SelectedItemEntity);
            }
        }
        /// <summary>
        /// Starts as an empty string, while the customer, technician and job search texts start
        /// null. Their refresh methods treat null and blank alike.
        /// </summary>
        private string _searchTextItem = string.Empty;
        public string SearchTextItem
        {
            get { return _searchTextItem; }
            set
            {
                // Each assignment starts a new item reload. The reload is async void and not
                // awaited, so the setter returns before the list is replaced.
                _searchTextItem = value;
                RefreshFormItem();
                RaisePropertyChanged(() => SearchTextItem);
            }
        }

        public bool IsCheckedInactiveItem
        {
            get { return _isCheckedInactiveItem; }
            set
            {
                _isCheckedInactiveItem = value;
                RaisePropertyChanged(() => IsCheckedInactiveItem);
                RefreshFormItem();
            }
        }
        /// <summary>
        /// Item filter sent both to LoadItems and to the report query. Only ItemGroupChangedClick
        /// assigns it, so until the first group change it holds the enum's default value.
        /// </summary>
        private Enums.FilterItemsEnum _filterItem;

        private bool _isGLNumberVisible = true;

        private bool _isDescriptionVisible = true;

        private bool _isCategoryVisible;

        private bool _isPartNumberVisible;

        private bool _isAcctSetVisible;

        public bool IsEnabledInactiveItem
        {
            get { return _isEnabledInactiveItem; }
            set
            {
                _isEnabledInactiveItem = value;
                RaisePropertyChanged(() => IsEnabledInactiveItem);
            }
        }

        private bool _isTypeVisible;
        public bool IsTypeVisible
        {
            get { return _isTypeVisible; }
            set
            {
                _isTypeVisible = value;
                RaisePropertyChanged(() => IsTypeVisible);
            }
        }
        #endregion

        #region Customer Property

        /// <summary>
        /// Mode flags for the customer/owner group (IsSearch, IsSelected, IsAll). The same flags
        /// govern whichever of the two lists IsFilterbyOwner picks.
        /// </summary>
        private SelectionControlEntity _customersEntity;
        public SelectionControlEntity CustomersEntity
        {
            get { return _customersEntity; }
            set
            {
                _customersEntity = value;
                RaisePropertyChanged(() => CustomersEntity);
            }
        }

        private bool _isEnabledInactiveCustomer = true;

        private bool _isEnabledSelectAllBtnCustomer = true;
        public bool IsEnabledSelectAllBtnCustomer
        {
            get { return _isEnabledSelectAllBtnCustomer; }
            set
            {
                _isEnabledSelectAllBtnCustomer = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnCustomer);
            }
        }

        private bool _isCheckedInactiveCustomer;

        private bool _isEnabledCustomerGrid;
        public bool IsEnabledCustomerGrid
        {
            get { return _isEnabledCustomerGrid; }
            set
            {
                _isEnabledCustomerGrid = value;
                RaisePropertyChanged(() => IsEnabledCustomerGrid);
            }
        }

        private ObservableCollection<CustomerEntity> _customerEntities;
        public ObservableCollection<CustomerEntity> CustomerEntities
        {
            get { return _customerEntities; }
            set
            {
                _customerEntities = value;
                RaisePropertyChanged(() => CustomerEntities);
            }
        }

        private ObservableCollection<CustomerEntity> _selectedCustomerEntity;
        public ObservableCollection<CustomerEntity> SelectedCustomerEntity
        {
            get { return _selectedCustomerEntity; }
            set
            {
                _selectedCustomerEntity = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
            }
        }

        /// <summary>
        /// Starts null. In search mode RefreshFormCustomer stops early while this is null or blank.
        /// </summary>
        private string _searchTextCustomer;
        public string SearchTextCustomer
        {
            get { return _searchTextCustomer; }
            set
            {
                _searchTextCustomer = value;
                RefreshFormCustomer();
                RaisePropertyChanged(() => SearchTextCustomer);
            }
        }

        private bool _isEnabledSearchTextCustomer;
        public bool IsEnabledSearchTextCustomer
        {
            get { return _isEnabledSearchTextCustomer; }
            set
            {
                _isEnabledSearchTextCustomer = value;
                RaisePropertyChanged(() => IsEnabledSearchTextCustomer);
            }
        }

        public bool IsCheckedInactiveCustomer
        {
            get { return _isCheckedInactiveCustomer; }
            set
            {
                _isCheckedInactiveCustomer = value;
                RaisePropertyChanged(() => IsCheckedInactiveCustomer);
                RefreshFormCustomer();
            }
        }

        public bool IsEnabledInactiveCustomer
        {
            get { return _isEnabledInactiveCustomer; }
            set
            {
                _isEnabledInactiveCustomer = value;
                RaisePropertyChanged(() => IsEnabledInactiveCustomer);
            }
        }

        private ObservableCollection<OwnerEntity> _ownerEntities;
        public ObservableCollection<OwnerEntity> OwnerEntities
        {
            get { return _ownerEntities; }
            set
            {
                _ownerEntities = value;
                RaisePropertyChanged(() => OwnerEntities);
            }
        }

        private ObservableCollection<OwnerEntity> _selectedOwnerEntity;
        public ObservableCollection<OwnerEntity> SelectedOwnerEntity
        {
            get { return _selectedOwnerEntity; }
            set
            {
                _selectedOwnerEntity = value;
                RaisePropertyChanged(() => SelectedOwnerEntity);
            }
        }

        private bool _isEnabledOwnerGrid;
        public bool IsEnabledOwnerGrid
        {
            get { return _isEnabledOwnerGrid; }
            set
            {
                _isEnabledOwnerGrid = value;
                RaisePropertyChanged(() => IsEnabledOwnerGrid);
            }
        }

        /// <summary>
        /// A new list is built on every read. Index 0 stands for the customer list and index 1 for
        /// the owner list. The setter below compares the chosen value by string equality against
        /// index 1.
        /// </summary>
        public List<string> OwnerCustomerComboList
        {
            get { return new List<string> { "Customers", "Owners" }; }
        }

        private string _selectedOwnerCustomerComboitem;
        public string SelectedOwnerCustomerComboitem
        {
            get { return _selectedOwnerCustomerComboitem; }
            set
            {
                _selectedOwnerCustomerComboitem = value;
                RaisePropertyChanged(() => SelectedOwnerCustomerComboitem);
                // The owner flag is set before reloading because RefreshFormCustomer reads
                // IsFilterbyOwner to pick LoadOwners or LoadCustomers. Any value other than
                // "Owners", null included, selects customers.
                IsFilterbyOwner = value == OwnerCustomerComboList[1];
                RefreshFormCustomer();
            }
        }

        private bool _isFilterbyOwner;
        public bool IsFilterbyOwner
        {
            get { return _isFilterbyOwner; }
            set
            {
                _isFilterbyOwner = value;
                RaisePropertyChanged(() => IsFilterbyOwner);
            }
        }
        #endregion

        #region Technician Property

        /// <summary>
        /// Mode flags for the technician group, handled the same way as the customer flags.
        /// </summary>
        private SelectionControlEntity _techniciansEntity;
        public SelectionControlEntity TechniciansEntity
        {
            get { return _techniciansEntity; }
            set
            {
                _techniciansEntity = value;
                RaisePropertyChanged(() => TechniciansEntity);
            }
        }

        private bool _isEnabledInactiveTechnician = true;

        private bool _isEnabledSelectAllBtnTechnician = true;
        public bool IsEnabledSelectAllBtnTechnician
        {
            get { return _isEnabledSelectAllBtnTechnician; }
            set
            {
                _isEnabledSelectAllBtnTechnician = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnTechnician);
            }
        }

        private bool _isCheckedInactiveTechnician;

        private bool _isEnabledTechnicianGrid;
        public bool IsEnabledTechnicianGrid
        {
            get { return _isEnabledTechnicianGrid; }
            set
            {
                _isEnabledTechnicianGrid = value;
                RaisePropertyChanged(() => IsEnabledTechnicianGrid);
            }
        }
        /// <summary>
        /// Technician list. After each load that gets past the search-text check, it also holds a
        /// placeholder entry at index 0.
        /// </summary>
        private ObservableCollection<SalesPersonEntity> _technicianEntities;
        public ObservableCollection<SalesPersonEntity> TechnicianEntities
        {
            get { return _technicianEntities; }
            set
            {
                _technicianEntities = value;
                RaisePropertyChanged(() => TechnicianEntities);
            }
        }
        private ObservableCollection<SalesPersonEntity> _selectedTechnicianEntity;
        public ObservableCollection<SalesPersonEntity> SelectedTechnicianEntity
        {
            get { return _selectedTechnicianEntity; }
            set
            {
                _selectedTechnicianEntity = value;
                RaisePropertyChanged(() => SelectedTechnicianEntity);
            }
        }

        private string _searchTextTechnician;
        public string SearchTextTechnician
        {
            get { return _searchTextTechnician; }
            set
            {
                _searchTextTechnician = value;
                RefreshFormTechnician();
                RaisePropertyChanged(() => SearchTextTechnician);
            }
        }

        private bool _isEnabledSearchTextTechnician;
        public bool IsEnabledSearchTextTechnician
        {
            get { return _isEnabledSearchTextTechnician; }
            set
            {
                _isEnabledSearchTextTechnician = value;
                RaisePropertyChanged(() => IsEnabledSearchTextTechnician);
            }
        }

        public bool IsCheckedInactiveTechnician
        {
            get { return _isCheckedInactiveTechnician; }
            set
            {
                _isCheckedInactiveTechnician = value;
                RaisePropertyChanged(() => IsCheckedInactiveTechnician);
                RefreshFormTechnician();
            }
        }

        public bool IsEnabledInactiveTechnician
        {
            get { return _isEnabledInactiveTechnician; }
            set
            {
                _isEnabledInactiveTechnician = value;
                RaisePropertyChanged(() => IsEnabledInactiveTechnician);
            }
        }
        #endregion

        #region Job Property

        /// <summary>
        /// Job mode flags. Jobs have no inactive toggle, so the search mode and the in-progress
        /// status filter in RefreshFormJob are the only narrowing.
        /// </summary>
        private SelectionControlEntity _jobsEntity;
        public SelectionControlEntity JobsEntity
        {
            get { return _jobsEntity; }
            set
            {
                _jobsEntity = value;
                RaisePropertyChanged(() => JobsEntity);
            }
        }

        private bool _isEnabledSelectAllBtnJob = true;
        public bool IsEnabledSelectAllBtnJob
        {
            get { return _isEnabledSelectAllBtnJob; }
            set
            {
                _isEnabledSelectAllBtnJob = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnJob);
            }
        }

        private bool _isEnabledJobGrid;
        public bool IsEnabledJobGrid
        {
            get { return _isEnabledJobGrid; }
            set
            {
                _isEnabledJobGrid = value;
                RaisePropertyChanged(() => IsEnabledJobGrid);
            }
        }
        private ObservableCollection<ProcessDocEntity> _jobEntities;
        public ObservableCollection<ProcessDocEntity> JobEntities
        {
            get { return _jobEntities; }
            set
            {
                _jobEntities = value;
                RaisePropertyChanged(() => JobEntities);
            }
        }
        private ObservableCollection<ProcessDocEntity> _selectedJobEntity;
        public ObservableCollection<ProcessDocEntity> SelectedJobEntity
        {
            get { return _selectedJobEntity; }
            set
            {
                _selectedJobEntity = value;
                RaisePropertyChanged(() => SelectedJobEntity);
            }
        }

        private string _searchTextJob;
        public string SearchTextJob
        {
            get { return _searchTextJob; }
            set
            {
                _searchTextJob = value;
                RefreshFormJob();
                RaisePropertyChanged(() => SearchTextJob);
            }
        }

        private bool _isEnabledSearchTextJob;
        public bool IsEnabledSearchTextJob
        {
            get { return _isEnabledSearchTextJob; }
            set
            {
                _isEnabledSearchTextJob = value;
                RaisePropertyChanged(() => IsEnabledSearchTextJob);
            }
        }

        #endregion

        #region Report Property

        public bool IsReportOKButtonEnable
        {
            get { return _isReportOKButtonEnable; }
            set
            {
                _isReportOKButtonEnable = value;
                RaisePropertyChanged(() => IsReportOKButtonEnable);
            }
        }

        /// <summary>
        /// Start and finish bound the report query and appear in the report title. The constructor
        /// sets both to the session date.
        /// </summary>
        private DateTime _startDate;
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }


        private DateTime _finishDate;
        public DateTime FinishDate
        {
            get { return _finishDate; }
            set
            {
                _finishDate = value;
                RaisePropertyChanged(() => FinishDate);
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// Each command wraps the private handler of the same purpose with no CanExecute check. The
        /// OK button's enabled state is carried separately by IsReportOKButtonEnable.
        /// </summary>
        public RelayCommand ItemsGroupChangedCommand { get; set; }
        public RelayCommand SelectAllItemCommand { get; set; }
        public RelayCommand CustomerGroupChangedCommand { get; set; }
        public RelayCommand SelectAllCustomerCommand { get; set; }
        public RelayCommand TechnicianGroupChangedCommand { get; set; }
        public RelayCommand SelectAllTechnicianCommand { get; set; }
        public RelayCommand JobGroupChangedCommand { get; set; }
        public RelayCommand SelectAllJobCommand { get; set; }
        public RelayCommand GridSelectionChangedCommand { get; set; }
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand CloseReportCommand { get; set; }

        #endregion

        #region Events

        /// <summary>
        /// Raised by ItemGroupChangedClick so the view can react to a mode change. This class does
        /// not clear SelectedItemEntity itself when raising it.
        /// </summary>
        public event DlgtUnSelectAllItems EventUnSelectAllItems;

        /// <summary>
        /// The handler receives the current list count and answers true to select everything or
        /// false to clear the selection. With no handler attached, SelectAllItemClick selects
        /// everything.
        /// </summary>
        public event DlgtSelectAllItems EventSelectAllItems;

        public event DlgtUnSelectAllCustomers EventUnSelectAllCustomers;

        public event DlgtSelectAllCustomers EventSelectAllCustomers;

        public event DlgtUnSelectAllOwners EventUnSelectAllOwners;

        public event DlgtSelectAllOwners EventSelectAllOwners;

        public event DlgtUnSelectAllTechnicians EventUnSelectAllTechnicians;

        public event DlgtSelectAllTechnicians EventSelectAllTechnicians;

        public event DlgtUnSelectAllJobs EventUnSelectAllJobs;

        public event DlgtSelectAllJobs EventSelectAllJobs;

        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// Raised at the end of a successful OKClick, after ARWorkshopWIP or
        /// ARWorkshopWIPDetailReport has been filled.
        /// </summary>
        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        #endregion

        #region Constructor

        /// <summary>
        /// Repositories and collections are created before any Refresh call, because the refresh
        /// methods clear these collections and call the repositories. Each group then gets its
        /// default mode and a first load. The loads are async void and not awaited, so they finish
        /// after the constructor returns.
        /// </summary>
        public WSWorkInProgressViewModel()
        {
            _WSWorkInProgressReportDB = new WSWorkInProgressReportDB();
	        _jobProfitabilityReportDB = new JobProfitabilityReportDB();

            ItemsEntity = new SelectionControlItemsEntity();
            ItemEntities = new ObservableCollection<InventoryFilterReportEntity>();
            SelectedItemEntity = new ObservableCollection<InventoryFilterReportEntity>();

            CustomersEntity = new SelectionControlEntity();
            CustomerEntities = new ObservableCollection<CustomerEntity>();
            SelectedCustomerEntity = new ObservableCollection<CustomerEntity>();
            OwnerEntities = new ObservableCollection<OwnerEntity>();
            SelectedOwnerEntity = new ObservableCollection<OwnerEntity>();

            TechniciansEntity = new SelectionControlEntity();
            TechnicianEntities = new ObservableCollection<SalesPersonEntity>();
            SelectedTechnicianEntity = new ObservableCollection<SalesPersonEntity>();

            JobsEntity = new SelectionControlEntity();
            JobEntities = new ObservableCollection<ProcessDocEntity>();
            SelectedJobEntity = new ObservableCollection<ProcessDocEntity>();

            ItemsGroupChangedCommand = new RelayCommand(ItemGroupChangedClick);
            SelectAllItemCommand = new RelayCommand(SelectAllItemClick);
            CustomerGroupChangedCommand = new RelayCommand(CustomerGroupChangedClick);
            SelectAllCustomerCommand = new RelayCommand(SelectAllCustomerClick);
            TechnicianGroupChangedCommand = new RelayCommand(TechnicianGroupChangedClick);
            SelectAllTechnicianCommand = new RelayCommand(SelectAllTechnicianClick);
            JobGroupChangedCommand = new RelayCommand(JobGroupChangedClick);
            SelectAllJobCommand = new RelayCommand(SelectAllJobClick);
            GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
            OKClickCommand = new RelayCommand(OKClick);
            CloseReportCommand = new RelayCommand(CloseReport);

	        // The report range defaults to a single day, the current session date.
	        StartDate = mSysVariables.dteSessionDate;
	        FinishDate = mSysVariables.dteSessionDate;

            IsSummaryChecked = true;
            // Marks Assets as the starting item mode. _filterItem is not assigned here, so the
            // first RefreshFormItem call passes the enum's default value.
            ItemsEntity.IsAssets = true;
            IsEnabledItemGrid = true;
			RefreshFormItem();

            CustomersEntity.IsSelected = true;
            IsEnabledCustomerGrid = true;
			IsEnabledOwnerGrid = true;
            // Assigning the combo item already runs RefreshFormCustomer through its setter, so the
            // explicit call below starts a second customer load.
            SelectedOwnerCustomerComboitem = OwnerCustomerComboList[0];
            RefreshFormCustomer();

            TechniciansEntity.IsSelected = true;
            IsEnabledTechnicianGrid = true;
            RefreshFormTechnician();

            JobsEntity.IsSelected = true;
            IsEnabledJobGrid = true;
            RefreshFormJob();
        }

        #endregion

        #region Item Methods

        /// <summary>
        /// Reloads the item list from the search text, inactive flag, item filter and current user
        /// name. The old list is emptied first, so bindings see an empty list during the load. It
        /// is then replaced by a new collection and GoodToGo rechecks the OK button. Exceptions are
        /// shown in an error dialog, since an async void method has no caller that could catch
        /// them.
        /// </summary>
        private async void RefreshFormItem()
        {
            try
            {
                if (ItemEntities != null)
                {
                    ItemEntities.Clear();
                }

                var items =
                    await
                        _WSWorkInProgressReportDB.LoadItems(SearchTextItem, IsCheckedInactiveItem,
                            _filterItem, CommonProperties.PL_oCurrentUser.UserName);
                ItemEntities = new ObservableCollection<InventoryFilterReportEntity>(items);

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Runs when the user picks another item mode. It re-enables the grid, select-all button
        /// and inactive toggle and raises the unselect event. It then turns off every flag but the
        /// chosen one, sets _filterItem and reloads. Items, Service, Buyout and All show the type
        /// column; Assets, Category and AccountSets hide it.
        /// </summary>
        private void ItemGroupChangedClick()
        {
            try
            {
	            //UnSelect everything
	            this.IsEnabledItemGrid = true;
	            this.IsEnabledSelectAllBtnItem = true;
	            this.IsEnabledInactiveItem = true;
	            if (EventUnSelectAllItems != null)
	            {
		            EventUnSelectAllItems();
	            }

	            // This check stands apart from the else-if chain below. After the Assets branch
	            // clears the other flags, none of the chain's conditions hold, so only one reload
	            // is started.
	            if (ItemsEntity.IsAssets)
                {
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = false;
                    _filterItem = Enums.FilterItemsEnum.Asset;
	                RefreshFormItem();
                }
                if (ItemsEntity.IsCategory)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = false;
                    _filterItem = Enums.FilterItemsEnum.Category;
	                RefreshFormItem();
                }
                else if (ItemsEntity.IsAccountSets)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = false;
                    _filterItem = Enums.FilterItemsEnum.AccountSets;
	                RefreshFormItem();
                }
                else if (ItemsEntity.IsItems)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = true;
                    _filterItem = Enums.FilterItemsEnum.Items;
	                RefreshFormItem();
                }
                else if (ItemsEntity.IsService)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = true;
                    _filterItem = Enums.FilterItemsEnum.Service;
	                RefreshFormItem();
                }
                else if (ItemsEntity.IsBuyout)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsAll = false;
                    IsTypeVisible = true;
                    _filterItem = Enums.FilterItemsEnum.Buyout;
	                RefreshFormItem();
                }
                else if (ItemsEntity.IsAll)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    // In All mode the item grid is disabled, but the select-all button and
                    // inactive toggle stay enabled and no select-all is run. GoodToGo accepts an
                    // empty item selection while IsAll is set.
                    IsEnabledItemGrid = false;
                    IsEnabledSelectAllBtnItem = true;
                    IsEnabledInactiveItem = true;
                    IsTypeVisible = true;
                    _filterItem = Enums.FilterItemsEnum.All;
	                RefreshFormItem();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Copies every loaded item into SelectedItemEntity, or empties it, depending on the view's
        /// answer. The selection collection is cleared and refilled rather than replaced, so
        /// anything holding the same instance sees the change.
        /// </summary>
        private void SelectAllItemClick()
        {
            try
            {
                // With an empty list there is nothing to select, so the method returns without
                // calling GoodToGo.
                if (ItemEntities != null && ItemEntities.Count == 0)
                {
                    return;
                }
                // Defaults to selecting everything when no view has subscribed to
                // EventSelectAllItems.
                bool allRecords = true;
                if (EventSelectAllItems != null)
                {
                    allRecords = EventSelectAllItems(ItemEntities.Count);
                }
                if (allRecords)
                {
                    SelectedItemEntity.Clear();
                    foreach (InventoryFilterReportEntity entity in ItemEntities)
                    {
                        SelectedItemEntity.Add(entity);
                    }
                }
                else
                {
                    SelectedItemEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion

        #region Customer Methods

        /// <summary>
        /// Reloads either owners or customers, chosen by IsFilterbyOwner, using the group's mode
        /// flags and inactive toggle. Both lists are cleared first, so after switching between
        /// customers and owners the list not being loaded stays empty.
        /// </summary>
        private async void RefreshFormCustomer()
        {
            try
            {
                string searchText = string.Empty;
                if (CustomerEntities != null)
                {
                    CustomerEntities.Clear();
                }

                if (OwnerEntities != null)
                {
                    OwnerEntities.Clear();
                }
                if (CustomersEntity.IsSearch)
                {
                    // In search mode, a null, empty or whitespace text ends the refresh with both
                    // lists empty and without updating the OK button.
                    if (string.IsNullOrEmpty(SearchTextCustomer) || string.IsNullOrWhiteSpace(SearchTextCustomer))
                    {
                        return;
                    }
                    // The search text is wrapped in % on both sides, so typing bolt sends %bolt%.
                    // The other modes send %% together with IsSearch false.
                    searchText = "%" + SearchTextCustomer + "%";
                }
                else
                {
                    searchText = "%%";
                }
                // The same IsSearch flag, pattern and inactive flag go to whichever loader is
                // chosen.
                if (IsFilterbyOwner)
                {
                    var customers = await _jobProfitabilityReportDB.LoadOwners(CustomersEntity.IsSearch,
                    searchText, IsCheckedInactiveCustomer);
                    OwnerEntities = new ObservableCollection<OwnerEntity>(customers);
                }
                else
                {
                    var customers = await _jobProfitabilityReportDB.LoadCustomers(CustomersEntity.IsSearch,
                    searchText, IsCheckedInactiveCustomer);
                    CustomerEntities = new ObservableCollection<CustomerEntity>(customers);
                }


                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Resets the customer and owner controls to enabled with the search box disabled, then
        /// raises the unselect event. It keeps only the chosen mode flag and reloads. Search mode
        /// enables the search box; All mode disables both grids, the select-all button and the
        /// inactive toggle.
        /// </summary>
        private void CustomerGroupChangedClick()
        {
            try
            {
                //UnSelect everything
                this.IsEnabledCustomerGrid = true;
                this.IsEnabledOwnerGrid = true;
                this.IsEnabledSelectAllBtnCustomer = true;
                this.IsEnabledInactiveCustomer = true;
                this.IsEnabledSearchTextCustomer = false;
                if (EventUnSelectAllCustomers != null)
                {
                    EventUnSelectAllCustomers();
                }

                if (CustomersEntity.IsSearch)
                {
                    CustomersEntity.IsAll = false;
                    CustomersEntity.IsSelected = false;
                    this.IsEnabledSearchTextCustomer = true;
                    RefreshFormCustomer();
                }
                else if (CustomersEntity.IsSelected)
                {
                    CustomersEntity.IsAll = false;
                    CustomersEntity.IsSearch = false;
                    RefreshFormCustomer();
                }
                else if (CustomersEntity.IsAll)
                {
                    CustomersEntity.IsSearch = false;
                    CustomersEntity.IsSelected = false;
                    IsEnabledCustomerGrid = false;
                    this.IsEnabledOwnerGrid = false;
                    IsEnabledSelectAllBtnCustomer = false;
                    IsEnabledInactiveCustomer = false;
                    // RefreshFormCustomer is not awaited, so SelectAllCustomerClick runs once the
                    // refresh reaches its first pending await. It works on whatever
                    // CustomerEntities or OwnerEntities hold at that moment. GoodToGo still
                    // enables OK in All mode, because it ignores an empty selection when IsAll is
                    // set.
                    RefreshFormCustomer();
                    SelectAllCustomerClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Works on the owner list and selection when IsFilterbyOwner is set, otherwise on the
        /// customer list, each with its own confirmation event. The other selection is left as it
        /// was.
        /// </summary>
        private void SelectAllCustomerClick()
        {
            try
            {
                if (IsFilterbyOwner)
                {
                    if (OwnerEntities != null && OwnerEntities.Count == 0)
                    {
                        return;
                    }
                    bool allRecords = true;
                    if (EventSelectAllOwners != null)
                    {
                        allRecords = EventSelectAllOwners(OwnerEntities.Count);
                    }
                    if (allRecords)
                    {
                        SelectedOwnerEntity.Clear();
                        foreach (OwnerEntity entity in OwnerEntities)
                        {
                            SelectedOwnerEntity.Add(entity);
                        }
                    }
                    else
                    {
                        SelectedOwnerEntity.Clear();
                    }
                }
                else
                {
                    if (CustomerEntities != null && CustomerEntities.Count == 0)
                    {
                        return;
                    }
                    bool allRecords = true;
                    if (EventSelectAllCustomers != null)
                    {
                        allRecords = EventSelectAllCustomers(CustomerEntities.Count);
                    }
                    if (allRecords)
                    {
                        SelectedCustomerEntity.Clear();
                        foreach (CustomerEntity entity in CustomerEntities)
                        {
                            SelectedCustomerEntity.Add(entity);
                        }
                    }
                    else
                    {
                        SelectedCustomerEntity.Clear();
                    }
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Technician Methods

        /// <summary>
        /// Loads technicians the way customers are loaded. It then inserts at the top a placeholder
        /// with SalesName &lt;&lt; No Technician &gt;&gt; and zero YTDSales, which OKClick turns
        /// into - None -. The placeholder is added after the load, so it appears even when a search
        /// matches no technician.
        /// </summary>
        private async void RefreshFormTechnician()
        {
            try
            {
                string searchText = string.Empty;
                if (TechnicianEntities != null)
                {
                    TechnicianEntities.Clear();
                }
                if (TechniciansEntity.IsSearch)
                {
                    // A blank search returns before the placeholder is inserted, leaving the list
                    // completely empty.
                    if (string.IsNullOrEmpty(SearchTextTechnician) || string.IsNullOrWhiteSpace(SearchTextTechnician))
                    {
                        return;
                    }
                    searchText = "%" + SearchTextTechnician + "%";
                }
                else
                {
                    searchText = "%%";
                }

                var technicians = await _WSWorkInProgressReportDB.LoadTechnicians(TechniciansEntity.IsSearch,
                    searchText, IsCheckedInactiveTechnician);
                TechnicianEntities = new ObservableCollection<SalesPersonEntity>(technicians);
                TechnicianEntities.Insert(0,
                    new SalesPersonEntity {SalesName = "<< No Technician >>", YTDSales = 0.00m});

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same mode handling as the customer group without an owner grid. All mode disables the
        /// grid, select-all button and inactive toggle, reloads and then runs select-all. The
        /// reload is not awaited here either.
        /// </summary>
        private void TechnicianGroupChangedClick()
        {
            try
            {
                //UnSelect everything
                this.IsEnabledTechnicianGrid = true;
                this.IsEnabledSelectAllBtnTechnician = true;
                this.IsEnabledInactiveTechnician = true;
                this.IsEnabledSearchTextTechnician = false;
                if (EventUnSelectAllTechnicians != null)
                {
                    EventUnSelectAllTechnicians();
                }

                if (TechniciansEntity.IsSearch)
                {
                    TechniciansEntity.IsAll = false;
                    TechniciansEntity.IsSelected = false;
                    this.IsEnabledSearchTextTechnician = true;
                    RefreshFormTechnician();
                }
                else if (TechniciansEntity.IsSelected)
                {
                    TechniciansEntity.IsAll = false;
                    TechniciansEntity.IsSearch = false;
                    RefreshFormTechnician();
                }
                else if (TechniciansEntity.IsAll)
                {
                    TechniciansEntity.IsSearch = false;
                    TechniciansEntity.IsSelected = false;
                    IsEnabledTechnicianGrid = false;
                    IsEnabledSelectAllBtnTechnician = false;
                    IsEnabledInactiveTechnician = false;
                    RefreshFormTechnician();
                    SelectAllTechnicianClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// The count passed to the view includes the placeholder row, so 12 loaded technicians are
        /// reported as 13.
        /// </summary>
        private void SelectAllTechnicianClick()
        {
            try
            {
                if (TechnicianEntities != null && TechnicianEntities.Count == 0)
                {
                    return;
                }
                bool allRecords = true;
                if (EventSelectAllTechnicians != null)
                {
                    allRecords = EventSelectAllTechnicians(TechnicianEntities.Count);
                }
                if (allRecords)
                {
                    SelectedTechnicianEntity.Clear();
                    foreach (SalesPersonEntity entity in TechnicianEntities)
                    {
                        SelectedTechnicianEntity.Add(entity);
                    }
                }
                else
                {
                    SelectedTechnicianEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Job Methods

        /// <summary>
        /// Loads jobs by search pattern, then keeps only those whose JobStatus equals the
        /// InProgress value. The filtered result replaces JobEntities as a new collection before
        /// GoodToGo runs.
        /// </summary>
        private async void RefreshFormJob()
        {
            try
            {
                string searchText = string.Empty;
                if (JobEntities != null)
                {
                    JobEntities.Clear();
                }

                if (JobsEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextJob) || string.IsNullOrWhiteSpace(SearchTextJob))
                    {
                        return;
                    }
                    searchText = "%" + SearchTextJob + "%";
                }
                else
                {
                    searchText = "%%";
                }
                var jobs = await _WSWorkInProgressReportDB.LoadJobs(JobsEntity.IsSearch,
                    searchText);
                JobEntities = new ObservableCollection<ProcessDocEntity>(jobs);

                #region Job Status Filter
                // The status filter runs in memory after the load, so a search whose matches are
                // all in another status ends with an empty grid.
                if (JobEntities != null && JobEntities.Count > 0)
                {
                    //Job Status filter for WIP - In Progress only.
                    JobEntities = new ObservableCollection<ProcessDocEntity>(JobEntities.Where(
                            je => je.JobStatus == (int)Enums.JobStatusEnum.InProgress));
                }
                #endregion

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Mirrors the technician mode handling for jobs, with no inactive toggle to enable or
        /// disable.
        /// </summary>
        private void JobGroupChangedClick()
        {
            try
            {
                //UnSelect everything
                this.IsEnabledJobGrid = true;
                this.IsEnabledSelectAllBtnJob = true;
                this.IsEnabledSearchTextJob = false;
                if (EventUnSelectAllJobs != null)
                {
                    EventUnSelectAllJobs();
                }

                if (JobsEntity.IsSearch)
                {
                    JobsEntity.IsAll = false;
                    JobsEntity.IsSelected = false;
                    this.IsEnabledSearchTextJob = true;
                    RefreshFormJob();
                }
                else if (JobsEntity.IsSelected)
                {
                    JobsEntity.IsAll = false;
                    JobsEntity.IsSearch = false;
                    RefreshFormJob();
                }
                else if (JobsEntity.IsAll)
                {
                    JobsEntity.IsSearch = false;
                    JobsEntity.IsSelected = false;
                    IsEnabledJobGrid = false;
                    IsEnabledSelectAllBtnJob = false;
                    RefreshFormJob();
                    SelectAllJobClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Selects or clears jobs after the view's confirmation. Because it copies from
        /// JobEntities, only jobs that passed the in-progress filter can be selected.
        /// </summary>
        private void SelectAllJobClick()
        {
            try
            {
                if (JobEntities != null && JobEntities.Count == 0)
                {
                    return;
                }
                bool allRecords = true;
                if (EventSelectAllJobs != null)
                {
                    allRecords = EventSelectAllJobs(JobEntities.Count);
                }
                if (allRecords)
                {
                    SelectedJobEntity.Clear();
                    foreach (ProcessDocEntity entity in JobEntities)
                    {
                        SelectedJobEntity.Add(entity);
                    }
                }
                else
                {
                    SelectedJobEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion


        #region Common Methods

        /// <summary>
        /// The view calls this whenever a grid selection changes, so the OK button state follows
        /// the selections.
        /// </summary>
        private void GridSelectionChangedClick()
        {
            GoodToGo();
        }

        /// <summary>
        /// Builds one comma-separated string per filter group, requests the report rows, fills the
        /// summary or detail dataset and report, then raises EventOpenActiveReportView. Any
        /// failure, the no-data case included, is shown in an error dialog and the report event is
        /// not raised.
        /// </summary>
        private async void OKClick()
        {
            try
            {
                // Item codes are joined with commas and the trailing comma is cut off: codes A1
                // and B2 give A1,B2, and then A1,B2. With nothing selected the string stays empty.
                var selectedItems = string.Empty;
                if (SelectedItemEntity != null && SelectedItemEntity.Count > 0)
                {
                    foreach (var entity in SelectedItemEntity)
                    {
                        selectedItems += entity.Code + ",";
                    }
                    selectedItems = selectedItems.Substring(0, selectedItems.Length - 1);
                }

                var selectedCustomers = string.Empty;
                // Owner names or customer names travel in the same parameter, depending on
                // IsFilterbyOwner. The flag itself is also passed to the query.
                if (IsFilterbyOwner)
                {
                    if (SelectedOwnerEntity != null && SelectedOwnerEntity.Count > 0)
                    {
                        foreach (var entity in SelectedOwnerEntity)
                        {
                            selectedCustomers += entity.OwnerName + ",";
                        }
                        selectedCustomers = selectedCustomers.Substring(0, selectedCustomers.Length - 1);
                    }
                }
                else
                {
                    if (SelectedCustomerEntity != null && SelectedCustomerEntity.Count > 0)
                    {
                        foreach (var entity in SelectedCustomerEntity)
                        {
                            selectedCustomers += entity.CustomerName + ",";
                        }
                        selectedCustomers = selectedCustomers.Substring(0, selectedCustomers.Length - 1);
                    }
                }

                var selectedTechnicians = string.Empty;
                if (SelectedTechnicianEntity != null && SelectedTechnicianEntity.Count > 0)
                {
                    foreach (var entity in SelectedTechnicianEntity)
                    {
                        // The placeholder row from RefreshFormTechnician is sent as - None -.
                        // Selecting it together with a technician named Tech A gives - None -,Tech
                        // A.
                        if (entity.SalesName.Contains("<< No Technician >>"))
                        {
                            selectedTechnicians += "- None -,";
                        }
                        else
                        {
                            selectedTechnicians += entity.SalesName + ",";
                        }
                    }
                    selectedTechnicians = selectedTechnicians.Substring(0, selectedTechnicians.Length - 1);
                }

                // Jobs are sent by ProcessDocID rather than by a display name.
                var selectedJobs = string.Empty;
                if (SelectedJobEntity != null && SelectedJobEntity.Count > 0)
                {
                    foreach (var entity in SelectedJobEntity)
                    {
                        selectedJobs += entity.ProcessDocID + ",";
                    }
                    selectedJobs = selectedJobs.Substring(0, selectedJobs.Length - 1);
                }

                _workInProgressReportDataList = new ObservableCollection<WorkshopWIPReportEntity>();

                // The query receives the four selection strings, the summary flag, the date range,
                // the item filter from the last group change, and the owner flag.
                var wip = await _WSWorkInProgressReportDB.GetWSWorkInprogressReportData(selectedItems, selectedCustomers,
                    selectedTechnicians, selectedJobs, IsSummaryChecked, StartDate, FinishDate, _filterItem, IsFilterbyOwner);
                _workInProgressReportDataList = new ObservableCollection<WorkshopWIPReportEntity>(wip);

                dsWorkInProgress dsWorkInProgress = new dsWorkInProgress();
                dsWorkInProgressDetail dsWorkInProgressDetail = new dsWorkInProgressDetail();

                // An empty result throws NoDataFoundException. The catch below shows it in an
                // error dialog, so no report is built or opened.
                if(_workInProgressReportDataList == null || _workInProgressReportDataList.Count == 0)
                {
                    throw new Palladium.Common.Helpers.NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }

                // Summary rows omit WIPNumber, which the detail branch adds. Dates use the short
                // date pattern d of the current culture, and the item type code goes through
                // GetItemTypeDiscription.
                if (IsSummaryChecked)
                {
                    foreach (var entity in _workInProgressReportDataList)
                    {
                        DataRow newRow = dsWorkInProgress.Tables[0].Rows.Add();

                        newRow["JournalDate"] = entity.JournalDate.ToString("d");
                        newRow["JobNumber"] = entity.JobNumber;
                        newRow["PartNumber"] = entity.PartNumber;
                        newRow["Description"] = entity.Description;
                        newRow["Type"] = CommonFunctions.GetItemTypeDiscription(entity.Type);
                        newRow["JobQty"] = entity.JobQty;
                        newRow["IssuedQty"] = entity.IssuedQty;
                        newRow["IssuedAmount"] = entity.IssuedAmount;
                    }
                }
                else
                {
                    foreach (var entity in _workInProgressReportDataList)
                    {
                        DataRow newRow = dsWorkInProgressDetail.Tables[0].Rows.Add();

                        newRow["JournalDate"] = entity.JournalDate.ToString("d");
                        newRow["JobNumber"] = entity.JobNumber;
                        newRow["WIPNumber"] = entity.WIPNumber;
                        newRow["PartNumber"] = entity.PartNumber;
                        newRow["Description"] = entity.Description;
                        newRow["Type"] = CommonFunctions.GetItemTypeDiscription(entity.Type);
                        newRow["JobQty"] = entity.JobQty;
                        newRow["IssuedQty"] = entity.IssuedQty;
                        newRow["IssuedAmount"] = entity.IssuedAmount;
                    }
                    
                }


				// Only the report matching IsSummaryChecked is recreated. Its company name, footer
				// and title, which holds both dates in short form, are set. The filled dataset is
				// then merged into the report's own dataset.
				if (IsSummaryChecked)
				{
					ARWorkshopWIP = new arWorkshopWIP();
					ARWorkshopWIP.CoName.Value = mSysVariables.PL_CurrentCompanyName;
					ARWorkshopWIP.ReportFooter.Value = SystemVariables.PL_ReportFooter;
					ARWorkshopWIP.ReportTitle.Value = "Jobs In Progress Summary Report " + StartDate.ToString("d") + " To " +
					                               FinishDate.ToString("d");
					ARWorkshopWIP.dsWorkInProgress2.Merge(dsWorkInProgress);
				}
				else
				{
					ARWorkshopWIPDetailReport = new arWorkshopWIPDetailReport();
					ARWorkshopWIPDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
					ARWorkshopWIPDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
					ARWorkshopWIPDetailReport.ReportTitle.Value = "Jobs In Progress Detail Report " + StartDate.ToString("d") + " To " +
					                                              FinishDate.ToString("d");
					ARWorkshopWIPDetailReport.dsWorkInProgressDetail2.Merge(dsWorkInProgressDetail);
				}

				// The view is told to open the report only after the report field is fully set up.
				if (EventOpenActiveReportView != null) { EventOpenActiveReportView(); }

			}
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Public, so the view can call it directly as well as through CloseReportCommand. It does
        /// nothing when no handler is attached.
        /// </summary>
        public void CloseReport()
        {
            if (EventCloseForm != null) { EventCloseForm(); }
        }

        /// <summary>
        /// Enables OK only when each of the four groups either has at least one selected entry or
        /// is in All mode.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                // The customer clause checks the owner selection when IsFilterbyOwner is set and
                // the customer selection otherwise, both against CustomersEntity.IsAll. Example:
                // items in All with none selected, one customer, one technician, and no job
                // selected in Selected mode make the job clause true, so OK is disabled. A null
                // selection collection counts as satisfied.
                if ((SelectedItemEntity != null && SelectedItemEntity.Count == 0 && !ItemsEntity.IsAll) ||
                    (!IsFilterbyOwner && (SelectedCustomerEntity != null && SelectedCustomerEntity.Count == 0 && !CustomersEntity.IsAll)) ||
                    (IsFilterbyOwner && (SelectedOwnerEntity != null && SelectedOwnerEntity.Count == 0 && !CustomersEntity.IsAll)) ||
                    (SelectedTechnicianEntity != null && SelectedTechnicianEntity.Count == 0 && !TechniciansEntity.IsAll) ||
                    (SelectedJobEntity != null && SelectedJobEntity.Count == 0 && !JobsEntity.IsAll))
                {
                    IsReportOKButtonEnable = false;
                }
                else
                {
                    IsReportOKButtonEnable = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion


        /// <summary>
        /// Handlers for the unselect events take no arguments and return nothing.
        /// </summary>
        public delegate void DlgtUnSelectAllItems();
        /// <summary>
        /// Select-all handlers get the list size as a long and return true to select every row or
        /// false to clear the selection.
        /// </summary>
        public delegate bool DlgtSelectAllItems(long ItemCount);
        public delegate void DlgtUnSelectAllCustomers();
        public delegate bool DlgtSelectAllCustomers(long customerCount);
        public delegate void DlgtUnSelectAllOwners();
        public delegate bool DlgtSelectAllOwners(long ownerCount);
        public delegate void DlgtUnSelectAllTechnicians();
        public delegate bool DlgtSelectAllTechnicians(long technicianCount);
        public delegate void DlgtUnSelectAllJobs();
        public delegate bool DlgtSelectAllJobs(long jobCount);
        /// <summary>
        /// Close and open-report handlers carry no data; the report itself is left in ARWorkshopWIP
        /// or ARWorkshopWIPDetailReport.
        /// </summary>
        public delegate void DlgtCloseForm();
        public delegate void DlgtOpenActiveReportView();
    }
}
