/*
 * Drives a report-options screen for either a job profitability report or a job cost variance
 * report, fixed by the constructor flag. Serviceable items and customers (or owners, when the
 * two-entry combo says so) each use a search, selected or all mode. Mode changes, search text and
 * inactive toggles reload the matching list through one shared data object. GoodToGo sets the OK
 * button's enabled state after each reload or selection change. OKClick joins the selections into
 * comma-separated strings, fetches rows, copies them into a typed dataset, merges that into a
 * summary or detail report and raises an event for the view to show it.
 */
#region namespace

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.Report.CS.Datasets.Workshop;
using Palladium.Report.CS.Reports.Workshop;

#endregion

namespace Palladium.ViewModels
{
    public class JobProfitabilityViewModel : BaseViewModel
    {
        #region Reports

        /// <summary>
        /// Only one of these four report fields is built per OK click, chosen by
        /// IsProfitabilityReport and IsCheckedSummary; the others keep what an earlier click left,
        /// or stay null.
        /// </summary>
        public arJobProfitabilityReport ARJobProfitabilityReport;
        public arJobProfitabilityDetailReport ARJobProfitabilityDetailReport;

        public arJobCostVarianceReport ARJobCostVarianceReport;
        public arJobCostVarianceDetailReport ARJobCostVarianceDetailReport;

        /// <summary>
        /// Stored by the constructor before anything else reads it; it picks the title, the data
        /// query, the dataset type and the report classes that OKClick uses.
        /// </summary>
        public bool IsProfitabilityReport;

        #endregion

        #region -------------------------- Properties ------------------------------

        /// <summary>
        /// Holds the search, selected and all mode flags for the serviceable item filter;
        /// ServiceableItemGroupChangedClick clears the other two flags once it finds one set.
        /// </summary>
        private SelectionControlEntity _serviceableItemsEntity;

        public SelectionControlEntity ServiceableItemsEntity
        {
            get { return _serviceableItemsEntity; }
            set
            {
                _serviceableItemsEntity = value;
                RaisePropertyChanged(() => ServiceableItemsEntity);
            }
        }

        /// <summary>
        /// Same mode flags for the customer-or-owner filter, read by RefreshFormCustomer, GoodToGo
        /// and CustomerGroupChangedClick.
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

        /// <summary>
        /// The one data access object used for every list load and for both report queries.
        /// </summary>
        private JobProfitabilityReportDB _jobProfitabilityReportDB;

        private string _searchTextServiceableItem;

        /// <summary>
        /// Each new value reloads the list before the change notification is raised, so every value
        /// the view pushes starts a new load.
        /// </summary>
        public string SearchTextServiceableItem
        {
            get { return _searchTextServiceableItem; }
            set
            {
                _searchTextServiceableItem = value;
                RefreshFormServiceableItem();
                RaisePropertyChanged(() => SearchTextServiceableItem);
            }
        }

        private bool _isEnabledSearchTextServiceableItem;

        /// <summary>
        /// Turned on only when the search mode is chosen in ServiceableItemGroupChangedClick; every
        /// mode change first turns it off.
        /// </summary>
        public bool IsEnabledSearchTextServiceableItem
        {
            get { return _isEnabledSearchTextServiceableItem; }
            set
            {
                _isEnabledSearchTextServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledSearchTextServiceableItem);
            }
        }

        private bool _isEnabledServiceableItemGrid;

        /// <summary>
        /// Items shown in the grid; each reload clears it, then replaces it with a new collection
        /// built from the loaded rows.
        /// </summary>
        private ObservableCollection<ServiceableItemsEntity> _serviceableItemEntities;

        public ObservableCollection<ServiceableItemsEntity> ServiceableItemEntities
        {
            get { return _serviceableItemEntities; }
            set
            {
                _serviceableItemEntities = value;
                RaisePropertyChanged(() => ServiceableItemEntities);
            }
        }

        /// <summary>
        /// Items the user has picked; SelectAllServiceableItemClick fills it from
        /// ServiceableItemEntities and OKClick joins their codes. An empty collection blocks OK
        /// unless the all mode is set.
        /// </summary>
        private ObservableCollection<ServiceableItemsEntity> _selectedServiceableItemEntity;

        public ObservableCollection<ServiceableItemsEntity> SelectedServiceableItemEntity
        {
            get { return _selectedServiceableItemEntity; }
            set
            {
                _selectedServiceableItemEntity = value;
                RaisePropertyChanged(() => SelectedServiceableItemEntity);
            }
        }

        /// <summary>
        /// Set false only in the all mode; the constructor starts it as true.
        /// </summary>
        public bool IsEnabledServiceableItemGrid
        {
            get { return _isEnabledServiceableItemGrid; }
            set
            {
                _isEnabledServiceableItemGrid = value;
                RaisePropertyChanged(() => IsEnabledServiceableItemGrid);
            }
        }

        private bool _isCheckedInactiveServiceableItem;

        /// <summary>
        /// Raises the change first and then reloads, passing the new value to the item load.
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

        /// <summary>
        /// Starts true; the all mode turns it off together with the grid and the select-all button.
        /// </summary>
        private bool _isEnabledInactiveServiceableItem = true;

        public bool IsEnabledInactiveServiceableItem
        {
            get { return _isEnabledInactiveServiceableItem; }
            set
            {
                _isEnabledInactiveServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledInactiveServiceableItem);
            }
        }

        private bool _isEnabledSelectAllBtnServiceableItem = true;

        public bool IsEnabledSelectAllBtnServiceableItem
        {
            get { return _isEnabledSelectAllBtnServiceableItem; }
            set
            {
                _isEnabledSelectAllBtnServiceableItem = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnServiceableItem);
            }
        }

        private bool _isReportOKButtonEnable;

        /// <summary>
        /// Bound to the OK button; only GoodToGo writes it.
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

        private bool _isCheckedInactiveCustomer;

        /// <summary>
        /// Shared by the customer and owner loads: RefreshFormCustomer passes it to whichever list
        /// is active.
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

        private bool _isEnabledInactiveCustomer = true;

        public bool IsEnabledInactiveCustomer
        {
            get { return _isEnabledInactiveCustomer; }
            set
            {
                _isEnabledInactiveCustomer = value;
                RaisePropertyChanged(() => IsEnabledInactiveCustomer);
            }
        }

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

        private bool _isEnabledCustomerGrid;

        /// <summary>
        /// Set false only in the customer all mode; the constructor starts it as true.
        /// </summary>
        public bool IsEnabledCustomerGrid
        {
            get { return _isEnabledCustomerGrid; }
            set
            {
                _isEnabledCustomerGrid = value;
                RaisePropertyChanged(() => IsEnabledCustomerGrid);
            }
        }

        /// <summary>
        /// Customer list shown when the combo is on its first entry; cleared on every customer
        /// refresh, even when owners are loaded instead.
        /// </summary>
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

        /// <summary>
        /// Customers the user picked; OKClick joins their CustomerName values when not filtering by
        /// owner.
        /// </summary>
        public ObservableCollection<CustomerEntity> SelectedCustomerEntity
        {
            get { return _selectedCustomerEntity; }
            set
            {
                _selectedCustomerEntity = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
            }
        }

        private string _searchTextCustomer;

        /// <summary>
        /// Reloads customers or owners before raising the change; the trimmed text is used as a
        /// pattern only while the customer search mode is set.
        /// </summary>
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

        /// <summary>
        /// Rows last fetched for the profitability report; rebuilt on each OK click.
        /// </summary>
        private ObservableCollection<WSJobProfitabilityReportEntity> _jobProfitablityReportDataList;

        /// <summary>
        /// Rows last fetched for the cost variance report; rebuilt on each OK click.
        /// </summary>
        private ObservableCollection<WSJobCostVarianceReportEntity> _jobCostVarianceReportDataList;

        private DateTime _startDate;

        /// <summary>
        /// Both dates start at the session date. OKClick rejects a StartDate after FinishDate;
        /// equal dates are accepted.
        /// </summary>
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

        private string _reportTitle;

        public string ReportTitle
        {
            get { return _reportTitle; }
            set
            {
                _reportTitle = value;
                RaisePropertyChanged(() => ReportTitle);
            }
        }

        private bool _isCheckedSummary;

        /// <summary>
        /// True picks the summary report and summary row layout in OKClick, false the detail ones;
        /// the constructor sets it true.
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

        /// <summary>
        /// Raised at the start of each serviceable item mode change, so the view can clear its grid
        /// selection.
        /// </summary>
        public event DlgtUnSelectAllServiceableItems EventUnSelectAllServiceableItems;

        public delegate void DlgtUnSelectAllServiceableItems();

        public event DlgtSelectAllServiceableItems EventSelectAllServiceableItems;

        /// <summary>
        /// The handler receives the number of loaded items and returns whether select-all should go
        /// ahead; false leaves the selection empty. With no handler, select-all always goes ahead.
        /// </summary>
        public delegate bool DlgtSelectAllServiceableItems(long serviceableItemCount);

        /// <summary>
        /// Commands created in the constructor, each wrapping the private handler of matching
        /// purpose below.
        /// </summary>
        public GalaSoft.MvvmLight.Command.RelayCommand ServiceableItemGroupChangedCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand GridSelectionChangedCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand SelectAllServiceableItemCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand CustomerGroupChangedCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand OKClickCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand SelectAllCustomerCommand
        { get; set; }

        public GalaSoft.MvvmLight.Command.RelayCommand CloseReportCommand
        { get; set; }

        /// <summary>
        /// Raised at the start of each customer mode change, so the view can clear its customer or
        /// owner grid selection.
        /// </summary>
        public event DlgtUnSelectAllCustomers EventUnSelectAllCustomers;

        public delegate void DlgtUnSelectAllCustomers();

        public event DlgtSelectAllCustomers EventSelectAllCustomers;

        /// <summary>
        /// Same veto contract as the serviceable item version: the view gets the customer count and
        /// returns whether to select them all.
        /// </summary>
        public delegate bool DlgtSelectAllCustomers(long customerCount);

        public event DlgtUnSelectAllOwners EventUnSelectAllOwners;

        public delegate void DlgtUnSelectAllOwners();

        /// <summary>
        /// Plays the role of EventSelectAllCustomers when the owner list is active.
        /// </summary>
        public event DlgtSelectAllOwners EventSelectAllOwners;

        public delegate bool DlgtSelectAllOwners(long customerCount);

        /// <summary>
        /// Raised by CloseReport so the view can close the form.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        public delegate void DlgtCloseForm();

        /// <summary>
        /// Raised after a report object has been filled and merged, so the view can display it.
        /// </summary>
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public delegate void DlgtOpenActiveReportViewer();

        private ObservableCollection<OwnerEntity> _ownerEntities;

        /// <summary>
        /// Owner list, loaded instead of customers when IsFilterbyOwner is true; cleared on every
        /// customer refresh.
        /// </summary>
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

        private bool _isFilterbyOwner;

        /// <summary>
        /// Derived from the combo selection; it decides whether customer or owner lists are loaded,
        /// checked by GoodToGo and sent to the report queries.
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

        public bool IsEnabledOwnerGrid
        {
            get { return _isEnabledOwnerGrid; }
            set
            {
                _isEnabledOwnerGrid = value;
                RaisePropertyChanged(() => IsEnabledOwnerGrid);
            }
        }

        private bool _isEnabledOwnerGrid;

        /// <summary>
        /// Builds a fresh two-item list on every read. Index 0 stands for customers and index 1 for
        /// owners, and the combo setter compares against that second entry.
        /// </summary>
        public List<string> OwnerCustomerComboList
        {
            get { return new List<string> { "Customers", "Owners" }; }
        }

        private string _selectedOwnerCustomerComboitem;

        public string SelectedOwnerCustomerComboitem
        {
            get
            {
                return _selectedOwnerCustomerComboitem;
            }
            set
            {
                _selectedOwnerCustomerComboitem = value;
                RaisePropertyChanged(() => SelectedOwnerCustomerComboitem);

                // True only when the value equals the "Owners" entry; any other string, including
                // null, means customer filtering. It is set before the reload below, so
                // RefreshFormCustomer loads the right list.
                IsFilterbyOwner = value == OwnerCustomerComboList[1] ? true : false;

                RefreshFormCustomer();
            }
        }

        #endregion

        #region -------------------------- Constructors ----------------------------

        /// <summary>
        /// The flag is stored before SetSelectedReportDetails reads it. The mode objects and
        /// collections are created before the combo is set, because that setter triggers
        /// RefreshFormCustomer, which reads CustomersEntity and the lists.
        /// </summary>
        public JobProfitabilityViewModel(bool isProfitabilityReport)
        {
            IsProfitabilityReport = isProfitabilityReport;
            SetSelectedReportDetails();

            // Outside the hybrid application the shared session date is overwritten with a fixed
            // value, which then seeds StartDate and FinishDate below.
            if (!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 2, 28);
            }

            ServiceableItemsEntity = new SelectionControlEntity();

            _jobProfitabilityReportDB = new JobProfitabilityReportDB();

            _jobProfitablityReportDataList = new ObservableCollection<WSJobProfitabilityReportEntity>();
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

            // Starting state: summary report, selected mode for both filters with their grids
            // enabled, and both search boxes left disabled.
            IsCheckedSummary = true;
            ServiceableItemsEntity.IsSelected = true;
            CustomersEntity.IsSelected = true;

            IsEnabledServiceableItemGrid = true;
            IsEnabledCustomerGrid = true;

            // Choosing the customers entry starts a customer load through the setter; the item
            // list is then loaded explicitly.
            SelectedOwnerCustomerComboitem = OwnerCustomerComboList[0];
            RefreshFormServiceableItem();

            RefreshFormCustomer();
        }

        #endregion

        #region ---------------------------- Methods -------------------------------

        /// <summary>
        /// Picks the title text from the report flag; any exception is shown in the error dialog
        /// rather than thrown.
        /// </summary>
        private void SetSelectedReportDetails()
        {
            try
            {
                ReportTitle = IsProfitabilityReport ? SystemVariables.JobProfitability : SystemVariables.JobCostVarianceReport;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Being async void, this cannot be awaited. Callers resume at the load call with the grid
        /// list already cleared, and any failure is shown in the error dialog here. Once the load
        /// finishes, the list is replaced and the OK button state is recomputed.
        /// </summary>
        private async void RefreshFormServiceableItem()
        {
            try
            {
                var serviceableItemCode = string.Empty;

                if (ServiceableItemEntities != null)
                {
                    ServiceableItemEntities.Clear();
                }

                // Example: in search mode with text " pump ", the pattern sent is "%pump%". With
                // empty text, or in any other mode, it is "%%". The mode flag and inactive setting
                // go to the loader alongside it.
                if (ServiceableItemsEntity.IsSearch && !string.IsNullOrEmpty(SearchTextServiceableItem)) //If Search selected
                {
                    serviceableItemCode = "%" + SearchTextServiceableItem.Trim() + "%";
                }
                else
                {
                    serviceableItemCode = "%%";
                }

                var serviceableItemEntities =
                    await
                        _jobProfitabilityReportDB.LoadServiceableItems(ServiceableItemsEntity.IsSearch, serviceableItemCode,
                            IsCheckedInactiveServiceableItem);


                ServiceableItemEntities = new ObservableCollection<ServiceableItemsEntity>(serviceableItemEntities);

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Works like RefreshFormServiceableItem, but clears both the customer and owner lists
        /// first and then loads only the one picked by IsFilterbyOwner. The other list stays empty
        /// until the combo changes.
        /// </summary>
        private async void RefreshFormCustomer()
        {
            try
            {
                var customerCode = string.Empty;

                if (CustomerEntities != null)
                {
                    CustomerEntities.Clear();
                }

                if (OwnerEntities != null)
                {
                    OwnerEntities.Clear();
                }

                if (CustomersEntity.IsSearch && !string.IsNullOrEmpty(SearchTextCustomer)) //If Search selected
                {
                    customerCode = "%" + SearchTextCustomer.Trim() + "%";
                }
                else
                {
                    customerCode = "%%";
                }

                // Only one query runs, owners or customers, and both get the same mode flag,
                // pattern and inactive setting.
                if (IsFilterbyOwner)
                {
                    var ownerEntities = await _jobProfitabilityReportDB.LoadOwners(CustomersEntity.IsSearch, customerCode, IsCheckedInactiveCustomer);

                    OwnerEntities = new ObservableCollection<OwnerEntity>(ownerEntities);
                }
                else
                {
                    var customerEntities = await _jobProfitabilityReportDB.LoadCustomers(CustomersEntity.IsSearch, customerCode, IsCheckedInactiveCustomer);

                    CustomerEntities = new ObservableCollection<CustomerEntity>(customerEntities);
                }
                


                // Reached only when the load succeeded; a failure skips the OK button update and
                // goes to the error dialog.
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Enables the item controls and disables the search box, then asks the view to clear its
        /// selection. It checks the flags in the order search, selected, all, and clears the other
        /// two for the first one set. Only the search mode re-enables the search box. The all mode
        /// disables the grid, select-all button and inactive checkbox and then selects every loaded
        /// item.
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
                    ServiceableItemsEntity.IsSearch = false;
                    ServiceableItemsEntity.IsSelected = false;
                    IsEnabledServiceableItemGrid = false;
                    IsEnabledSelectAllBtnServiceableItem = false;
                    IsEnabledInactiveServiceableItem = false;

                    RefreshFormServiceableItem();
                    SelectAllServiceableItemClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Called when the view reports a grid selection change, so the OK button follows the
        /// current selection.
        /// </summary>
        private void GridSelectionChangedClick()
        {
            GoodToGo();
        }

        /// <summary>
        /// Returns at once when the loaded list is empty. Otherwise the view handler, if one is
        /// attached, may veto; on a veto the selection is emptied instead of filled, and GoodToGo
        /// runs either way.
        /// </summary>
        private void SelectAllServiceableItemClick()
        {
            try
            {
                if (ServiceableItemEntities != null && ServiceableItemEntities.Count == 0)
                {
                    return;
                }

                var canProceed = true;

                if (EventSelectAllServiceableItems != null)
                {
                    canProceed = EventSelectAllServiceableItems(ServiceableItemEntities.Count);
                }

                if (canProceed)
                {
                    // Clearing before copying keeps each loaded item in the selection once, even
                    // after an earlier select-all.
                    SelectedServiceableItemEntity.Clear();

                    foreach (var item in ServiceableItemEntities)
                    {
                        SelectedServiceableItemEntity.Add(item);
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
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Because &amp;&amp; binds tighter than ||, the condition reads: no items selected outside
        /// the item all mode, or (customer mode and no customers) or (owner mode and no owners),
        /// both outside the customer all mode. Example: owner mode with two owners and one item
        /// selected enables OK; switching to customers with none selected disables it. A null
        /// selection collection never blocks.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if (SelectedServiceableItemEntity != null && SelectedServiceableItemEntity.Count == 0 && !ServiceableItemsEntity.IsAll
                    ||
                    (!IsFilterbyOwner &&
                    (SelectedCustomerEntity != null && SelectedCustomerEntity.Count == 0 && !CustomersEntity.IsAll) ||
                    (IsFilterbyOwner &&
                     SelectedOwnerEntity != null && SelectedOwnerEntity.Count == 0 && !CustomersEntity.IsAll)))
                {
                    IsReportOKButtonEnable = false;
                    return;
                }
                IsReportOKButtonEnable = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Validates the range, joins the selections, queries one of the two reports, fills a typed
        /// dataset and hands it to a summary or detail report before raising
        /// EventOpenActiveReportViewer. Any failure, including the no-data exception thrown below,
        /// ends in the catch and is shown in the error dialog, so the viewer event is not raised.
        /// </summary>
        private async void OKClick()
        {
            try
            {
                if (StartDate > FinishDate)
                {
                    // Only a start after the finish is rejected, with an information box rather
                    // than the error dialog.
                    MessageBox.Show(SystemVariables.FromDateBigger, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                var serviceableItem = string.Empty;
                var customerCode = string.Empty;

                // Example: owners "A" and "B" selected become "A,B", because Substring trims the
                // trailing comma. With nothing selected the string stays empty and is passed as
                // such.
                if (IsFilterbyOwner)
                {
                    if (SelectedOwnerEntity != null && SelectedOwnerEntity.Count > 0)
                    {
                        foreach (var item in SelectedOwnerEntity)
                        {
                            customerCode = customerCode + item.OwnerName + ",";
                        }
                        customerCode = customerCode.Substring(0, customerCode.Length - 1);
                    }
                }
                else
                {
                    if (SelectedCustomerEntity != null && SelectedCustomerEntity.Count > 0)
                    {
                        foreach (var item in SelectedCustomerEntity)
                        {
                            customerCode = customerCode + item.CustomerName + ",";
                        }
                        customerCode = customerCode.Substring(0, customerCode.Length - 1);
                    }
                }


                // Serviceable items are joined the same way, by their codes.
                if (SelectedServiceableItemEntity != null && SelectedServiceableItemEntity.Count > 0)
                {
                    foreach (var item in SelectedServiceableItemEntity)
                    {
                        serviceableItem = serviceableItem + item.ServiceableItemCode + ",";
                    }
                    serviceableItem = serviceableItem.Substring(0, serviceableItem.Length - 1);
                }

                if (IsProfitabilityReport)
                {
                    // The summary and owner flags are passed to the query too, alongside the
                    // joined strings and both dates.
                    var reportData = await _jobProfitabilityReportDB.GetJobProfitabilityReportData(customerCode, serviceableItem,
                    StartDate, FinishDate, IsCheckedSummary, IsFilterbyOwner);

                    _jobProfitablityReportDataList = new ObservableCollection<WSJobProfitabilityReportEntity>(reportData);

                    dsJobProfitability reportDataSet = new dsJobProfitability();

                    if (_jobProfitablityReportDataList == null || _jobProfitablityReportDataList.Count == 0)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    // The header reads "Job Profitability Summary <start> to <finish>", with dates
                    // in the current culture's short date format ("d").
                    if (IsCheckedSummary)
                    {
                        ARJobProfitabilityReport = new arJobProfitabilityReport();
                        ARJobProfitabilityReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobProfitabilityReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        ARJobProfitabilityReport.ReportHeader.Value = "Job Profitability Summary " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }
                    else
                    {
                        ARJobProfitabilityDetailReport = new arJobProfitabilityDetailReport();
                        ARJobProfitabilityDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobProfitabilityDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        ARJobProfitabilityDetailReport.ReportHeader.Value = "Job Profitability Detail " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }

                    foreach (var item in _jobProfitablityReportDataList)
                    {
                        // Each fetched row becomes one row in the dataset's first table; a column
                        // name missing from that table's schema makes the DataRow indexer throw.
                        DataRow rowDataCurrent = reportDataSet.Tables[0].Rows.Add();
                        rowDataCurrent["Date"] = item.JournalDate.ToString("d");
                        rowDataCurrent["JobNumber"] = item.JobNumber;
                        rowDataCurrent["ServiceableItem"] = item.ServiceableItemCode;
                        rowDataCurrent["Customer"] = item.CustomerCode + " " + item.CustomerDesc;
                        // A null or empty owner name shows as "-"; otherwise the name and
                        // description are joined by a space.
                        rowDataCurrent["Owner"] = string.IsNullOrEmpty(item.OwnerName)
                                                       ? "-"
                                                       : item.OwnerName + " " + item.OwnerDesc;
                        rowDataCurrent["Revenue"] = item.Revenue;
                        // Summary rows use Cost as it stands. Example: Revenue 200 and Cost 150
                        // give Profit 50 and ProfitPercentage (1 - 150/200) * 100 = 25. Zero
                        // revenue gives 0 percent instead of dividing by zero.
                        if (IsCheckedSummary)
                        {
                            rowDataCurrent["Cost"] = item.Cost;
                            rowDataCurrent["Profit"] = item.Revenue - item.Cost;
                            rowDataCurrent["ProfitPercentage"] = item.Revenue == 0 ? 0 : (1 - item.Cost / item.Revenue) * 100;
                        }
                        else
                        {
                            // Detail rows multiply Cost by Qty. Example: Cost 10, Qty 3 and
                            // Revenue 40 give Cost 30, Profit 10 and ProfitPercentage (1 - 30/40)
                            // * 100 = 25.
                            rowDataCurrent["Cost"] = item.Cost * item.Qty;
                            rowDataCurrent["PartNumber"] = item.PartNumber;
                            rowDataCurrent["Qty"] = item.Qty;
                            rowDataCurrent["Profit"] = item.Revenue - item.Cost * item.Qty;
                            rowDataCurrent["ProfitPercentage"] = item.Revenue == 0 ? 0 : (1 - item.Cost * item.Qty / item.Revenue) * 100;
                        }
                    }

                    // The filled dataset is merged into the dataset of whichever report object was
                    // just created, matching the branch taken above.
                    if (IsCheckedSummary)
                    {
                        ARJobProfitabilityReport.dsJobProfitability1.Merge(reportDataSet);
                    }
                    else
                    {
                        ARJobProfitabilityDetailReport.dsJobProfitability1.Merge(reportDataSet);
                    }

                    // Raised only after the merge, so the handler sees a filled report.
                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
                else
                {
                    // Same flow for the variance report, with its own query, dataset and report
                    // classes.
                    var reportData = await _jobProfitabilityReportDB.GetJobCostVarianceReportData(customerCode, serviceableItem,
                    StartDate, FinishDate, IsCheckedSummary, IsFilterbyOwner);

                    _jobCostVarianceReportDataList = new ObservableCollection<WSJobCostVarianceReportEntity>(reportData);

                    dsJobCostVariance reportDataSet = new dsJobCostVariance();

                    // An empty result throws the no-data exception, which the catch below shows in
                    // the error dialog.
                    if (_jobCostVarianceReportDataList != null && _jobCostVarianceReportDataList.Count == 0)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    if (IsCheckedSummary)
                    {
                        ARJobCostVarianceReport = new arJobCostVarianceReport();
                        ARJobCostVarianceReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobCostVarianceReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        ARJobCostVarianceReport.ReportHeader.Value = "Job Variance Summary " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }
                    else
                    {
                        ARJobCostVarianceDetailReport = new arJobCostVarianceDetailReport();
                        ARJobCostVarianceDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        ARJobCostVarianceDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        ARJobCostVarianceDetailReport.ReportHeader.Value = "Job Variance Detail " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");
                    }

                    foreach (var item in _jobCostVarianceReportDataList)
                    {
                        DataRow rowDataCurrent = reportDataSet.Tables[0].Rows.Add();
                        rowDataCurrent["Date"] = item.JournalDate.ToString("d");
                        rowDataCurrent["JobNumber"] = item.JobNumber;
                        rowDataCurrent["ServiceableItem"] = item.ServiceableItem;
                        // The customer code and description are separated by " - " here, unlike
                        // the profitability report.
                        rowDataCurrent["Customer"] = item.CustomerCode + " - " + item.CustomerDescription;
                        rowDataCurrent["Owner"] = string.IsNullOrEmpty(item.OwnerName)
                                                       ? "-"
                                                       : item.OwnerName + " " + item.OwnerDesc;
                        // The format "0.####" keeps up to four decimals and drops trailing zeros:
                        // 2.50 shows as "2.5", 3 as "3" and 1.23456 as "1.2346".
                        rowDataCurrent["EstimatedQty"] = item.EstimatedQty.ToString("0.####");
                        rowDataCurrent["ActualQty"] = item.ActualQty.ToString("0.####");
                        // The description, part and location columns are filled only for the
                        // detail layout.
                        if (!IsCheckedSummary)
                        {
                            rowDataCurrent["ServiceableItemDescription"] = item.ServiceableItemDescription;
                            rowDataCurrent["PartNumber"] = item.PartNumber;
                            rowDataCurrent["PartDescription"] = item.PartDescription;
                            rowDataCurrent["Location"] = item.Location;
                        }
                        // Foreign rows take the F-suffixed cost pair. Variance is actual minus
                        // estimate: an estimate of 100 and an actual of 120 give 20, and an actual
                        // below the estimate gives a negative value.
                        if (item.IsForeign)
                        {
                            rowDataCurrent["EstimatedCost"] = item.EstimatedCostF;
                            rowDataCurrent["ActualCost"] = item.ActualCostF;
                            rowDataCurrent["Variance"] = item.ActualCostF - item.EstimatedCostF;
                        }
                        else
                        {
                            rowDataCurrent["EstimatedCost"] = item.EstimatedCost;
                            rowDataCurrent["ActualCost"] = item.ActualCost;
                            rowDataCurrent["Variance"] = item.ActualCost - item.EstimatedCost;
                        }
                    }

                    if (IsCheckedSummary)
                    {
                        ARJobCostVarianceReport.dsJobCostVariance1.Merge(reportDataSet);
                    }
                    else
                    {
                        ARJobCostVarianceDetailReport.dsJobCostVariance1.Merge(reportDataSet);
                    }

                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Customer counterpart of ServiceableItemGroupChangedClick, with the same flag order and
        /// control toggling; the all mode selects every loaded customer or owner.
        /// </summary>
        private void CustomerGroupChangedClick()
        {
            try
            {
                IsEnabledCustomerGrid = true;
                IsEnabledSelectAllBtnCustomer = true;
                IsEnabledInactiveCustomer = true;

                IsEnabledSearchTextCustomer = false;

                if (EventUnSelectAllCustomers != null)
                {
                    EventUnSelectAllCustomers();
                }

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
                    IsEnabledSelectAllBtnCustomer = false;
                    IsEnabledInactiveCustomer = false;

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
        /// Acts on owners when IsFilterbyOwner is true, else on customers. Each branch returns
        /// early on an empty list, lets the matching view handler veto, then fills or empties the
        /// selection. GoodToGo runs after either branch unless an early return skipped it.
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

                    var canProceed = true;

                    if (EventSelectAllOwners != null)
                    {
                        canProceed = EventSelectAllOwners(OwnerEntities.Count);
                    }

                    if (canProceed)
                    {
                        SelectedOwnerEntity.Clear();

                        foreach (var item in OwnerEntities)
                        {
                            SelectedOwnerEntity.Add(item);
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

                    var canProceed = true;

                    if (EventSelectAllCustomers != null)
                    {
                        canProceed = EventSelectAllCustomers(CustomerEntities.Count);
                    }

                    if (canProceed)
                    {
                        SelectedCustomerEntity.Clear();

                        foreach (var item in CustomerEntities)
                        {
                            SelectedCustomerEntity.Add(item);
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

        /// <summary>
        /// Public, so it can be called directly as well as through CloseReportCommand; it does
        /// nothing when no view has subscribed.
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
