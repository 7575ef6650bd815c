/*
 * Backs a workshop job-history report form. It keeps filter state for serviceable items and for
 * customers or owners, loads the pickable lists from WSJobHistoryDB, and builds one of two report
 * objects from the returned rows. Group commands and filter setters call the asynchronous refresh
 * methods, which reload a list, reapply select-all when the group is in 'all' mode, and then call
 * GoodToGo to decide whether OK is enabled. Selection lives in the Selected... collections, which
 * the view fills and which select-all rewrites after asking the view through the select events.
 * OKClick joins the selections into comma lists, fetches report data for the date range, fills a
 * dsJobHistory table, merges it into the summary or detail report and raises
 * EventOpenActiveReportViewer.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.Report.CS.Reports.Workshop;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Windows.Forms;

namespace Palladium.ViewModels
{
	public class WSJobHistoryViewModel : BaseViewModel
	{
        /// <summary>
        /// Handler type for EventUnSelectAllServiceableItems, raised by
        /// ServiceableItemGroupChangedClick before the mode branch runs so the view can clear its
        /// grid selection.
        /// </summary>
        public delegate void DlgtUnSelectAllServiceableItems();
        /// <summary>
        /// The select-all delegates return the view's decision. True fills the selected collection
        /// with every loaded entry and false clears it; the argument is the number of loaded
        /// entries.
        /// </summary>
        public delegate bool DlgtSelectAllServiceableItems(long serviceableItemCount);

        /// <summary>
        /// Customer-side counterparts, raised by CustomerGroupChangedClick and
        /// SelectAllCustomerClick when owner filtering is off.
        /// </summary>
        public delegate void DlgtUnSelectAllCustomers();
        public delegate bool DlgtSelectAllCustomers(long customerCount);

        /// <summary>
        /// Owner-side counterparts; the customerCount argument receives OwnerEntities.Count.
        /// </summary>
        public delegate void DlgtUnSelectAllOwners();
        public delegate bool DlgtSelectAllOwners(long customerCount);

        /// <summary>
        /// Raised by CloseReport when a handler is attached.
        /// </summary>
        public delegate void DlgtCloseForm();
        /// <summary>
        /// Raised at the end of a successful OKClick, after the report dataset has been merged.
        /// </summary>
        public delegate void DlgtOpenActiveReportViewer();

        /// <summary>
        /// Each event is checked for null before it is raised, so the view model runs without
        /// subscribers. For the select events, a missing subscriber means select everything.
        /// </summary>
        public event DlgtUnSelectAllServiceableItems EventUnSelectAllServiceableItems;
        public event DlgtSelectAllServiceableItems EventSelectAllServiceableItems;

        public event DlgtUnSelectAllCustomers EventUnSelectAllCustomers;
        public event DlgtSelectAllCustomers EventSelectAllCustomers;

        public event DlgtUnSelectAllOwners EventUnSelectAllOwners;
        public event DlgtSelectAllOwners EventSelectAllOwners;

        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        /// <summary>
        /// Set in OKClick: the summary report when IsCheckedSummary is true, otherwise the detail
        /// report. Only the chosen one is replaced on each run.
        /// </summary>
        public arJobHistoryReport ARJobHistoryReport;
        public arJobHistoryDetailReport ARJobHistoryDetailReport;

        #region Commands

        /// <summary>
        /// The two group-changed commands are bound to the mode choice (search, selected or all) of
        /// their group; the constructor assigns every command.
        /// </summary>
        public RelayCommand ServiceableItemGroupChangedCommand { get; set; }
        /// <summary>
        /// Runs GoodToGo so the OK button follows each grid selection change.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }
        public RelayCommand SelectAllServiceableItemCommand { get; set; }
        public RelayCommand CustomerGroupChangedCommand { get; set; }
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand SelectAllCustomerCommand { get; set; }
        /// <summary>
        /// Raises EventCloseForm through CloseReport.
        /// </summary>
        public RelayCommand CloseReportCommand { get; set; }
        #endregion

        #region Private Fields

        /// <summary>
        /// Mode flags (IsSearch, IsSelected, IsAll) for the serviceable item group; the
        /// group-changed handler clears the flags other than the one it acts on.
        /// </summary>
        private SelectionControlEntity _serviceableItemsEntity;
        /// <summary>
        /// Mode flags for the customer group, used for both the customer and the owner list,
        /// whichever IsFilterbyOwner selects.
        /// </summary>
        private SelectionControlEntity _customersEntity;
        /// <summary>
        /// Data access for the pickable lists and the report rows, created once in the constructor.
        /// </summary>
        private WSJobHistoryDB _wsJobHistoryDB;
        private string _searchTextServiceableItem;
        private bool _isEnabledSearchTextServiceableItem;
        private bool _isEnabledServiceableItemGrid;
        private ObservableCollection<ServiceableItemsEntity> _serviceableItemEntities;
        private ObservableCollection<ServiceableItemsEntity> _selectedServiceableItemEntity;
        private bool _isCheckedInactiveServiceableItem;
        private bool _isReportOKButtonEnable;
        private bool _isEnabledInactiveServiceableItem = true;
        private bool _isEnabledSelectAllBtnServiceableItem = true;
        private bool _isCheckedInactiveCustomer;
        private bool _isEnabledInactiveCustomer = true;
        private bool _isEnabledSelectAllBtnCustomer = true;
        private bool _isEnabledCustomerGrid;
        private ObservableCollection<CustomerEntity> _customerEntities;
        private ObservableCollection<CustomerEntity> _selectedCustomerEntity;
        private string _searchTextCustomer;
        private bool _isEnabledSearchTextCustomer;
        /// <summary>
        /// Rows from the last OKClick, replaced on every run.
        /// </summary>
        private ObservableCollection<WSJobHistoryReportEntity> _jobHistoryReportDataList;
        private DateTime _startDate;
        private DateTime _finishDate;
        private bool _isCheckedSummary;
        private ObservableCollection<OwnerEntity> _ownerEntities;
        private ObservableCollection<OwnerEntity> _selectedOwnerEntity;
        /// <summary>
        /// True when the combo shows its second entry, so the customer group loads and selects
        /// owners instead of customers.
        /// </summary>
        private bool _isFilterbyOwner;
        private bool _isEnabledOwnerGrid;

        #endregion

        #region Public Fields

        public SelectionControlEntity ServiceableItemsEntity
        {
            get
            {
                return _serviceableItemsEntity;
            }
            set
            {
                _serviceableItemsEntity = value;
                RaisePropertyChanged(() => ServiceableItemsEntity);
            }
        }

        public SelectionControlEntity CustomersEntity
        {
            get
            {
                return _customersEntity;
            }
            set
            {
                _customersEntity = value;
                RaisePropertyChanged(() => CustomersEntity);
            }
        }

        /// <summary>
        /// Each change reloads the list at once. The text is used only while the group is in search
        /// mode, so edits in other modes still reload with the '%%' pattern.
        /// </summary>
        public string SearchTextServiceableItem
        {
            get
            {
                return _searchTextServiceableItem;
            }
            set
            {
                _searchTextServiceableItem = value;
                RefreshFormServiceableItem();
                RaisePropertyChanged(() => SearchTextServiceableItem);
            }
        }

        public bool IsEnabledSearchTextServiceableItem
        {
            get
            {
                return _isEnabledSearchTextServiceableItem;
            }
            set
            {
                _isEnabledSearchTextServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledSearchTextServiceableItem);
            }
        }

        public ObservableCollection<ServiceableItemsEntity> ServiceableItemEntities
        {
            get { return _serviceableItemEntities; }
            set
            {
                _serviceableItemEntities = value;
                RaisePropertyChanged(() => ServiceableItemEntities);
            }
        }

        public ObservableCollection<ServiceableItemsEntity> SelectedServiceableItemEntity
        {
            get { return _selectedServiceableItemEntity; }
            set
            {
                _selectedServiceableItemEntity = value;
                RaisePropertyChanged(() => SelectedServiceableItemEntity);
            }
        }

        public bool IsEnabledServiceableItemGrid
        {
            get { return _isEnabledServiceableItemGrid; }
            set
            {
                _isEnabledServiceableItemGrid = value;
                RaisePropertyChanged(() => IsEnabledServiceableItemGrid);
            }
        }

        /// <summary>
        /// Toggling reloads the list; the flag is passed straight to LoadServiceableItems as its
        /// third argument.
        /// </summary>
        public bool IsCheckedInactiveServiceableItem
        {
            get { return _isCheckedInactiveServiceableItem; }
            set
            {
                _isCheckedInactiveServiceableItem = value;
                RaisePropertyChanged(() => IsCheckedInactiveServiceableItem);
                RefreshFormServiceableItem();
            }
        }

        public bool IsEnabledInactiveServiceableItem
        {
            get { return _isEnabledInactiveServiceableItem; }
            set
            {
                _isEnabledInactiveServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledInactiveServiceableItem);
            }
        }

        public bool IsEnabledSelectAllBtnServiceableItem
        {
            get { return _isEnabledSelectAllBtnServiceableItem; }
            set
            {
                _isEnabledSelectAllBtnServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnServiceableItem);
            }
        }

        /// <summary>
        /// Set only by GoodToGo from the current selections and modes.
        /// </summary>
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
        /// Toggling reloads whichever of the owner or customer list is active.
        /// </summary>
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

        public bool IsEnabledSelectAllBtnCustomer
        {
            get { return _isEnabledSelectAllBtnCustomer; }
            set
            {
                _isEnabledSelectAllBtnCustomer = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnCustomer);
            }
        }

        public bool IsEnabledCustomerGrid
        {
            get { return _isEnabledCustomerGrid; }
            set
            {
                _isEnabledCustomerGrid = value;
                RaisePropertyChanged(() => IsEnabledCustomerGrid);
            }
        }

        public ObservableCollection<CustomerEntity> CustomerEntities
        {
            get { return _customerEntities; }
            set
            {
                _customerEntities = value;
                RaisePropertyChanged(() => CustomerEntities);
            }
        }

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
        /// As with the item search, every change reloads the customer or owner list, whichever
        /// IsFilterbyOwner selects.
        /// </summary>
        public string SearchTextCustomer
        {
            get
            {
                return _searchTextCustomer;
            }
            set
            {
                _searchTextCustomer = value;
                RefreshFormCustomer();
                RaisePropertyChanged(() => SearchTextCustomer);
            }
        }

        public bool IsEnabledSearchTextCustomer
        {
            get
            {
                return _isEnabledSearchTextCustomer;
            }
            set
            {
                _isEnabledSearchTextCustomer = value;
                RaisePropertyChanged(() => IsEnabledSearchTextCustomer);
            }
        }

        /// <summary>
        /// Initialised from the session date; OKClick rejects a start date later than the finish
        /// date.
        /// </summary>
        public DateTime StartDate
        {
            get
            {
                return _startDate;
            }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime FinishDate
        {
            get
            {
                return _finishDate;
            }
            set
            {
                _finishDate = value;
                RaisePropertyChanged(() => FinishDate);
            }
        }

        /// <summary>
        /// True chooses the summary report with a Total column; false chooses the detail report
        /// with part and amount columns. The constructor sets it to true.
        /// </summary>
        public bool IsCheckedSummary
        {
            get { return _isCheckedSummary; }
            set
            {
                _isCheckedSummary = value;
                RaisePropertyChanged(() => IsCheckedSummary);
            }
        }

        public ObservableCollection<OwnerEntity> OwnerEntities
        {
            get { return _ownerEntities; }
            set
            {
                _ownerEntities = value;
                RaisePropertyChanged(() => OwnerEntities);
            }
        }

        public ObservableCollection<OwnerEntity> SelectedOwnerEntity
        {
            get { return _selectedOwnerEntity; }
            set
            {
                _selectedOwnerEntity = value;
                RaisePropertyChanged(() => SelectedOwnerEntity);
            }
        }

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
        /// Built anew on each read. Index 0 means customers and index 1 means owners, and the
        /// setter below compares by string value.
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
                // Any value other than the second entry, including null, leaves owner filtering
                // off; the reload below then fills OwnerEntities or CustomerEntities accordingly.
                IsFilterbyOwner = value == OwnerCustomerComboList[1] ? true : false;
                RefreshFormCustomer();
            }
        }

        /// <summary>
        /// Read by the refresh, select-all, GoodToGo and OKClick paths to choose between the owner
        /// and customer collections.
        /// </summary>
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

        #region Constructor

        /// <summary>
        /// All collections are created before any refresh, so the Clear and Add calls in the
        /// refresh and select-all paths find lists to work on.
        /// </summary>
        public WSJobHistoryViewModel()
        {
            _wsJobHistoryDB = new WSJobHistoryDB();

            // Outside a hybrid application the session date is set to a fixed value, and StartDate
            // and FinishDate copy it below.
            if(!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 2, 28);
            }

            ServiceableItemsEntity = new SelectionControlEntity();

            _jobHistoryReportDataList = new ObservableCollection<WSJobHistoryReportEntity>();

            ServiceableItemEntities = new ObservableCollection<ServiceableItemsEntity>();

            SelectedServiceableItemEntity = new ObservableCollection<ServiceableItemsEntity>();

            CustomerEntities = new ObservableCollection<CustomerEntity>();

            OwnerEntities = new ObservableCollection<OwnerEntity>();

            SelectedCustomerEntity = new ObservableCollection<CustomerEntity>();

            SelectedOwnerEntity = new ObservableCollection<OwnerEntity>();

            ServiceableItemsEntity = new SelectionControlEntity();

            CustomersEntity = new SelectionControlEntity();

            ServiceableItemGroupChangedCommand = new RelayCommand(ServiceableItemGroupChangedClick);

            GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);

            SelectAllServiceableItemCommand = new RelayCommand(SelectAllServiceableItemClick);

            CustomerGroupChangedCommand = new RelayCommand(CustomerGroupChangedClick);

            SelectAllCustomerCommand = new RelayCommand(SelectAllCustomerClick);

            OKClickCommand = new RelayCommand(OKClick);

            CloseReportCommand = new RelayCommand(CloseReport);

            StartDate = mSysVariables.dteSessionDate;

            FinishDate = mSysVariables.dteSessionDate;

            IsCheckedSummary = true;

            // Both groups start in 'selected' mode with enabled grids, so the user must pick
            // entries before OK is enabled.
            ServiceableItemsEntity.IsSelected = true;

            CustomersEntity.IsSelected = true;

            IsEnabledServiceableItemGrid = true;

            IsEnabledCustomerGrid = true;

            IsEnabledOwnerGrid = true;

            // Assigning the first combo entry sets IsFilterbyOwner to false and already starts a
            // customer reload through the setter.
            SelectedOwnerCustomerComboitem = OwnerCustomerComboList[0];

            // Initial loads. They are async void, so the constructor returns before the data
            // arrives.
            RefreshFormServiceableItem();

            RefreshFormCustomer();
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Loads serviceable items for the current mode and filters. Being async void, it is not
        /// awaited by its callers, and any error is shown in ErrorDialog instead of being passed
        /// back.
        /// </summary>
        private async void RefreshFormServiceableItem()
        {
            try
            {
                var serviceableItemFormCode = string.Empty;

                // Clearing first empties the grid bound to the current collection while the load
                // is awaited; the result then replaces the collection rather than refilling it.
                if (ServiceableItemEntities != null)
                {
                    ServiceableItemEntities.Clear();
                }

                // Search mode with text wraps the trimmed text in wildcards, so ' pump ' becomes
                // '%pump%'. Any other case passes '%%', with nothing between the wildcards.
                if (ServiceableItemsEntity.IsSearch && !string.IsNullOrEmpty(SearchTextServiceableItem))
                {
                    serviceableItemFormCode = "%" + SearchTextServiceableItem.Trim() + "%";
                }
                else
                {
                    serviceableItemFormCode = "%%";
                }

                var serviceableItems = await _wsJobHistoryDB.LoadServiceableItems(ServiceableItemsEntity.IsSearch, serviceableItemFormCode, IsCheckedInactiveServiceableItem);

                ServiceableItemEntities = new ObservableCollection<ServiceableItemsEntity>(serviceableItems);

                // In 'all' mode, the freshly loaded items are copied into the selection again,
                // subject to the view's select-all answer.
                if (ServiceableItemsEntity.IsAll)
                {
                    SelectAllServiceableItemClick();
                }

                // Rechecks the OK button now that the list has changed.
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Follows the same flow as the item refresh, but only one of the two lists is reloaded,
        /// chosen by IsFilterbyOwner. Both are cleared first, so the one not in use stays empty.
        /// </summary>
        private async void RefreshFormCustomer()
        {
            try
            {
                var customerFormCode = string.Empty;

                if (CustomerEntities != null)
                {
                    CustomerEntities.Clear();
                }

                if (OwnerEntities != null)
                {
                    OwnerEntities.Clear();
                }

                if (CustomersEntity.IsSearch && !string.IsNullOrEmpty(SearchTextCustomer))
                {
                    customerFormCode = "%" + SearchTextCustomer.Trim() + "%";
                }
                else
                {
                    customerFormCode = "%%";
                }

                if (IsFilterbyOwner)
                {
                    // The same search pattern and inactive flag serve owners and customers alike.
                    var owners = await _wsJobHistoryDB.LoadOwners(CustomersEntity.IsSearch, customerFormCode, IsCheckedInactiveCustomer);

                    OwnerEntities = new ObservableCollection<OwnerEntity>(owners);
                }
                else
                {
                    var customers = await _wsJobHistoryDB.LoadCustomers(CustomersEntity.IsSearch, customerFormCode, IsCheckedInactiveCustomer);

                    CustomerEntities = new ObservableCollection<CustomerEntity>(customers);
                }

                // SelectAllCustomerClick also branches on IsFilterbyOwner, so it selects from the
                // list just loaded.
                if (CustomersEntity.IsAll)
                {
                    SelectAllCustomerClick();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Events

        /// <summary>
        /// Handles a mode change in the item group. Controls are first reset to enabled and the
        /// view is told to clear its selection; the branch then keeps a single mode and reloads.
        /// </summary>
        private void ServiceableItemGroupChangedClick()
        {
            try
            {
                IsEnabledServiceableItemGrid = true;

                IsEnabledSelectAllBtnServiceableItem = true;

                IsEnabledInactiveServiceableItem = true;

                IsEnabledSearchTextServiceableItem = false;

                if (EventUnSelectAllServiceableItems != null)
                {
                    EventUnSelectAllServiceableItems();
                }

                // Checked in the order search, selected, all: the first flag that is set wins and
                // clears the others. If none is set, nothing is reloaded.
                if (ServiceableItemsEntity.IsSearch)
                {
                    ServiceableItemsEntity.IsAll = false;
                    ServiceableItemsEntity.IsSelected = false;
                    IsEnabledSearchTextServiceableItem = true;
                    RefreshFormServiceableItem();
                }
                else if (ServiceableItemsEntity.IsSelected)
                {
                    ServiceableItemsEntity.IsAll = false;
                    ServiceableItemsEntity.IsSearch = false;
                    RefreshFormServiceableItem();
                }
                else if (ServiceableItemsEntity.IsAll)
                {
                    // 'All' mode locks the grid, the select-all button and the inactive check box,
                    // and the refresh then rebuilds the selection from the whole list.
                    ServiceableItemsEntity.IsSearch = false;
                    ServiceableItemsEntity.IsSelected = false;
                    IsEnabledServiceableItemGrid = false;
                    IsEnabledSelectAllBtnServiceableItem = false;
                    IsEnabledInactiveServiceableItem = false;
                    RefreshFormServiceableItem();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void GridSelectionChangedClick()
        {
            GoodToGo();
        }

        /// <summary>
        /// Copies every loaded item into SelectedServiceableItemEntity when the view agrees or no
        /// handler exists, and clears it when the view declines.
        /// </summary>
        private void SelectAllServiceableItemClick()
        {
            try
            {
                // An empty list ends the method without changing the selection or calling
                // GoodToGo.
                if (ServiceableItemEntities != null && ServiceableItemEntities.Count == 0)
                {
                    return;
                }

                bool selectAll = true;
                if (EventSelectAllServiceableItems != null)
                {
                    selectAll = EventSelectAllServiceableItems(ServiceableItemEntities.Count);
                }

                if (selectAll)
                {
                    // Clearing before adding keeps each item in the selection only once.
                    SelectedServiceableItemEntity.Clear();

                    foreach (ServiceableItemsEntity serviceableItem in ServiceableItemEntities)
                    {
                        SelectedServiceableItemEntity.Add(serviceableItem);
                    }
                }
                else
                {
                    SelectedServiceableItemEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Disables OK when any active group has no selection and is not in 'all' mode. The owner
        /// list counts only when IsFilterbyOwner is set, and the customer list only when it is not.
        /// Example: owner mode, two items selected, no owners selected and the customer group in
        /// 'selected' mode gives false; switching that group to 'all' gives true. A null collection
        /// never disables OK.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if (((SelectedServiceableItemEntity != null) && (SelectedServiceableItemEntity.Count == 0) && !ServiceableItemsEntity.IsAll)
                    || (!IsFilterbyOwner && (SelectedCustomerEntity != null) && (SelectedCustomerEntity.Count == 0) && !CustomersEntity.IsAll)
                    || (IsFilterbyOwner && (SelectedOwnerEntity != null) && (SelectedOwnerEntity.Count == 0) && !CustomersEntity.IsAll))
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
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds and shows the report. A start date after the finish date shows a message and
        /// returns; an empty result or any other error is shown through ErrorDialog and the viewer
        /// is not opened.
        /// </summary>
        private async void OKClick()
        {
            try
            {
                if (StartDate > FinishDate)
                {
                    MessageBox.Show(SystemVariables.FromDateBigger, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }

                var serviceableItemList = string.Empty;

                var ownerCustomerList = string.Empty;

                // Only the list matching IsFilterbyOwner is sent. An empty selection, as in 'all'
                // mode, sends an empty string.
                if (IsFilterbyOwner)
                {
                    if (SelectedOwnerEntity != null && SelectedOwnerEntity.Count > 0)
                    {
                        foreach (OwnerEntity owner in SelectedOwnerEntity)
                        {
                            ownerCustomerList = ownerCustomerList + owner.OwnerName + ",";
                        }

                        // Drops the trailing comma, so 'A,B,' becomes 'A,B'.
                        ownerCustomerList = ownerCustomerList.Substring(0, ownerCustomerList.Length - 1);
                    }
                }
                else
                {
                    if (SelectedCustomerEntity != null && SelectedCustomerEntity.Count > 0)
                    {
                        foreach (CustomerEntity customer in SelectedCustomerEntity)
                        {
                            ownerCustomerList = ownerCustomerList + customer.CustomerName + ",";
                        }

                        ownerCustomerList = ownerCustomerList.Substring(0, ownerCustomerList.Length - 1);
                    }
                }

                if (SelectedServiceableItemEntity != null && SelectedServiceableItemEntity.Count > 0)
                {
                    foreach (ServiceableItemsEntity serviceableItem in SelectedServiceableItemEntity)
                    {
                        // Items are sent by ServiceableItemCode, while owners and customers above
                        // are sent by name.
                        serviceableItemList = serviceableItemList + serviceableItem.ServiceableItemCode + ",";
                    }

                    serviceableItemList = serviceableItemList.Substring(0, serviceableItemList.Length - 1);
                }

                // IsFilterbyOwner tells the data layer whether ownerCustomerList holds owner names
                // or customer names.
                var jobHistoryReportDataList = await _wsJobHistoryDB.GetJobHistoryReportData(ownerCustomerList, serviceableItemList, StartDate, FinishDate, IsCheckedSummary, IsFilterbyOwner);

                _jobHistoryReportDataList = new ObservableCollection<WSJobHistoryReportEntity>(jobHistoryReportDataList);

                var dsJobHistory = new Palladium.Report.CS.Datasets.Workshop.dsJobHistory();

                // The thrown NoDataFoundException is caught below and shown by ErrorDialog, so no
                // report object is created and no viewer opens.
                if (_jobHistoryReportDataList == null || _jobHistoryReportDataList.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                else
                {
                    if (IsCheckedSummary)
                    {
                        ARJobHistoryReport = new arJobHistoryReport();
                        ARJobHistoryReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobHistoryReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        // The 'd' format uses the current culture's short date pattern.
                        ARJobHistoryReport.ReportHeader.Value = "Service History Summary " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }
                    else
                    {
                        ARJobHistoryDetailReport = new arJobHistoryDetailReport();
                        ARJobHistoryDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobHistoryDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        ARJobHistoryDetailReport.ReportHeader.Value = "Service History Detail " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }
                }

                foreach (WSJobHistoryReportEntity jobHistory in _jobHistoryReportDataList)
                {
                    // Rows.Add() with no values appends an empty row to the first table and
                    // returns it for filling.
                    DataRow dr = dsJobHistory.Tables[0].Rows.Add();

                    dr["Date"] = jobHistory.JournalDate.ToString("d");
                    dr["JobNumber"] = jobHistory.JobNumber;
                    // The ServiceableItemCode column receives the name and description joined by a
                    // space; the description is also written to its own column.
                    dr["ServiceableItemCode"] = jobHistory.ServiceableItemName + " " + jobHistory.ServiceableItemDescription;
                    dr["ServiceableItemDescription"] = jobHistory.ServiceableItemDescription;
                    dr["JobTemplateCode"] = jobHistory.JobTemplateCode;
                    dr["Reference"] = jobHistory.Reference;
                    dr["AddInfo"] = jobHistory.AddInfo;
                    dr["Customer"] = jobHistory.CustomerCode + " " + jobHistory.CustomerDesc;
                    // Jobs without an owner name show '-'; otherwise the owner name and
                    // description are joined.
                    dr["Owner"] = string.IsNullOrEmpty(jobHistory.OwnerName) ? "-" : jobHistory.OwnerName + " " + jobHistory.OwnerDesc;
                    
                    // Summary rows fill only Total and detail rows only the part and amount
                    // columns; the other columns stay unset.
                    if (IsCheckedSummary)
                    {
                        dr["Total"] = jobHistory.Total;
                    }
                    else
                    {
                        dr["PartNumber"] = jobHistory.PartNumber;
                        dr["Qty"] = jobHistory.Qty;
                        dr["PartDesc"] = jobHistory.PartDesc;
                        dr["AmountExcl"] = jobHistory.AmountExcl;
                        dr["Tax"] = jobHistory.Tax;
                        dr["AmountIncl"] = jobHistory.AmountIncl;
                    }
                }

                // The merge target matches the report created above, because both branches read
                // IsCheckedSummary.
                if (IsCheckedSummary)
                {
                    ARJobHistoryReport.dsJobHistory1.Merge(dsJobHistory);
                }
                else
                {
                    ARJobHistoryDetailReport.dsJobHistory1.Merge(dsJobHistory);
                }

                // The viewer is raised only after the dataset has been merged into the report.
                if (EventOpenActiveReportViewer != null)
                {
                    EventOpenActiveReportViewer();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Mirrors the item group handler for customers and owners; the owner grid is enabled and
        /// locked together with the customer grid.
        /// </summary>
        private void CustomerGroupChangedClick()
        {
            try
            {
                IsEnabledCustomerGrid = true;

                IsEnabledOwnerGrid = true;

                IsEnabledSelectAllBtnCustomer = true;

                IsEnabledInactiveCustomer = true;

                IsEnabledSearchTextCustomer = false;

                if (EventUnSelectAllCustomers != null)
                {
                    EventUnSelectAllCustomers();
                }

                // As in the item group, the flags are checked in the order search, selected, all,
                // and the first one set decides the reload.
                if (CustomersEntity.IsSearch)
                {
                    CustomersEntity.IsAll = false;
                    CustomersEntity.IsSelected = false;
                    IsEnabledSearchTextCustomer = true;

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
                    IsEnabledOwnerGrid = false;
                    IsEnabledSelectAllBtnCustomer = false;
                    IsEnabledInactiveCustomer = false;

                    RefreshFormCustomer();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Works on owners or customers according to IsFilterbyOwner, asking the view through the
        /// matching event. With no subscriber, the whole list is selected.
        /// </summary>
        private void SelectAllCustomerClick()
        {
            try
            {
                if (IsFilterbyOwner)
                {
                    // An empty owner list returns before the selection or GoodToGo is touched.
                    if (OwnerEntities != null && OwnerEntities.Count == 0)
                    {
                        return;
                    }

                    bool selectAll = true;
                    if (EventSelectAllOwners != null)
                    {
                        selectAll = EventSelectAllOwners(OwnerEntities.Count);
                    }

                    if (selectAll)
                    {
                        SelectedOwnerEntity.Clear();

                        foreach (OwnerEntity owner in OwnerEntities)
                        {
                            SelectedOwnerEntity.Add(owner);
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

                    bool selectAll = true;
                    if (EventSelectAllCustomers != null)
                    {
                        selectAll = EventSelectAllCustomers(CustomerEntities.Count);
                    }

                    if (selectAll)
                    {
                        SelectedCustomerEntity.Clear();

                        foreach (CustomerEntity customer in CustomerEntities)
                        {
                            SelectedCustomerEntity.Add(customer);
                        }
                    }
                    else
                    {
                        SelectedCustomerEntity.Clear();
                    }
                }

                // Reached only when the active list has entries; the early returns above skip it.
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Public, so the view can call it directly as well as through CloseReportCommand.
        /// </summary>
        public void CloseReport()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        #endregion
    }
}
