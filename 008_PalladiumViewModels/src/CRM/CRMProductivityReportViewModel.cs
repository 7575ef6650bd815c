/*
 * Drives a filter form for a CRM productivity report, then builds and opens that report. On
 * construction it fills five single-pick lists (vendor, customer, project, inventory item,
 * activity status), each headed by an <<ALL>> row. It also fills three multi-select grids
 * (activity, activity group, assign-to users), each controlled by an All / Selected / Search mode
 * held in a SelectionControlEntity. Each selection change runs GoodToGo, which keeps
 * IsReportOKButtonEnable in step with whether every checked filter has a usable value. The view
 * supplies picker dialogs, select-all prompts, closing and the report viewer through the events at
 * the end of the class. OKClick calls PrintData, which turns the current filters into report
 * parameters and raises EventOpenActiveReportView once a matching query has returned rows.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.IO;
using System.Linq;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// Inherits RaisePropertyChanged from BaseViewModel; the bound properties below call it after
    /// storing each new value, so the view refreshes on every set.
    /// </summary>
    public class CRMProductivityReportViewModel : BaseViewModel
    {

        #region "Properties and Variables"

        /// <summary>
        /// Repository for the lookup lists, the three grid loads and the row check in PrintData;
        /// created once in the constructor and shared by every load.
        /// </summary>
        private CRMReportDB _cRMReportDB;
        private bool _isReportOKButtonEnable;
        private DateTime _startDueDate;
        private DateTime _endDueDate;
        /// <summary>
        /// Passed unchanged both as the SearchByDueCreated report parameter and as the last
        /// argument of GetCRMProductivityTask; the constructor starts it at 1.
        /// </summary>
        private int _searchByDueCreated;

        /// <summary>
        /// Holds the page document built by the latest PrintData call; PrintData sets it back to
        /// null once the viewer model has been given the document.
        /// </summary>
        public PageDocument report;
        /// <summary>
        /// Used only in PrintData to fetch company data; a null result there stops the report with
        /// a NoDataFoundException.
        /// </summary>
        public ContractBillingDB _contractBillingDB = null;

        /// <summary>
        /// Backing stores for the public list properties; LoadSQL replaces each list with a new
        /// collection, so bindings follow the change notice raised by the public setter.
        /// </summary>
        private ObservableCollection<VendorEntity> _vendorEntities { get; set; }
        private ObservableCollection<CustomerEntity> _customerEntities { get; set; }
        private ObservableCollection<ProjectsPickerEntity> _projectsEntities { get; set; }
        private ObservableCollection<InventoryEntity> _inventoryEntities { get; set; }
        private ObservableCollection<ActivityStatusEntity> _activityStatusEntities { get; set; }
        /// <summary>
        /// Current pick for each single-pick filter. GoodToGo reads the key field of the vendor,
        /// customer, project and inventory picks; the activity status pick is not among its checks.
        /// </summary>
        private VendorEntity _selectedVendorEntity { get; set; }
        private CustomerEntity _selectedCustomerEntity { get; set; }
        private ProjectsPickerEntity _selectedProjectsEntity { get; set; }
        private InventoryEntity _selectedInventoryEntity { get; set; }
        private ActivityStatusEntity _selectedActivityStatusEntity { get; set; }

        public int SearchByDueCreated
        {
            get { return _searchByDueCreated; }
            set
            {
                _searchByDueCreated = value;
                RaisePropertyChanged(() => SearchByDueCreated);
            }
        }

        /// <summary>
        /// Bound to the OK button's enabled state; only GoodToGo writes it.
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

        public DateTime StartDueDate
        {
            get { return _startDueDate; }
            set
            {
                _startDueDate = value;
                RaisePropertyChanged(() => StartDueDate);
            }
        }

        public DateTime EndDueDate
        {
            get { return _endDueDate; }
            set
            {
                _endDueDate = value;
                RaisePropertyChanged(() => EndDueDate);
            }
        }

        /// <summary>
        /// LoadSQL assigns a fresh collection here after each query, so this setter's change notice
        /// is what makes the bound list show the loaded rows.
        /// </summary>
        public ObservableCollection<VendorEntity> VendorEntities
        {
            get { return _vendorEntities; }
            set
            {
                _vendorEntities = value;
                RaisePropertyChanged(() => VendorEntities);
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

        public ObservableCollection<ProjectsPickerEntity> ProjectsEntities
        {
            get { return _projectsEntities; }
            set
            {
                _projectsEntities = value;
                RaisePropertyChanged(() => ProjectsEntities);
            }
        }

        public ObservableCollection<InventoryEntity> InventoryEntities
        {
            get { return _inventoryEntities; }
            set
            {
                _inventoryEntities = value;
                RaisePropertyChanged(() => InventoryEntities);
            }
        }

        public ObservableCollection<ActivityStatusEntity> ActivityStatusEntities
        {
            get { return _activityStatusEntities; }
            set
            {
                _activityStatusEntities = value;
                RaisePropertyChanged(() => ActivityStatusEntities);
            }
        }

        /// <summary>
        /// Each single-pick setter runs GoodToGo after its change notice, so picking a blank or
        /// unmatched entry turns OK off at once.
        /// </summary>
        public VendorEntity SelectedVendorEntity
        {
            get { return _selectedVendorEntity; }
            set
            {
                _selectedVendorEntity = value;
                RaisePropertyChanged(() => SelectedVendorEntity);
                GoodToGo();
            }
        }

        public CustomerEntity SelectedCustomerEntity
        {
            get { return _selectedCustomerEntity; }
            set
            {
                _selectedCustomerEntity = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
                GoodToGo();
            }
        }

        public ProjectsPickerEntity SelectedProjectsEntity
        {
            get { return _selectedProjectsEntity; }
            set
            {
                _selectedProjectsEntity = value;
                RaisePropertyChanged(() => SelectedProjectsEntity);
                GoodToGo();
            }
        }

        public InventoryEntity SelectedInventoryEntity
        {
            get { return _selectedInventoryEntity; }
            set
            {
                _selectedInventoryEntity = value;
                RaisePropertyChanged(() => SelectedInventoryEntity);
                GoodToGo();
            }
        }

        public ActivityStatusEntity SelectedActivityStatusEntity
        {
            get { return _selectedActivityStatusEntity; }
            set
            {
                _selectedActivityStatusEntity = value;
                RaisePropertyChanged(() => SelectedActivityStatusEntity);
                GoodToGo();
            }
        }

        /// <summary>
        /// Bound to grid selection changes; it only reruns GoodToGo, because adding or removing
        /// items in a selected collection does not pass through that collection's property setter.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }

        public RelayCommand OKClickCommand { get; set; }

        public RelayCommand CloseReportCommand { get; set; }

        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        public RelayCommand OpenInventoryPickerCommand { get; set; }
        public RelayCommand OpenProjectPickerCommand { get; set; }

        #region Activity

        /// <summary>
        /// Holds the activity grid's mode in three flags, IsAll, IsSelected and IsSearch;
        /// ActivityChangedClick clears whichever two are not in effect.
        /// </summary>
        private SelectionControlEntity _activityEntity;
        public SelectionControlEntity ActivityEntity
        {
            get { return _activityEntity; }
            set
            {
                _activityEntity = value;
                RaisePropertyChanged(() => ActivityEntity);
            }
        }

        /// <summary>
        /// Enable flags for the activity controls. The grid starts disabled until the constructor
        /// turns it on; the inactive checkbox and select-all button start enabled and are turned
        /// off only in All mode.
        /// </summary>
        private bool _isCheckedInactiveActivity;
        private bool _isEnabledActivityGrid;
        private bool _isEnabledInactiveActivity = true;
        private bool _isEnabledSelectAllBtnActivity = true;

        public bool IsEnabledSelectAllBtnActivity
        {
            get { return _isEnabledSelectAllBtnActivity; }
            set
            {
                _isEnabledSelectAllBtnActivity = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnActivity);
            }
        }

        public bool IsEnabledActivityGrid
        {
            get { return _isEnabledActivityGrid; }
            set
            {
                _isEnabledActivityGrid = value;
                RaisePropertyChanged(() => IsEnabledActivityGrid);
            }
        }

        private ObservableCollection<ActivityEntity> _activityEntities;
        public ObservableCollection<ActivityEntity> ActivityEntities
        {
            get { return _activityEntities; }
            set
            {
                _activityEntities = value;
                RaisePropertyChanged(() => ActivityEntities);
            }
        }

        /// <summary>
        /// Rows chosen in the activity grid. SelectAllActivityClick clears and refills this same
        /// collection in place, and PrintData joins the ActivityName of each row into one comma
        /// list.
        /// </summary>
        private ObservableCollection<ActivityEntity> _selectedActivityEntity;
        public ObservableCollection<ActivityEntity> SelectedActivityEntity
        {
            get { return _selectedActivityEntity; }
            set
            {
                _selectedActivityEntity = value;
                RaisePropertyChanged(() => SelectedActivityEntity);
                GoodToGo();
            }
        }

        private string _searchTextActivity;
        /// <summary>
        /// Each new search text reloads the grid before the change notice goes out; in Search mode
        /// a blank or whitespace text leaves the grid empty.
        /// </summary>
        public string SearchTextActivity
        {
            get { return _searchTextActivity; }
            set
            {
                _searchTextActivity = value;
                RefreshFormActivity();
                RaisePropertyChanged(() => SearchTextActivity);
            }
        }

        private bool _isEnabledSearchTextActivity;
        public bool IsEnabledSearchTextActivity
        {
            get { return _isEnabledSearchTextActivity; }
            set
            {
                _isEnabledSearchTextActivity = value;
                RaisePropertyChanged(() => IsEnabledSearchTextActivity);
            }
        }

        /// <summary>
        /// Toggling this reloads the grid, passing the new flag to CRMLoadActivity as its third
        /// argument.
        /// </summary>
        public bool IsCheckedInactiveActivity
        {
            get { return _isCheckedInactiveActivity; }
            set
            {
                _isCheckedInactiveActivity = value;
                RaisePropertyChanged(() => IsCheckedInactiveActivity);
                RefreshFormActivity();
            }
        }

        public bool IsEnabledInactiveActivity
        {
            get { return _isEnabledInactiveActivity; }
            set
            {
                _isEnabledInactiveActivity = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivity);
            }
        }

        /// <summary>
        /// Wired to ActivityChangedClick in the constructor; it reapplies the mode flags and
        /// reloads the grid whenever the mode choice changes.
        /// </summary>
        public RelayCommand ActivityChangedCommand { get; set; }

        public RelayCommand SelectAllActivityCommand { get; set; }

        #endregion

        #region Activity Group

        /// <summary>
        /// Mode flags for the activity group grid, used the same way ActivityEntity is used for the
        /// activity grid.
        /// </summary>
        private SelectionControlEntity _activityGroupEntity;
        public SelectionControlEntity ActivityGroupEntity
        {
            get { return _activityGroupEntity; }
            set
            {
                _activityGroupEntity = value;
                RaisePropertyChanged(() => ActivityGroupEntity);
            }
        }

        /// <summary>
        /// Start values match the activity grid: the grid is disabled until the constructor enables
        /// it, while the inactive checkbox and select-all button start enabled.
        /// </summary>
        private bool _isCheckedInactiveActivityGroup;
        private bool _isEnabledActivityGroupGrid;
        private bool _isEnabledInactiveActivityGroup = true;
        private bool _isEnabledSelectAllBtnActivityGroup = true;

        public bool IsEnabledSelectAllBtnActivityGroup
        {
            get { return _isEnabledSelectAllBtnActivityGroup; }
            set
            {
                _isEnabledSelectAllBtnActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnActivityGroup);
            }
        }

        public bool IsEnabledActivityGroupGrid
        {
            get { return _isEnabledActivityGroupGrid; }
            set
            {
                _isEnabledActivityGroupGrid = value;
                RaisePropertyChanged(() => IsEnabledActivityGroupGrid);
            }
        }

        private ObservableCollection<ActivityGroupEntity> _activityGroupEntities;
        public ObservableCollection<ActivityGroupEntity> ActivityGroupEntities
        {
            get { return _activityGroupEntities; }
            set
            {
                _activityGroupEntities = value;
                RaisePropertyChanged(() => ActivityGroupEntities);
            }
        }

        private ObservableCollection<ActivityGroupEntity> _selectedActivityGroupEntity;
        /// <summary>
        /// Chosen group rows; PrintData joins their ActivityGroupName values into the
        /// ActivityGroupName parameter and the query's group argument.
        /// </summary>
        public ObservableCollection<ActivityGroupEntity> SelectedActivityGroupEntity
        {
            get { return _selectedActivityGroupEntity; }
            set
            {
                _selectedActivityGroupEntity = value;
                RaisePropertyChanged(() => SelectedActivityGroupEntity);
                GoodToGo();
            }
        }

        private string _searchTextActivityGroup;
        public string SearchTextActivityGroup
        {
            get { return _searchTextActivityGroup; }
            set
            {
                // Reloads the group grid on each change of the text, before the change notice is
                // raised.
                _searchTextActivityGroup = value;
                RefreshFormActivityGroup();
                RaisePropertyChanged(() => SearchTextActivityGroup);
            }
        }

        private bool _isEnabledSearchTextActivityGroup;
        public bool IsEnabledSearchTextActivityGroup
        {
            get { return _isEnabledSearchTextActivityGroup; }
            set
            {
                _isEnabledSearchTextActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledSearchTextActivityGroup);
            }
        }

        public bool IsCheckedInactiveActivityGroup
        {
            get { return _isCheckedInactiveActivityGroup; }
            set
            {
                _isCheckedInactiveActivityGroup = value;
                RaisePropertyChanged(() => IsCheckedInactiveActivityGroup);
                // Reloads the group grid with the new inactive flag passed to
                // CRMLoadActivityGroup.
                RefreshFormActivityGroup();
            }
        }

        public bool IsEnabledInactiveActivityGroup
        {
            get { return _isEnabledInactiveActivityGroup; }
            set
            {
                _isEnabledInactiveActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivityGroup);
            }
        }

        public RelayCommand ActivityGroupChangedCommand { get; set; }

        public RelayCommand SelectAllActivityGroupCommand { get; set; }

        #endregion

        #region Assign to

        /// <summary>
        /// Mode flags for the assign-to grid, whose rows are UserEntity records rather than
        /// activities.
        /// </summary>
        private SelectionControlEntity _agentEntity;

        public SelectionControlEntity AgentEntity
        {
            get { return _agentEntity; }
            set
            {
                _agentEntity = value;
                RaisePropertyChanged(() => AgentEntity);
            }
        }

        /// <summary>
        /// Start values match the other two grids: the grid is disabled until the constructor
        /// enables it, while the checkbox and select-all button start enabled.
        /// </summary>
        private bool _isCheckedInactiveAgent;
        private bool _isEnabledAgentGrid;
        private bool _isEnabledInactiveAgent = true;
        private bool _isEnabledSelectAllBtnAgent = true;

        public bool IsEnabledSelectAllBtnAgent
        {
            get { return _isEnabledSelectAllBtnAgent; }
            set
            {
                _isEnabledSelectAllBtnAgent = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnAgent);
            }
        }

        public bool IsEnabledAgentGrid
        {
            get { return _isEnabledAgentGrid; }
            set
            {
                _isEnabledAgentGrid = value;
                RaisePropertyChanged(() => IsEnabledAgentGrid);
            }
        }

        /// <summary>
        /// Users offered in the assign-to grid; RefreshFormAgent adds a single Administrator row
        /// when the load comes back empty outside Search mode.
        /// </summary>
        private ObservableCollection<UserEntity> _agentEntities;
        public ObservableCollection<UserEntity> AgentEntities
        {
            get { return _agentEntities; }
            set
            {
                _agentEntities = value;
                RaisePropertyChanged(() => AgentEntities);
            }
        }

        /// <summary>
        /// Chosen users; PrintData joins their UserName values, not their display names, into the
        /// AssignTo parameter and the query's agent argument.
        /// </summary>
        private ObservableCollection<UserEntity> _selectedAgentEntity;
        public ObservableCollection<UserEntity> SelectedAgentEntity
        {
            get { return _selectedAgentEntity; }
            set
            {
                _selectedAgentEntity = value;
                RaisePropertyChanged(() => SelectedAgentEntity);
                GoodToGo();
            }
        }

        private string _searchTextAgent;
        public string SearchTextAgent
        {
            get { return _searchTextAgent; }
            set
            {
                _searchTextAgent = value;
                RefreshFormAgent();
                RaisePropertyChanged(() => SearchTextAgent);
            }
        }

        private bool _isEnabledSearchTextAgent;
        public bool IsEnabledSearchTextAgent
        {
            get { return _isEnabledSearchTextAgent; }
            set
            {
                _isEnabledSearchTextAgent = value;
                RaisePropertyChanged(() => IsEnabledSearchTextAgent);
            }
        }

        public bool IsCheckedInactiveAgent
        {
            get { return _isCheckedInactiveAgent; }
            set
            {
                _isCheckedInactiveAgent = value;
                RaisePropertyChanged(() => IsCheckedInactiveAgent);
                RefreshFormAgent();
            }
        }

        public bool IsEnabledInactiveAgent
        {
            get { return _isEnabledInactiveAgent; }
            set
            {
                _isEnabledInactiveAgent = value;
                RaisePropertyChanged(() => IsEnabledInactiveAgent);
            }
        }

        public RelayCommand AgentChangedCommand { get; set; }

        public RelayCommand SelectAllAgentCommand { get; set; }

        #endregion

        #endregion

        #region "Code Constructor"

        /// <summary>
        /// Builds every collection and command, starts the lookup load, then puts each grid in
        /// Selected mode and loads it. Any exception is shown in an error dialog instead of being
        /// thrown, so the form can still open with only part of its data.
        /// </summary>
        public CRMProductivityReportViewModel()
        {
            try
            {
                _cRMReportDB = new CRMReportDB();
                _contractBillingDB = new ContractBillingDB();

                VendorEntities = new ObservableCollection<VendorEntity>();
                CustomerEntities = new ObservableCollection<CustomerEntity>();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>();
                InventoryEntities = new ObservableCollection<InventoryEntity>();
                ActivityStatusEntities = new ObservableCollection<ActivityStatusEntity>();
                // Placeholder picks with blank keys; until LoadSQL swaps in the <<ALL>> rows,
                // GoodToGo sees them as unset and keeps OK disabled.
                SelectedVendorEntity = new VendorEntity();
                SelectedCustomerEntity = new CustomerEntity();
                SelectedProjectsEntity = new ProjectsPickerEntity();
                SelectedInventoryEntity = new InventoryEntity();
                SelectedActivityStatusEntity = new ActivityStatusEntity();

                // Each SelectionControlEntity is assigned before its selected collection, because
                // that collection's setter runs GoodToGo. GoodToGo reads IsAll on the control as
                // soon as the collection is non-null and empty.
                ActivityEntity = new SelectionControlEntity();
                ActivityEntities = new ObservableCollection<ActivityEntity>();
                SelectedActivityEntity = new ObservableCollection<ActivityEntity>();

                ActivityGroupEntity = new SelectionControlEntity();
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>();
                SelectedActivityGroupEntity = new ObservableCollection<ActivityGroupEntity>();

                AgentEntity = new SelectionControlEntity();
                AgentEntities = new ObservableCollection<UserEntity>();
                SelectedAgentEntity = new ObservableCollection<UserEntity>();

                OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPickerClick);
                OpenVendorPickerCommand = new RelayCommand(OpenVendorPickerClick);
                OpenInventoryPickerCommand = new RelayCommand(OpenInventoryPickerClick);
                OpenProjectPickerCommand = new RelayCommand(OpenProjectPickerClick);

                ActivityChangedCommand = new RelayCommand(ActivityChangedClick);
                SelectAllActivityCommand = new RelayCommand(SelectAllActivityClick);
            
                ActivityGroupChangedCommand = new RelayCommand(ActivityGroupChangedClick);
                SelectAllActivityGroupCommand = new RelayCommand(SelectAllActivityGroupClick);

                AgentChangedCommand = new RelayCommand(AgentChangedClick);
                SelectAllAgentCommand = new RelayCommand(SelectAllAgentClick);

                GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
                OKClickCommand = new RelayCommand(OKClick);
                CloseReportCommand = new RelayCommand(CloseReport);

                // The constructor's starting value for this filter, which goes unchanged into the
                // report parameter and the row check in PrintData.
                SearchByDueCreated = 1;
                //Load data from database
                LoadSQL();

                // Both date bounds start at mSysVariables.dteSessionDate, giving a single-day
                // range until the user edits them.
                StartDueDate = mSysVariables.dteSessionDate;
                EndDueDate = mSysVariables.dteSessionDate;

                // Starting each grid in Selected mode with the grid enabled means at least one row
                // must be ticked, because an empty selection outside All mode keeps OK disabled.
                ActivityEntity.IsSelected = true;
                IsEnabledActivityGrid = true;
                RefreshFormActivity();

                ActivityGroupEntity.IsSelected = true;
                IsEnabledActivityGroupGrid = true;
                RefreshFormActivityGroup();

                AgentEntity.IsSelected = true;
                IsEnabledAgentGrid = true;
                RefreshFormAgent();
            }               
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Raises EventCloseForm for the view to close the form; with no handler attached nothing
        /// happens.
        /// </summary>
        private void CloseReport()
        {
            try
            {
                if (EventCloseForm != null)
                {
                    EventCloseForm();
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// PrintData is async void, so it returns to this point at its first await; errors after
        /// that are shown by PrintData's own handler.
        /// </summary>
        private void OKClick()
        {
            try
            {
                PrintData();

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        private void GridSelectionChangedClick() //DataGrid selection change
        {
            try
            {
                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Turns OK on only when each multi-select grid is in All mode or has at least one selected
        /// row, and the customer, inventory, project and vendor picks each have a non-blank key. A
        /// null collection or pick fails its clause's first test and is not counted as missing.
        /// Example: in Selected mode with nothing ticked, Count is 0 and IsAll is false, so OK goes
        /// off even if every pick is set.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if (SelectedActivityEntity is not null && SelectedActivityEntity.Count == 0 && !ActivityEntity.IsAll ||
                   SelectedActivityGroupEntity is not null && SelectedActivityGroupEntity.Count == 0 && !ActivityGroupEntity.IsAll ||
                   SelectedAgentEntity is not null && SelectedAgentEntity.Count == 0 && !AgentEntity.IsAll ||
                   SelectedCustomerEntity is not null && string.IsNullOrWhiteSpace(SelectedCustomerEntity.CustomerName) ||
                   SelectedInventoryEntity is not null && string.IsNullOrWhiteSpace(SelectedInventoryEntity.PartNumber) ||
                   SelectedProjectsEntity is not null && string.IsNullOrWhiteSpace(SelectedProjectsEntity.ProjectNumber) ||
                   SelectedVendorEntity is not null && string.IsNullOrWhiteSpace(SelectedVendorEntity.VendorName))
                {
                    IsReportOKButtonEnable = false;
                    return;
                }

                IsReportOKButtonEnable = true;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Loads the five lookup lists in turn, awaiting each query before the next starts. Each
        /// list gets an &lt;&lt;ALL&gt;&gt; row at index 0, which is then selected, so every pick
        /// starts unfiltered; PrintData passes the literal &lt;&lt;ALL&gt;&gt; key on. A failing
        /// query stops the later loads and shows the error, which leaves those lists empty with
        /// their blank placeholder picks.
        /// </summary>
        public async void LoadSQL()
        {
            try 
            {
                IEnumerable<VendorEntity> vendEntity = await _cRMReportDB.CRMLoadVendor();
                VendorEntities = new ObservableCollection<VendorEntity>(vendEntity);
                VendorEntities.Insert(0, new VendorEntity { VendorName = "<<ALL>>", VendDesc = "<<ALL>>" });
                // Setting the pick through its property reruns GoodToGo, so OK can come on once
                // the last blank placeholder has been replaced.
                SelectedVendorEntity = VendorEntities[0];

                IEnumerable<CustomerEntity> custEntity = await _cRMReportDB.CRMLoadCustomer();
                CustomerEntities = new ObservableCollection<CustomerEntity>(custEntity);
                CustomerEntities.Insert(0, new CustomerEntity { CustomerName = "<<ALL>>", CustomerDesc = "<<ALL>>" });
                SelectedCustomerEntity = CustomerEntities[0];

                IEnumerable<ProjectsPickerEntity> projEntity = await _cRMReportDB.CRMLoadProject();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>(projEntity);
                ProjectsEntities.Insert(0, new ProjectsPickerEntity { ProjectNumber = "<<ALL>>", ProjectName = "<<ALL>>" });
                SelectedProjectsEntity = ProjectsEntities[0];

                IEnumerable<InventoryEntity> invEntity = await _cRMReportDB.CRMLoadInventoryEntity();
                InventoryEntities = new ObservableCollection<InventoryEntity>(invEntity);
                InventoryEntities.Insert(0, new InventoryEntity { PartNumber = "<<ALL>>", Description = "<<ALL>>" });
                SelectedInventoryEntity = InventoryEntities[0];

                IEnumerable<ActivityStatusEntity> actEntity = await _cRMReportDB.CRMLoadActivityStatus();
                ActivityStatusEntities = new ObservableCollection<ActivityStatusEntity>(actEntity);
                ActivityStatusEntities.Insert(0, new ActivityStatusEntity { StatusType = "<<ALL>>", StatusDescription = "<<ALL>>" });
                SelectedActivityStatusEntity = ActivityStatusEntities[0];
            }
            catch (Exception exc) 
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Opens the project picker through the view. When the picker returns true, the chosen
        /// number is looked up in the loaded ProjectsEntities. With no handler no dialog opens, and
        /// a false return keeps the old pick.
        /// </summary>
        private void OpenProjectPickerClick()
        {
            try
            {
                if (EventOpenProjectPicker != null)
                {
                    ProjectsPickerViewModel vm = new ProjectsPickerViewModel();
                    if (EventOpenProjectPicker.Invoke(vm))
                    {
                        SelectedProjectsEntity = ProjectsEntities.Where(x => x.ProjectNumber == vm.ProjectNumberPicked).FirstOrDefault();
                        if (SelectedProjectsEntity is null)
                        {
                            // A null pick would fail GoodToGo's first test and let OK through; the
                            // empty entity's blank ProjectNumber turns OK off instead and gives
                            // PrintData a non-null object.
                            SelectedProjectsEntity = new ProjectsPickerEntity();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Sets the inventory picker to single selection, with today's date for price lists, and
        /// loads its data before the view shows it. Only the first picked part is used, matched by
        /// PartNumber against InventoryEntities; an empty pick list leaves the current selection as
        /// it is.
        /// </summary>
        private void OpenInventoryPickerClick()
        {
            try
            {
                if (EventOpenInventoryPicker != null)
                {
                    InventoryPickerViewModel vm = new InventoryPickerViewModel(InventoryTypeFind.Stock, "", "", false, "REGULAR", "", false, false, "", false, false);
                    vm.CurrentPricelistDate = DateTime.Now.Date;
                    vm.SelectionMode = (SelectionType.SingleSelection).GetDescriptionAttribute(true);
                    vm.InitializeData(true); //Initialize all variables that need initial data load.
                    if (EventOpenInventoryPicker(vm))
                    {
                        if (vm.PickedInventoryList.Count > 0)
                        {
                            SelectedInventoryEntity = InventoryEntities.Where(x => x.PartNumber == vm.PickedInventoryList.First().PartNumber).FirstOrDefault();
                            if (SelectedInventoryEntity is null)
                            {
                                SelectedInventoryEntity = new InventoryEntity();
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Matches the picker's VendNumberPicked against VendorName in the loaded list, since
        /// VendorName is the key that GoodToGo and PrintData read for vendors. An unmatched value
        /// becomes a blank entity that turns OK off.
        /// </summary>
        private void OpenVendorPickerClick()
        {
            try
            {
                if (EventOpenVendorPicker != null)
                {
                    VendorPickViewModel vm = new VendorPickViewModel(false);
                    if (EventOpenVendorPicker(vm))
                    {
                        SelectedVendorEntity = VendorEntities.Where(x => x.VendorName == vm.VendNumberPicked).FirstOrDefault();
                        if (SelectedVendorEntity is null)
                        {
                            SelectedVendorEntity = new VendorEntity();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Matches the picker's CustName against CustomerName in the loaded list. As with the other
        /// pickers, an unmatched value leaves a blank pick, and OK is disabled until a listed
        /// customer is chosen.
        /// </summary>
        private void OpenCustomerPickerClick()
        {
            try
            {
                if (EventOpenCustomerPicker != null)
                {
                    CustomerPickViewModel vm = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
                    if (EventOpenCustomerPicker(vm))
                    {
                        SelectedCustomerEntity = CustomerEntities.Where(x => x.CustomerName == vm.CustName).FirstOrDefault();
                        if (SelectedCustomerEntity is null)
                        {
                            SelectedCustomerEntity = new CustomerEntity();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Rebuilds the activity grid for the current mode. The old list is cleared first, so the
        /// grid empties at once, and Search mode with blank text stops there. Otherwise the text is
        /// wrapped in % signs ("call" becomes "%call%"), while All and Selected modes send "%%".
        /// The pattern goes to CRMLoadActivity with IsSearch and the inactive flag. The result
        /// replaces the collection through its setter, then GoodToGo rechecks OK.
        /// </summary>
        private async void RefreshFormActivity()
        {
            try
            {
                string activity = string.Empty;

                if (ActivityEntities is not null)
                {
                    ActivityEntities.Clear();
                }

                if (ActivityEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivity) || string.IsNullOrWhiteSpace(SearchTextActivity))
                    { return; }
                    activity = "%" + SearchTextActivity + "%";
                }
                else
                {
                    activity = "%%";
                }

                IEnumerable<ActivityEntity> activityEntities = await _cRMReportDB.CRMLoadActivity(ActivityEntity.IsSearch, activity, IsCheckedInactiveActivity);

                ActivityEntities = new ObservableCollection<ActivityEntity>(activityEntities);

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Applies a new mode choice. It first enables the grid, select-all button and inactive
        /// checkbox, turns the search box off and raises EventUnSelectAllActivity. It then tests
        /// IsSearch, IsSelected and IsAll in that order, so when more than one flag is set the
        /// earliest wins and the others are cleared.
        /// </summary>
        private void ActivityChangedClick()
        {
            try
            {
                IsEnabledActivityGrid = true;
                IsEnabledSelectAllBtnActivity = true;
                IsEnabledInactiveActivity = true;
                IsEnabledSearchTextActivity = false;

                if (EventUnSelectAllActivity != null)
                {
                    EventUnSelectAllActivity();
                }

                if (ActivityEntity.IsSearch)
                {
                    ActivityEntity.IsAll = false;
                    ActivityEntity.IsSelected = false;
                    IsEnabledSearchTextActivity = true;
                    RefreshFormActivity();
                }
                else if (ActivityEntity.IsSelected)
                {
                    ActivityEntity.IsAll = false;
                    ActivityEntity.IsSearch = false;
                    RefreshFormActivity();
                }
                else if (ActivityEntity.IsAll)
                {
                    // All mode locks the grid, select-all button and inactive checkbox. GoodToGo
                    // passes the activity check in this mode whatever SelectedActivityEntity
                    // holds, so OK does not depend on the select-all below.
                    ActivityEntity.IsSearch = false;
                    ActivityEntity.IsSelected = false;
                    IsEnabledActivityGrid = false;
                    IsEnabledSelectAllBtnActivity = false;
                    IsEnabledInactiveActivity = false;
                    RefreshFormActivity();
                    SelectAllActivityClick();
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Fills SelectedActivityEntity with every listed row, or empties it, according to the
        /// answer from EventSelectAllActivity, which is given the row count. Without a handler it
        /// selects all rows. An empty list returns before asking, and GoodToGo is called directly
        /// because the collection is changed in place.
        /// </summary>
        private void SelectAllActivityClick()
        {
            try
            {
                if (ActivityEntities is not null && ActivityEntities.Count == 0)
                {
                    return;
                }
                bool isSelectAll = true;
                if (EventSelectAllActivity != null)
                {
                    isSelectAll = EventSelectAllActivity((long)ActivityEntities.Count);
                }
                if (isSelectAll)
                {
                    SelectedActivityEntity.Clear();
                    foreach (ActivityEntity aEntity in ActivityEntities)
                    {
                        SelectedActivityEntity.Add(aEntity);
                    }
                }
                else
                {
                    SelectedActivityEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Same steps as RefreshFormActivity for the group grid, using SearchTextActivityGroup, the
        /// group inactive flag and CRMLoadActivityGroup; search mode with blank text leaves the
        /// grid cleared.
        /// </summary>
        private async void RefreshFormActivityGroup()
        {
            try
            {
                string activityGroup = string.Empty;

                if (ActivityGroupEntities is not null)
                {
                    ActivityGroupEntities.Clear();
                }

                if (ActivityGroupEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivityGroup) || string.IsNullOrWhiteSpace(SearchTextActivityGroup))
                    { return; }
                    activityGroup = "%" + SearchTextActivityGroup + "%";
                }
                else
                {
                    activityGroup = "%%";
                }

                IEnumerable<ActivityGroupEntity> activityEntities = await _cRMReportDB.CRMLoadActivityGroup(ActivityGroupEntity.IsSearch, activityGroup, IsCheckedInactiveActivityGroup);
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(activityEntities);

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Mirror of ActivityChangedClick for the group grid: the same resets, the same IsSearch,
        /// IsSelected, IsAll order, and EventUnSelectAllActivityGroup raised before the mode is
        /// applied.
        /// </summary>
        private void ActivityGroupChangedClick()
        {
            try
            {
                IsEnabledActivityGroupGrid = true;
                IsEnabledSelectAllBtnActivityGroup = true;
                IsEnabledInactiveActivityGroup = true;
                IsEnabledSearchTextActivityGroup = false;

                if (EventUnSelectAllActivityGroup != null)
                {
                    EventUnSelectAllActivityGroup();
                }

                if (ActivityGroupEntity.IsSearch)
                {
                    ActivityGroupEntity.IsAll = false;
                    ActivityGroupEntity.IsSelected = false;
                    IsEnabledSearchTextActivityGroup = true;
                    RefreshFormActivityGroup();
                }
                else if (ActivityGroupEntity.IsSelected)
                {
                    ActivityGroupEntity.IsAll = false;
                    ActivityGroupEntity.IsSearch = false;
                    RefreshFormActivityGroup();
                }
                else if (ActivityGroupEntity.IsAll)
                {
                    ActivityGroupEntity.IsSearch = false;
                    ActivityGroupEntity.IsSelected = false;
                    IsEnabledActivityGroupGrid = false;
                    IsEnabledSelectAllBtnActivityGroup = false;
                    IsEnabledInactiveActivityGroup = false;
                    RefreshFormActivityGroup();
                    SelectAllActivityGroupClick();
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Mirror of SelectAllActivityClick. EventSelectAllActivityGroup gets the group count and
        /// decides between all rows and none; with no handler every row is selected.
        /// </summary>
        private void SelectAllActivityGroupClick()
        {
            try
            {
                if (ActivityGroupEntities is not null && ActivityGroupEntities.Count == 0)
                {
                    return;
                }
                bool isSelectAll = true;
                if (EventSelectAllActivityGroup != null)
                {
                    isSelectAll = EventSelectAllActivityGroup((long)ActivityGroupEntities.Count);
                }
                if (isSelectAll)
                {
                    SelectedActivityGroupEntity.Clear();
                    foreach (ActivityGroupEntity aEntity in ActivityGroupEntities)
                    {
                        SelectedActivityGroupEntity.Add(aEntity);
                    }
                }
                else
                {
                    SelectedActivityGroupEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Loads users for the assign-to grid in the same way as the activity grids, building a
        /// %text% or %% pattern and passing it with IsSearch and the inactive flag to CRMLoadAgent.
        /// </summary>
        private async void RefreshFormAgent()
        {
            try
            {
                string activityAgent = string.Empty;

                if (AgentEntities is not null)
                {
                    AgentEntities.Clear();
                }

                if (AgentEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextAgent) || string.IsNullOrWhiteSpace(SearchTextAgent))
                    { return; }
                    activityAgent = "%" + SearchTextAgent + "%";
                }
                else
                {
                    activityAgent = "%%";
                }

                IEnumerable<UserEntity> agentEntities = await _cRMReportDB.CRMLoadAgent(AgentEntity.IsSearch, activityAgent, IsCheckedInactiveAgent);
                AgentEntities = new ObservableCollection<UserEntity>(agentEntities);

                // When no users come back outside Search mode, one Administrator row is added so
                // the grid still offers a row to pick. A search that matches nothing keeps the
                // grid empty.
                if (AgentEntities is null || AgentEntities.Count == 0)
                {
                    if (!AgentEntity.IsSearch)
                    {
                        AgentEntities.Add(new UserEntity { UserName = "Administrator", Name = "Administrator" });
                    }
                }

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Mirror of ActivityChangedClick for the assign-to grid. It raises EventUnSelectAllAgent
        /// before the mode flags are applied.
        /// </summary>
        private void AgentChangedClick()
        {
            try
            {
                IsEnabledAgentGrid = true;
                IsEnabledSelectAllBtnAgent = true;
                IsEnabledInactiveAgent = true;
                IsEnabledSearchTextAgent = false;

                if (EventUnSelectAllAgent != null)
                {
                    EventUnSelectAllAgent();
                }

                if (AgentEntity.IsSearch)
                {
                    AgentEntity.IsAll = false;
                    AgentEntity.IsSelected = false;
                    IsEnabledSearchTextAgent = true;
                    RefreshFormAgent();
                }
                else if (AgentEntity.IsSelected)
                {
                    AgentEntity.IsAll = false;
                    AgentEntity.IsSearch = false;
                    RefreshFormAgent();
                }
                else if (AgentEntity.IsAll)
                {
                    AgentEntity.IsSearch = false;
                    AgentEntity.IsSelected = false;
                    IsEnabledAgentGrid = false;
                    IsEnabledSelectAllBtnAgent = false;
                    IsEnabledInactiveAgent = false;
                    RefreshFormAgent();
                    SelectAllAgentClick();
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Mirror of SelectAllActivityClick for users. EventSelectAllAgent gets the user count;
        /// selecting all copies each listed user, including an added Administrator row.
        /// </summary>
        private void SelectAllAgentClick()
        {
            try
            {
                if (AgentEntities is not null && AgentEntities.Count == 0)
                {
                    return;
                }
                bool isSelectAll = true;
                if (EventSelectAllAgent != null)
                {
                    isSelectAll = EventSelectAllAgent((long)AgentEntities.Count);
                }
                if (isSelectAll)
                {
                    SelectedAgentEntity.Clear();
                    foreach (UserEntity aEntity in AgentEntities)
                    {
                        SelectedAgentEntity.Add(aEntity);
                    }
                }
                else
                {
                    SelectedAgentEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Builds the report from its layout file, points its first data source at the current
        /// connection string, fills each named parameter from the form and opens it in a new viewer
        /// through EventOpenActiveReportView. Two checks throw NoDataFoundException, which the
        /// outer catch shows as a dialog: missing company data, and no rows from
        /// GetCRMProductivityTask for the same filters.
        /// </summary>
        public async void PrintData()
        {
            try
            {
                string reportName = "CRM Productivity Report";
                FormsSets masterForm = new FormsSets(false, string.Empty);
                // The layout path comes from FormsSets; the file is read into a PageReport, which
                // is wrapped in the PageDocument kept in the report field.
                var input = new FileInfo(masterForm.CRMProductivityReport);
                GrapeCity.ActiveReports.PageReport rpt = new GrapeCity.ActiveReports.PageReport(input);
                report = new PageDocument(rpt);

                // The connection is set at run time from mSysVariables.PL_CurrentConnectionString,
                // replacing whatever the layout's first data source holds.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = (ExpressionInfo)mSysVariables.PL_CurrentConnectionString;

                //Start Report **********************************************
                var COMP01_qryCompanyInfoEntity = await _contractBillingDB.GetCompanyData();
                // Company data is fetched here only to confirm it exists; the CompanyName
                // parameter below comes from mSysVariables instead.
                if (COMP01_qryCompanyInfoEntity is null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                var paramCustomer = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Pick keys are sent as they stand, so an <<ALL>> row sends the literal text
                // <<ALL>> to the report.
                paramCustomer.Value = SelectedCustomerEntity.CustomerName;
                report.Parameters["CustomerNumber"].Values.Add(paramCustomer);

                var paramVendor = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramVendor.Value = SelectedVendorEntity.VendorName;
                report.Parameters["VendorNumber"].Values.Add(paramVendor);

                var paramInventoryItem = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramInventoryItem.Value = SelectedInventoryEntity.PartNumber;
                report.Parameters["InventoryItemNumber"].Values.Add(paramInventoryItem);

                var paramProject = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramProject.Value = SelectedProjectsEntity.ProjectNumber;
                report.Parameters["ProjectNumber"].Values.Add(paramProject);

                var paramActivityStatus = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramActivityStatus.Value = SelectedActivityStatusEntity.StatusType;
                report.Parameters["ActivityStatus"].Values.Add(paramActivityStatus);

                var paramSearchBy = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramSearchBy.Value = SearchByDueCreated;
                report.Parameters["SearchByDueCreated"].Values.Add(paramSearchBy);

                var paramStartDue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Only the date parts of the two bounds are sent, dropping any time of day; the
                // query below gets the same values.
                paramStartDue.Value = StartDueDate.Date;
                report.Parameters["StartDue"].Values.Add(paramStartDue);

                var paramEndDue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramEndDue.Value = EndDueDate.Date;
                report.Parameters["EndDue"].Values.Add(paramEndDue);

                var paramReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(paramReportFooter);

                var paramCompanyHeader = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramCompanyHeader.Value = mSysVariables.PL_CurrentCompanyName;
                report.Parameters["CompanyName"].Values.Add(paramCompanyHeader);

                // The header formats both dates with the current culture's short date pattern, so
                // under a d/M/yyyy pattern each date reads day first, and the two are joined by
                // "to".
                string dotNetFriendlyDateFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;
                string reportFilterHeader = "Productivity Report " + StartDueDate.Date.ToString(dotNetFriendlyDateFormat) + " to " + EndDueDate.Date.ToString(dotNetFriendlyDateFormat);
                var paramReportFilterHeader = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramReportFilterHeader.Value = reportFilterHeader;
                report.Parameters["ReportFilterHeader"].Values.Add(paramReportFilterHeader);

                string activityGroup = string.Empty;
                // Joins the selected group names with commas and then cuts the trailing comma:
                // groups A and B give "A,B". With nothing selected the empty string is sent.
                if (SelectedActivityGroupEntity is not null && SelectedActivityGroupEntity.Count > 0)
                {
                    foreach (ActivityGroupEntity item in SelectedActivityGroupEntity)
                    {
                        activityGroup += item.ActivityGroupName + ",";
                    }
                    activityGroup = activityGroup.Substring(0, activityGroup.Length - 1);
                }
                var paramActivityGroup = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramActivityGroup.Value = activityGroup;
                report.Parameters["ActivityGroupName"].Values.Add(paramActivityGroup);

                string activity = string.Empty;
                // Same comma join for activity names; for example, three ticked activities give
                // "x,y,z", and no selection gives the empty string.
                if (SelectedActivityEntity is not null && SelectedActivityEntity.Count > 0)
                {
                    foreach (ActivityEntity item in SelectedActivityEntity)
                    {
                        activity += item.ActivityName + ",";
                    }
                    activity = activity.Substring(0, activity.Length - 1);
                }
                var paramActivity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramActivity.Value = activity;
                report.Parameters["ActivityName"].Values.Add(paramActivity);

                string agent = string.Empty;
                // Same comma join using each user's UserName.
                if (SelectedAgentEntity is not null && SelectedAgentEntity.Count > 0)
                {
                    foreach (UserEntity item in SelectedAgentEntity)
                    {
                        agent += item.UserName + ",";
                    }
                    agent = agent.Substring(0, agent.Length - 1);
                }
                var paramAgent = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramAgent.Value = agent;
                report.Parameters["AssignTo"].Values.Add(paramAgent);

                // Runs the report query with the same filters, joined lists and date parts, as a
                // check that rows exist before any viewer opens. The rows are only counted here.
                IEnumerable<CRMActivityTaskEntity> tblResult = await _cRMReportDB.GetCRMProductivityTask(SelectedCustomerEntity.CustomerName, SelectedVendorEntity.VendorName, SelectedInventoryEntity.PartNumber, SelectedProjectsEntity.ProjectNumber, activityGroup, activity, agent, SelectedActivityStatusEntity.StatusType, StartDueDate.Date, EndDueDate.Date, SearchByDueCreated);
                
                // An empty or null result throws, so the outer catch reports that no data was
                // found and no viewer is opened.
                if (tblResult is null || tblResult.Count() == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
 
                // A new viewer model is built on each call; it receives the document, title and
                // visibility flag, and is handed to the view with isRevision set to false.
                var activeReportViewerVM = new ActiveReportViewerViewModel();
                activeReportViewerVM.GrapeCityReportViewer.LoadDocument(report);
                activeReportViewerVM.ActiveReportViewerTitle = reportName;
                activeReportViewerVM.IsGrapeCityReportViewerVisible = true;
                if (EventOpenActiveReportView != null)
                {
                    EventOpenActiveReportView(activeReportViewerVM, false);
                }

                // Cleanup has its own try, so a failure here shows its own dialog after the viewer
                // has already been raised. Clearing the field drops this class's reference to the
                // document, then collection is forced after pending finalizers run.
                try
                {
                    if (report is not null)
                        report = null;
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception exc)
                {
                    ErrorDialog.ShowDialog(exc, false);
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        #endregion

        #region Event

        /// <summary>
        /// Hooks the view attaches for UI work: closing the form, showing the report viewer and
        /// opening picker dialogs. Picker delegates return bool, and true tells the caller to read
        /// the picked value from the view model it passed in.
        /// </summary>
        public delegate void DlgtCloseForm();
        public event DlgtCloseForm? EventCloseForm;

        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision);
        public event DlgtOpenActiveReportView? EventOpenActiveReportView;

        public delegate bool DlgtOpenCustomerPicker(CustomerPickViewModel customerPickViewModel);
        public event DlgtOpenCustomerPicker? EventOpenCustomerPicker;

        public delegate bool DlgtOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewmodel);
        public event DlgtOpenInventoryPicker? EventOpenInventoryPicker;

        public delegate bool DlgtOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel);
        public event DlgtOpenProjectPicker? EventOpenProjectPicker;

        public delegate bool DlgtOpenVendorPicker(VendorPickViewModel vendorPickViewModel);
        public event DlgtOpenVendorPicker? EventOpenVendorPicker;

        /// <summary>
        /// Grid hooks: the UnSelectAll events carry no data and are raised on every mode change.
        /// The SelectAll events get the current row count and return true to select all rows or
        /// false to clear them.
        /// </summary>
        public delegate void DlgtUnSelectAllActivity();
        public delegate bool DlgtSelectAllActivity(long activityCount);
        public event DlgtUnSelectAllActivity? EventUnSelectAllActivity;
        public event DlgtSelectAllActivity? EventSelectAllActivity;
        
        public delegate void DlgtUnSelectAllActivityGroup();
        public delegate bool DlgtSelectAllActivityGroup(long activityGroupCount);
        public event DlgtUnSelectAllActivityGroup? EventUnSelectAllActivityGroup;
        public event DlgtSelectAllActivityGroup? EventSelectAllActivityGroup;
    
        public delegate void DlgtUnSelectAllAgent();
        public delegate bool DlgtSelectAllAgent(long agentCount);
        public event DlgtUnSelectAllActivity? EventUnSelectAllAgent;
        public event DlgtSelectAllAgent? EventSelectAllAgent;

        #endregion
    }
}
