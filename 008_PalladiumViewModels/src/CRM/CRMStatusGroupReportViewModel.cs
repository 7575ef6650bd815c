/*
 * Drives the filter form for the CRM status group report and builds the report from it. Lookups
 * for vendors, customers, projects, stock items and activity statuses load once, each topped by an
 * "<<ALL>>" row, while three filter grids (activities, activity groups, agents) each run in All,
 * Selected or Search mode and reload from CRMReportDB. Every setter or command that changes a
 * filter ends in GoodToGo, which switches the OK button. The view works through the Dlgt* events:
 * it opens pickers, confirms select-all, clears grid selections, closes the form and shows the
 * finished report that PrintData builds from the current selections.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.IO;
using System.Linq;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// Each public property raises change notification from its setter. The Selected* setters also
    /// re-run GoodToGo, so any assignment to them, even null or a blank entity, updates
    /// IsReportOKButtonEnable at once.
    /// </summary>
    public class CRMStatusGroupReportViewModel : BaseViewModel
    {
        #region Declaration
        /// <summary>
        /// The Dlgt* delegates are the hooks the view supplies. A picker delegate receives a newly
        /// built picker view model and returns true when the user confirmed a choice. A select-all
        /// delegate receives a row count and returns whether to select every row. The unselect
        /// delegates take no arguments and clear the grid's selection in the view.
        /// </summary>
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision);
        public delegate bool DlgtOpenCustomerPicker(CustomerPickViewModel customerPickViewModel);
        public delegate bool DlgtOpenVendorPicker(VendorPickViewModel vendorPickViewModel);
        public delegate bool DlgtOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewmodel);
        public delegate bool DlgtOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel);
        public delegate void DlgtCloseForm();
        public delegate void DlgtUnSelectAllActivity();
        public delegate bool DlgtSelectAllActivity(Int64 activityCount);
        public delegate void DlgtUnSelectAllActivityGroup();
        public delegate bool DlgtSelectAllActivityGroup(Int64 activityGroupCount);
        public delegate void DlgtUnSelectAllAgent();
        public delegate bool DlgtSelectAllAgent(Int64 agentCount);
        /// <summary>
        /// Source of every lookup list, of each filter grid's rows, and of the row check that
        /// PrintData runs before it opens the viewer.
        /// </summary>
        CRMReportDB _cRMReportDB;
        bool _isReportOKButtonEnable;
        /// <summary>
        /// Status group code from the view's selector. PrintData's switch knows "AR", "AP", "STK",
        /// "PRJ" and "Workshop"; any other value, null included, takes the customer branch. The
        /// StatusGroupType parameter replaces a blank value with "AR", but the task query gets the
        /// field as it stands.
        /// </summary>
        private String _currentStatusGroup = "AR";
        private DateTime _startDueDate;
        private DateTime _endDueDate;
        /// <summary>
        /// Set to 1 by the constructor and bound to the view. It is passed unchanged to both the
        /// report parameter and the task query, and nothing in this class reads its value.
        /// </summary>
        private int _searchByDueCreated;
        /// <summary>
        /// Holds the page document only while PrintData runs. It is set to null after the document
        /// is handed to the viewer model.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        /// <summary>
        /// Used only by PrintData to fetch company data. A null result stops the report with
        /// NoDataFoundException.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        
        /// <summary>
        /// LOOK UPS
        /// </summary>
        #region LOOK UPS
        private ObservableCollection<VendorEntity> _vendorEntities { get; set; }
        private ObservableCollection<CustomerEntity> _customerEntities { get; set; }
        private ObservableCollection<ProjectsPickerEntity> _projectsEntities { get; set; }
        private ObservableCollection<InventoryEntity> _inventoryEntities { get; set; }
        private ObservableCollection<ActivityStatusEntity> _activityStatusEntities { get; set; }
        private VendorEntity _selectedVendorEntity { get; set; }
        private CustomerEntity _selectedCustomerEntity { get; set; }
        private ProjectsPickerEntity _selectedProjectsEntity { get; set; }
        private InventoryEntity _selectedInventoryEntity { get; set; }
        private ActivityStatusEntity _selectedActivityStatusEntity { get; set; }
        /// <summary>
        /// These enable flags start true so that each grid's inactive checkbox and select-all
        /// button work before any mode change. Each *ChangedClick handler sets them back to true
        /// and then turns them off again only in All mode.
        /// </summary>
        private bool _isEnabledInactiveActivity = true;
        private bool _isEnabledSelectAllBtnActivity = true;
        private bool _isEnabledInactiveActivityGroup = true;
        private bool _isEnabledSelectAllBtnActivityGroup = true;
        private bool _isEnabledInactiveAgent = true;
        private bool _isEnabledSelectAllBtnAgent = true;
        #endregion
        #endregion

        #region Attributes
        public int SearchByDueCreated
        {
            get { return _searchByDueCreated; }
            set
            {
                _searchByDueCreated = value;
                RaisePropertyChanged(() => SearchByDueCreated);
            }
        }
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
        /// The constructor sets both dates to the session date. PrintData uses only the .Date part
        /// in the header, the parameters and the query, so any time of day is dropped.
        /// </summary>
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
        /// LOOK UPS
        /// </summary>
        #region LOOK UPS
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
        /// A picker handler can assign null here when the picked key is not in the loaded list.
        /// GoodToGo passes over a null entity, so OK may turn on for a moment until the handler
        /// swaps in a blank entity that turns it off again.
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

        #region Activity
        /// <summary>
        /// Holds the grid's mode flags IsAll, IsSelected and IsSearch. ActivityChangedClick keeps
        /// only one of them set. GoodToGo reads IsAll, and RefreshFormActivity reads IsSearch to
        /// choose the search pattern.
        /// </summary>
        private SelectionControlEntity _activityEntity;
        public SelectionControlEntity ActivityEntity
        {
            get
            {
                return _activityEntity;
            }

            set
            {
                _activityEntity = value;
                RaisePropertyChanged(() => ActivityEntity);
            }
        }

        public bool IsEnabledSelectAllBtnActivity
        {
            get
            {
                return _isEnabledSelectAllBtnActivity;
            }

            set
            {
                _isEnabledSelectAllBtnActivity = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnActivity);
            }
        }
        
        private bool _isCheckedInactiveActivity;
        private bool _isEnabledActivityGrid;
        /// <summary>
        /// The grid's rows are replaced as a whole on each refresh, and the property setter
        /// announces the new collection. The selected collection is filled and cleared in place.
        /// </summary>
        private ObservableCollection<ActivityEntity> _activityEntities;
        private ObservableCollection<ActivityEntity> _selectedActivityEntity;
        public bool IsEnabledActivityGrid
        {
            get
            {
                return _isEnabledActivityGrid;
            }

            set
            {
                _isEnabledActivityGrid = value;
                RaisePropertyChanged(() => IsEnabledActivityGrid);
            }
        }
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
        /// GoodToGo runs only when the whole collection object is replaced. Add and Clear on the
        /// existing collection do not reach this setter, so SelectAllActivityClick and
        /// GridSelectionChangedCommand call GoodToGo themselves.
        /// </summary>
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
        private bool _isEnabledSearchTextActivity;
        /// <summary>
        /// The grid reload starts before the change is announced. RefreshFormActivity is async
        /// void, so the new rows arrive after this setter has returned.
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
        public bool IsEnabledSearchTextActivity
        {
            get
            {
                return _isEnabledSearchTextActivity;
            }

            set
            {
                _isEnabledSearchTextActivity = value;
                RaisePropertyChanged(() => IsEnabledSearchTextActivity);
            }
        }
        /// <summary>
        /// Passed as the last argument of CRMLoadActivity. Each toggle reloads the grid with the
        /// current mode and search text.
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
            get
            {
                return _isEnabledInactiveActivity;
            }

            set
            {
                _isEnabledInactiveActivity = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivity);
            }
        }
        #endregion

        #region ActivityGroup

        /// <summary>
        /// The activity group members below follow the same pattern as the activity ones: mode
        /// flags, row and selection collections, search text and inactive toggle, with each change
        /// feeding RefreshFormActivityGroup or GoodToGo.
        /// </summary>
        private SelectionControlEntity _activityGroupEntity;
        public SelectionControlEntity ActivityGroupEntity
        {
            get
            {
                return _activityGroupEntity;
            }
            set
            {
                _activityGroupEntity = value;
                RaisePropertyChanged(() => ActivityGroupEntity);
            }
        }
        public bool IsEnabledSelectAllBtnActivityGroup
        {
            get
            {
                return _isEnabledSelectAllBtnActivityGroup;
            }

            set
            {
                _isEnabledSelectAllBtnActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnActivityGroup);
            }
        }

        private bool _isCheckedInactiveActivityGroup;
        private bool _isEnabledActivityGroupGrid;
        private ObservableCollection<ActivityGroupEntity> _activityGroupEntities;
        private ObservableCollection<ActivityGroupEntity> _selectedActivityGroupEntity;

        public bool IsEnabledActivityGroupGrid
        {
            get
            {
                return _isEnabledActivityGroupGrid;
            }

            set
            {
                _isEnabledActivityGroupGrid = value;
                RaisePropertyChanged(() => IsEnabledActivityGroupGrid);
            }
        }
        public ObservableCollection<ActivityGroupEntity> ActivityGroupEntities
        {
            get { return _activityGroupEntities; }
            set
            {
                _activityGroupEntities = value;
                RaisePropertyChanged(() => ActivityGroupEntities);
            }
        }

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
        private bool _isEnabledSearchTextActivityGroup;

        public string SearchTextActivityGroup
        {
            get { return _searchTextActivityGroup; }
            set
            {
                _searchTextActivityGroup = value;
                RefreshFormActivityGroup();
                RaisePropertyChanged(() => SearchTextActivityGroup);
            }
        }
        public bool IsEnabledSearchTextActivityGroup
        {
            get
            {
                return _isEnabledSearchTextActivityGroup;
            }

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
                RefreshFormActivityGroup();
            }
        }

        public bool IsEnabledInactiveActivityGroup
        {
            get
            {
                return _isEnabledInactiveActivityGroup;
            }

            set
            {
                _isEnabledInactiveActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivityGroup);
            }
        }

        #endregion

        #region Agent

        /// <summary>
        /// The agent members follow the same pattern for UserEntity rows. Their refresh adds a
        /// fallback row when a non-search load comes back empty.
        /// </summary>
        private SelectionControlEntity _agentEntity;
        public SelectionControlEntity AgentEntity
        {
            get
            {
                return _agentEntity;
            }

            set
            {
                _agentEntity = value;
                RaisePropertyChanged(() => AgentEntity);

            }
        }
        public bool IsEnabledSelectAllBtnAgent
        {
            get
            {
                return _isEnabledSelectAllBtnAgent;
            }

            set
            {
                _isEnabledSelectAllBtnAgent = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnAgent);
            }
        }
       
        private bool _isCheckedInactiveAgent;
        private bool _isEnabledAgentGrid;
        private ObservableCollection<UserEntity> _agentEntities;
        private ObservableCollection<UserEntity> _selectedAgentEntity;
        public bool IsEnabledAgentGrid
        {
            get
            {
                return _isEnabledAgentGrid;
            }

            set
            {
                _isEnabledAgentGrid = value;
                RaisePropertyChanged(() => IsEnabledAgentGrid);
            }
        }
        public ObservableCollection<UserEntity> AgentEntities
        {
            get { return _agentEntities; }
            set
            {
                _agentEntities = value;
                RaisePropertyChanged(() => AgentEntities);
            }
        }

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
        private bool _isEnabledSearchTextAgent;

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
        public bool IsEnabledSearchTextAgent
        {
            get
            {
                return _isEnabledSearchTextAgent;
            }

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
            get
            {
                return _isEnabledInactiveAgent;
            }

            set
            {
                _isEnabledInactiveAgent = value;
                RaisePropertyChanged(() => IsEnabledInactiveAgent);
            }
        }
        #endregion

        #endregion

        #region Commands
        /// <summary>
        /// The view fires this after it edits a grid's selection in place. That change raises no
        /// setter, so without this command OK would not be re-checked.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand CloseReportCommand { get; set; }
        /// <summary>
        /// Receives the selected status group as an object. Only a string is kept.
        /// </summary>
        public RelayCommand<Object> StatusGroupSelectionChangedCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        public RelayCommand OpenInventoryPickerCommand { get; set; }
        public RelayCommand OpenProjectPickerCommand { get; set; }
        public RelayCommand ActivityChangedCommand { get; set; }
        public RelayCommand SelectAllActivityCommand { get; set; }
        public RelayCommand ActivityGroupChangedCommand { get; set; }
        public RelayCommand SelectAllActivityGroupCommand { get; set; }
        public RelayCommand AgentChangedCommand { get; set; }
        public RelayCommand SelectAllAgentCommand { get; set; }
        #endregion

        #region Events
        /// <summary>
        /// Each event is checked for null before it is raised. With no handler attached, pickers do
        /// nothing, select-all defaults to selecting every row, and a built report is never shown.
        /// </summary>
        public event DlgtOpenCustomerPicker EventOpenCustomerPicker;
        public event DlgtOpenVendorPicker EventOpenVendorPicker;
        public event DlgtOpenInventoryPicker EventOpenInventoryPicker;
        public event DlgtOpenProjectPicker EventOpenProjectPicker;
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        public event DlgtCloseForm EventCloseForm;
        public event DlgtUnSelectAllActivity EventUnSelectAllActivity;
        public event DlgtSelectAllActivity EventSelectAllActivity;
        public event DlgtUnSelectAllActivityGroup EventUnSelectAllActivityGroup;
        public event DlgtSelectAllActivityGroup EventSelectAllActivityGroup;
        public event DlgtUnSelectAllActivity EventUnSelectAllAgent;
        public event DlgtSelectAllAgent EventSelectAllAgent;
        #endregion

        #region Constructor
        /// <summary>
        /// The order of steps matters. Repositories come first because LoadSQL and the refreshes
        /// use them, and each grid's SelectionControlEntity must be assigned before its selected
        /// collection, because GoodToGo reads IsAll as soon as that collection is non-null.
        /// </summary>
        public CRMStatusGroupReportViewModel()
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

                // The blank entities keep OK disabled, since their key fields are empty. It stays
                // off until LoadSQL selects the "<<ALL>>" rows.
                SelectedVendorEntity = new VendorEntity();
                SelectedCustomerEntity = new CustomerEntity();
                SelectedProjectsEntity = new ProjectsPickerEntity();
                SelectedInventoryEntity = new InventoryEntity();
                SelectedActivityStatusEntity = new ActivityStatusEntity();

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
                StatusGroupSelectionChangedCommand = new RelayCommand<Object>(StatusGroupSelectionChangedClick);


                // LoadSQL is async void and is not awaited. It returns at its first await, so the
                // dates and the three grid loads below run while the lookups are still arriving.
                SearchByDueCreated = 1;
                LoadSQL();
                StartDueDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                EndDueDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;

                #region Activity
                // Each grid starts in Selected mode with the grid enabled. It loads with the "%%"
                // pattern and has nothing selected, so OK stays off until a row is selected or the
                // mode changes to All.
                ActivityEntity.IsSelected = true;
                IsEnabledActivityGrid = true;
                RefreshFormActivity();
                #endregion

                #region ActivityGroup
                ActivityGroupEntity.IsSelected = true;
                IsEnabledActivityGroupGrid = true;
                RefreshFormActivityGroup();
                #endregion

                #region Agent
                AgentEntity.IsSelected = true;
                IsEnabledAgentGrid = true;
                RefreshFormAgent();
                #endregion
            }
            catch (Exception ex)
            {
                // Any failure here is shown instead of thrown, so the view model can be left half
                // set up, with later collections or commands unassigned.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

       
        #endregion

        #region Events
        /// <summary>
        /// A selection that is not a string becomes null. The value is read only in PrintData, so
        /// changing it neither reloads anything nor re-checks OK.
        /// </summary>
        private void StatusGroupSelectionChangedClick(Object selectedStatusGroup)
        {
            try
            {
                _currentStatusGroup = (selectedStatusGroup as string);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CloseReport()
        {
            try
            {
                if (EventCloseForm != null)
                {
                    EventCloseForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// PrintData catches its own errors, including those after its awaits, and shows them in
        /// its own dialog.
        /// </summary>
        private void OKClick()
        {
            try
            {
                this.PrintData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void GridSelectionChangedClick()
        {
            try
            {
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// OK is disabled when any grid not in All mode has an empty selection, or when any
        /// lookup's key is blank. For example, with activities in Selected mode and nothing
        /// selected the first clause is true and OK turns off; switching to All makes !IsAll false
        /// and passes that grid. A null selected collection or entity skips its clause.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if ((SelectedActivityEntity != null && SelectedActivityEntity.Count == 0 && !ActivityEntity.IsAll)
                                 || (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count == 0 && !ActivityGroupEntity.IsAll)
                                 || (SelectedAgentEntity != null && SelectedAgentEntity.Count == 0 && !AgentEntity.IsAll)
                                 || (SelectedCustomerEntity != null && string.IsNullOrWhiteSpace(SelectedCustomerEntity.CustomerName))
                                 || (SelectedInventoryEntity != null && string.IsNullOrWhiteSpace(SelectedInventoryEntity.PartNumber))
                                 || (SelectedProjectsEntity != null && string.IsNullOrWhiteSpace(SelectedProjectsEntity.ProjectNumber))
                                 || (SelectedVendorEntity != null && string.IsNullOrWhiteSpace(SelectedVendorEntity.VendorName)))
                {
                    IsReportOKButtonEnable = false;
                }
                else
                { IsReportOKButtonEnable = true; }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #region LOOK UPS
        /// <summary>
        /// The five lookups load one after another, and a failure in one skips the rest because
        /// they share one try block. Each list is rebuilt, given an "&lt;&lt;ALL&gt;&gt;" row at
        /// index 0, and that row is selected.
        /// </summary>
        public async void LoadSQL()
        {
            try
            {
                IEnumerable<VendorEntity> ve = await _cRMReportDB.CRMLoadVendor();
                VendorEntities = new ObservableCollection<VendorEntity>(ve);
                // The sentinel row fills both the key and the description field, so the combo box
                // shows it and GoodToGo finds a non-blank key.
                VendorEntities.Insert(index: 0, item: new VendorEntity
                {
                    VendorName = "<<ALL>>",
                    VendDesc = "<<ALL>>"
                });
                // Selecting the sentinel is what lets OK turn on. PrintData sends this key,
                // "<<ALL>>", as the report parameter when no single vendor is chosen.
                SelectedVendorEntity = VendorEntities[0];

                IEnumerable<CustomerEntity> ce = await _cRMReportDB.CRMLoadCustomer();
                CustomerEntities = new ObservableCollection<CustomerEntity>(ce);
                CustomerEntities.Insert(index: 0, item: new CustomerEntity
                {
                    CustomerName = "<<ALL>>",
                    CustomerDesc = "<<ALL>>"
                });
                SelectedCustomerEntity = CustomerEntities[0];

                IEnumerable<ProjectsPickerEntity> pe = await _cRMReportDB.CRMLoadProject();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>(pe);
                ProjectsEntities.Insert(index: 0, item: new ProjectsPickerEntity
                {
                    ProjectNumber = "<<ALL>>",
                    ProjectName = "<<ALL>>"
                });
                SelectedProjectsEntity = ProjectsEntities[0];

                IEnumerable<InventoryEntity> ie = await _cRMReportDB.CRMLoadInventoryEntity();
                InventoryEntities = new ObservableCollection<InventoryEntity>(ie);
                InventoryEntities.Insert(index: 0, item: new InventoryEntity
                {
                    PartNumber = "<<ALL>>",
                    Description = "<<ALL>>"
                });
                SelectedInventoryEntity = InventoryEntities[0];

                IEnumerable<ActivityStatusEntity> ase = await _cRMReportDB.CRMLoadActivityStatus();
                ActivityStatusEntities = new ObservableCollection<ActivityStatusEntity>(ase);
                ActivityStatusEntities.Insert(index: 0, item: new ActivityStatusEntity
                {
                    StatusType = "<<ALL>>",
                    StatusDescription = "<<ALL>>"
                });
                SelectedActivityStatusEntity = ActivityStatusEntities[0];
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the project picker through the view. On confirmation the picked number is looked
        /// up in the loaded list, so the combo box shows the same instance.
        /// </summary>
        private void OpenProjectPickerClick()
        {
            try
            {
                if (EventOpenProjectPicker != null)
                {
                    ProjectsPickerViewModel projectsPickerViewModel = new ProjectsPickerViewModel();
                    bool isPicked = EventOpenProjectPicker(projectsPickerViewModel);
                    if (isPicked)
                    {
                        // If the picked project is not in ProjectsEntities, the result is null and
                        // is then replaced by a blank entity, which keeps OK disabled until a
                        // listed project is chosen.
                        SelectedProjectsEntity = ProjectsEntities.Where(x => x.ProjectNumber == projectsPickerViewModel.ProjectNumberPicked).FirstOrDefault();
                        if (SelectedProjectsEntity == null)
                        {
                            SelectedProjectsEntity = new ProjectsPickerEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenInventoryPickerClick()
        {
            try
            {
                if (EventOpenInventoryPicker != null)
                {
                    // The picker is set up before it is shown: constructor arguments as written,
                    // today's date for its price list, single selection mode, and
                    // InitializeData(true).
                    InventoryPickerViewModel inventoryPickerViewmodel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.All, "", "", false, "REGULAR", "", false, false, "");
                    inventoryPickerViewmodel.CurrentPricelistDate = DateTime.Now.Date;
                    inventoryPickerViewmodel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.Single);
                    inventoryPickerViewmodel.InitializeData(true);
                    bool isPicked = EventOpenInventoryPicker(inventoryPickerViewmodel);
                    // A confirmation with an empty picked list changes nothing. Only the first
                    // picked item's PartNumber is matched.
                    if (isPicked && inventoryPickerViewmodel.PickedInventoryList.Count > 0)
                    {
                        SelectedInventoryEntity = InventoryEntities.Where(x => x.PartNumber == inventoryPickerViewmodel.PickedInventoryList.First().PartNumber).FirstOrDefault();
                        if (SelectedInventoryEntity == null)
                        {
                            SelectedInventoryEntity = new InventoryEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenVendorPickerClick()
        {
            try
            {
                if (EventOpenVendorPicker != null)
                {
                    VendorPickViewModel vendorPickViewModel = new VendorPickViewModel(false);
                    bool isPicked = EventOpenVendorPicker(vendorPickViewModel);
                    if (isPicked)
                    {
                        // VendorName in the loaded list is compared with the picker's
                        // VendNumberPicked. A miss leaves a blank vendor and disables OK.
                        SelectedVendorEntity = VendorEntities.Where(x => x.VendorName == vendorPickViewModel.VendNumberPicked).FirstOrDefault();
                        if (SelectedVendorEntity == null)
                        {
                            SelectedVendorEntity = new VendorEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenCustomerPickerClick()
        {
            try
            {
                if (EventOpenCustomerPicker != null)
                {
                    CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true);
                    bool isPicked = EventOpenCustomerPicker(customerPickViewModel);
                    if (isPicked)
                    {
                        // The match uses CustomerName against the picker's CustName. A miss falls
                        // back to a blank customer.
                        SelectedCustomerEntity = CustomerEntities.Where(x => x.CustomerName == customerPickViewModel.CustName).FirstOrDefault();
                        if (SelectedCustomerEntity == null)
                        {
                            SelectedCustomerEntity = new CustomerEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #region Activity
        /// <summary>
        /// The old rows are cleared first, so in Search mode a blank search text leaves the grid
        /// empty and skips the load. Otherwise the pattern is wrapped in "%" on both sides, or is
        /// "%%" outside Search mode, and sent with the inactive toggle to CRMLoadActivity.
        /// </summary>
        private async void RefreshFormActivity()
        {
            try
            {
                string searchText = string.Empty;
                if (ActivityEntities != null)
                {
                    ActivityEntities.Clear();
                }
                if (ActivityEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivity) || string.IsNullOrWhiteSpace(SearchTextActivity))
                    {
                        return;
                    }

                    // Example: search text "call" gives "%call%". Text that is only spaces already
                    // returned above.
                    searchText = "%" + SearchTextActivity + "%";
                }
                else
                {
                    searchText = "%%";
                }

                IEnumerable<ActivityEntity> ActivityList = await _cRMReportDB.CRMLoadActivity(ActivityEntity.IsSearch, searchText, IsCheckedInactiveActivity);
                // A new collection replaces the old one so the bound grid sees it through the
                // property setter. GoodToGo then re-checks OK against the new rows.
                ActivityEntities = new ObservableCollection<ActivityEntity>(ActivityList);
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The controls go back to their defaults and the view clears the grid selection. The
        /// branch for the current mode then resets the other flags and reloads the grid.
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
                // IsSearch is tested first, then IsSelected, then IsAll. If more than one flag is
                // set, the earliest in that order decides the mode.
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
                    // All mode locks the grid, its select-all button and its inactive checkbox,
                    // then reloads the grid and calls SelectAllActivityClick.
                    ActivityEntity.IsSearch = false;
                    ActivityEntity.IsSelected = false;
                    IsEnabledActivityGrid = false;
                    IsEnabledSelectAllBtnActivity = false;
                    IsEnabledInactiveActivity = false;

                    RefreshFormActivity();
                    SelectAllActivityClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Does nothing when the grid has no rows. Otherwise the view confirms through
        /// EventSelectAllActivity with the row count, and with no handler the answer defaults to
        /// yes. Yes copies every row into the selection, no empties it.
        /// </summary>
        private void SelectAllActivityClick()
        {
            try
            {
                if (ActivityEntities != null && ActivityEntities.Count == 0)
                {
                    return;
                }
                bool selectAll = true;
                if (EventSelectAllActivity != null)
                {
                    selectAll = EventSelectAllActivity(ActivityEntities.Count);
                }
                if (selectAll == true)
                {
                    // The selection is changed in place, which raises no setter, so GoodToGo is
                    // called below.
                    SelectedActivityEntity.Clear();
                    foreach (var status in ActivityEntities)
                    {
                        SelectedActivityEntity.Add(status);
                    }
                }
                else
                {
                    SelectedActivityEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Activity Group
        /// <summary>
        /// Works like RefreshFormActivity: clear, return on blank search text, build the "%...%" or
        /// "%%" pattern, then load through CRMLoadActivityGroup with the inactive toggle and
        /// replace the collection.
        /// </summary>
        private async void RefreshFormActivityGroup()
        {
            try
            {
                string searchText = string.Empty;
                if (ActivityGroupEntities != null)
                {
                    ActivityGroupEntities.Clear();
                }
                if (ActivityGroupEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivityGroup) || string.IsNullOrWhiteSpace(SearchTextActivityGroup))
                    {
                        return;
                    }
                    searchText = "%" + SearchTextActivityGroup + "%";
                }
                else
                {
                    searchText = "%%";
                }

                IEnumerable<ActivityGroupEntity> ActivityGroupList = await _cRMReportDB.CRMLoadActivityGroup(ActivityGroupEntity.IsSearch, searchText, IsCheckedInactiveActivityGroup);
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(ActivityGroupList);
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same flow as ActivityChangedClick for the activity group grid: reset the controls, clear
        /// the view's selection, then act on the first set flag in the order Search, Selected, All.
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
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same steps as SelectAllActivityClick, run on the activity group rows and their
        /// selection.
        /// </summary>
        private void SelectAllActivityGroupClick()
        {
            try
            {
                if (ActivityGroupEntities != null && ActivityGroupEntities.Count == 0)
                {
                    return;
                }

                bool selectAll = true;
                if (EventSelectAllActivityGroup != null)
                {
                    // The count handed to the view here is the number of loaded groups plus one.
                    selectAll = EventSelectAllActivityGroup(ActivityGroupEntities.Count + 1);
                }
                if (selectAll == true)
                {
                    SelectedActivityGroupEntity.Clear();
                    foreach (var status in ActivityGroupEntities)
                    {
                        SelectedActivityGroupEntity.Add(status);
                    }
                }
                else
                {
                    SelectedActivityGroupEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #region Agent
        /// <summary>
        /// Loads agents through CRMLoadAgent with the same clear, blank search and pattern rules as
        /// the other grids.
        /// </summary>
        private async void RefreshFormAgent()
        {
            try
            {
                string searchText = string.Empty;
                if (AgentEntities != null)
                {
                    AgentEntities.Clear();
                }

                if (AgentEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextAgent) || string.IsNullOrWhiteSpace(SearchTextAgent))
                    {
                        return;
                    }
                    searchText = "%" + SearchTextAgent + "%";
                }
                else
                {
                    searchText = "%%";
                }

                IEnumerable<UserEntity> UserList = await _cRMReportDB.CRMLoadAgent(AgentEntity.IsSearch, searchText, IsCheckedInactiveAgent);
                AgentEntities = new ObservableCollection<UserEntity>(UserList);
                // Outside Search mode an empty result gets one Administrator row, so the grid
                // always has a row to select. A search that finds nothing stays empty.
                if (AgentEntities == null || (AgentEntities != null && AgentEntities.Count == 0))
                {
                    if (!AgentEntity.IsSearch)
                    {
                        AgentEntities.Add(new UserEntity { UserName = "Administrator", Name = "Administrator" });
                    }
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same mode handling as ActivityChangedClick, applied to the agent grid and its controls.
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
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same confirm-and-copy logic as SelectAllActivityClick, over the agent rows.
        /// </summary>
        private void SelectAllAgentClick()
        {
            try
            {
                if (AgentEntities != null && AgentEntities.Count == 0)
                {
                    return;
                }

                bool selectAll = true;
                if (EventSelectAllAgent != null)
                {
                    selectAll = EventSelectAllAgent(AgentEntities.Count);
                }
                if (selectAll == true)
                {
                    SelectedAgentEntity.Clear();
                    foreach (var agent in AgentEntities)
                    {
                        SelectedAgentEntity.Add(agent);
                    }
                }
                else
                {
                    SelectedAgentEntity.Clear();
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #endregion

        /// <summary>
        /// Builds the status group report. It loads the definition, fills every named parameter
        /// from the form, confirms the task query returns rows, and passes a viewer model to the
        /// view. Missing company data or an empty result throws NoDataFoundException, which the
        /// outer catch shows, and no viewer opens.
        /// </summary>
        public async void PrintData()
        {
            try
            {
                string column1name = string.Empty;

                FormsSets fs = new FormsSets();

                // The definition file path comes from FormsSets. Only the first data source gets
                // the current connection string.
                GrapeCity.ActiveReports.PageReport activerpt = new GrapeCity.ActiveReports.PageReport(new FileInfo(fs.CRMStatusGroupReport));
                report = new GrapeCity.ActiveReports.Document.PageDocument(activerpt);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                CompanyEntity lCmpVariables = await _contractBillingDB.GetCompanyData();
                if (lCmpVariables == null)
                {
                    throw new NoDataFoundException(message: ExceptionMessage.CompanyInfoMissing);
                }

                // The culture's short date pattern is used so the header dates match the user's
                // locale.
                String formattedDate = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;
                string currentStatusGroupHeading = "Status Group";
                // The status group decides which lookup key becomes StatusGroupNumber, which
                // heading is shown and which key goes to the query. Example: "AP" uses the vendor
                // name and "Accounts Payable", while "Workshop", like the default branch, uses the
                // customer name.
                switch (_currentStatusGroup)
                {
                    case "AR":
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedCustomerEntity.CustomerName });
                        currentStatusGroupHeading = "Accounts Receivable";
                        column1name = SelectedCustomerEntity.CustomerName;
                        break;
                    case "AP":
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedVendorEntity.VendorName });
                        currentStatusGroupHeading = "Accounts Payable";
                        column1name = SelectedVendorEntity.VendorName;
                        break;
                    case "STK":
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedInventoryEntity.PartNumber });
                        currentStatusGroupHeading = "Stock";
                        column1name = SelectedInventoryEntity.PartNumber;
                        break;
                    case "PRJ":
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedProjectsEntity.ProjectNumber });
                        currentStatusGroupHeading = "Projects";
                        column1name = SelectedProjectsEntity.ProjectNumber;
                        break;
                    case "Workshop":
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedCustomerEntity.CustomerName });
                        currentStatusGroupHeading = "Workshop";
                        column1name = SelectedCustomerEntity.CustomerName;
                        break;
                    default:
                        report.Parameters["StatusGroupNumber"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedCustomerEntity.CustomerName });
                        currentStatusGroupHeading = "Accounts Receivable";
                        column1name = SelectedCustomerEntity.CustomerName;
                        break;
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue StatusGroupType = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // A blank group code becomes "AR" for this parameter only, which matches the
                // heading the default branch chose.
                StatusGroupType.Value = (!string.IsNullOrWhiteSpace(_currentStatusGroup)) ? _currentStatusGroup : "AR";
                report.Parameters["StatusGroupType"].Values.Add(StatusGroupType);

                // The header is the heading, " CRM Status Group ", the start date, " to ", and the
                // end date, both dates in the short date pattern.
                string reportHeader = currentStatusGroupHeading + " CRM Status Group " + StartDueDate.Date.ToString(formattedDate) + " to " + EndDueDate.Date.ToString(formattedDate);
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReportHeader = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ReportHeader.Value = reportHeader;
                report.Parameters["ReportHeader"].Values.Add(ReportHeader);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ActivityStatus = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ActivityStatus.Value = SelectedActivityStatusEntity.StatusType;
                report.Parameters["ActivityStatus"].Values.Add(ActivityStatus);

                // This local shadows the property of the same name, so the property is reached
                // through this.
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue SearchByDueCreated = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                SearchByDueCreated.Value = this.SearchByDueCreated;
                report.Parameters["SearchByDueCreated"].Values.Add(SearchByDueCreated);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue startDue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                startDue.Value = StartDueDate.Date;
                report.Parameters["StartDue"].Values.Add(startDue);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue endDue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                endDue.Value = EndDueDate.Date;
                report.Parameters["EndDue"].Values.Add(endDue);
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue footerValue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                footerValue.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(footerValue);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CompanyName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CompanyName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                report.Parameters["CompanyName"].Values.Add(CompanyName);

                // Selected group names are joined with commas. Example: two groups "Sales" and
                // "Service" give "Sales,Sales,"... rather: "Sales,Service," first, and the
                // Substring below removes the last comma. An empty selection, as in All mode
                // before any rows are selected, sends an empty string.
                string activityGroupNames = string.Empty;
                if (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count > 0)
                {
                    foreach (var status in SelectedActivityGroupEntity)
                    {
                        activityGroupNames = activityGroupNames + status.ActivityGroupName + ",";
                    }
                    // This runs only when at least one item was appended, so the string always
                    // ends in a comma that can be removed.
                    activityGroupNames = activityGroupNames.Substring(0, activityGroupNames.Length - 1);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ActivityGroupName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ActivityGroupName.Value = activityGroupNames;
                report.Parameters["ActivityGroupName"].Values.Add(ActivityGroupName);

                // Activity names are joined the same way, by ActivityName.
                string activityNames = string.Empty;
                if (SelectedActivityEntity != null && SelectedActivityEntity.Count > 0)
                {
                    foreach (var acts in SelectedActivityEntity)
                    {
                        activityNames = activityNames + acts.ActivityName + ",";
                    }
                    activityNames = activityNames.Substring(0, activityNames.Length - 1);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ActivityName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ActivityName.Value = activityNames;
                report.Parameters["ActivityName"].Values.Add(ActivityName);


                // Agents are joined by UserName, not by the display Name.
                string agentUnames = string.Empty;
                if (SelectedAgentEntity != null && SelectedAgentEntity.Count > 0)
                {
                    foreach (var agent in SelectedAgentEntity)
                    {
                        agentUnames = agentUnames + agent.UserName + ",";
                    }
                    agentUnames = agentUnames.Substring(0, agentUnames.Length - 1);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue AssignTo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                AssignTo.Value = agentUnames;
                report.Parameters["AssignTo"].Values.Add(AssignTo);

                // The same filter values go to GetCRMStatusGroupTask. Its rows decide only whether
                // the report opens; they are not handed to the viewer.
                ObservableCollection<CRMActivityTaskEntity> CRMActivityTasks = new ObservableCollection<CRMActivityTaskEntity>(await _cRMReportDB.GetCRMStatusGroupTask(_currentStatusGroup, column1name, activityGroupNames, activityNames, agentUnames, SelectedActivityStatusEntity.StatusType, StartDueDate.Date, EndDueDate.Date, this.SearchByDueCreated));

                // An empty result throws, so the viewer never opens on a report with no data.
                if (CRMActivityTasks == null || CRMActivityTasks.Count() == 0)
                {
                    throw new NoDataFoundException(message: ExceptionMessage.DataNotFoundForReport);
                }

                // The document is loaded into the viewer model before the view gets it, with
                // isRevision set to false.
                ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                activeReportViewerViewModel.ActiveReportViewerTitle = "CRM Status Group Report";
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                if (EventOpenActiveReportView != null)
                {
                    EventOpenActiveReportView(activeReportViewerViewModel, false);
                }

                // Clearing the field and forcing a collection runs in its own try block, so a
                // failure here is reported after the viewer has already been handed over.
                try
                {
                    if (report != null)
                    { report = null; }

                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
    #endregion
}
