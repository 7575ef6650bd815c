/*
 * Backs a CRM task-listing report form. It fills five single-choice filter lists (vendor,
 * customer, project, inventory, activity status) from CRMReportDB and puts an "<<ALL>>" row at
 * index 0 of each. It also runs three multi-select lists (activities, activity groups, agents),
 * each driven by a SelectionControlEntity whose IsSearch, IsSelected and IsAll flags decide how
 * the list is queried and filled. Every change to a selection runs GoodToGo, which enables or
 * disables the OK button. OK joins the chosen names into comma-separated strings, fetches task
 * rows through GetTaskListData and raises an event so the view can open the report. Whenever a
 * view must be shown or asked something (pickers, select-all confirmation, clearing a grid,
 * export), the class raises events that the view subscribes to.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// View model for the task-listing filter form. Its constructor must build the collections and
    /// commands before LoadSQL and the three refreshes run, because those refreshes read and
    /// replace the same collections.
    /// </summary>
    public class CRMTasksListingViewModel : BaseViewModel
    {
        #region Properties and Variables
        public GrapeCity.ActiveReports.Document.PageDocument report;
        public ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Repository behind every lookup list and the final task query. It is created first in the
        /// constructor because LoadSQL and the refresh methods call it straight away.
        /// </summary>
        private CRMReportDB _cRMReportDB;

        #region Layout
        /// <summary>
        /// A field initializer, so it runs before the constructor body. The current user's name is
        /// formatted into the layout path template, which gives each user a separate layout path.
        /// </summary>
        public string CRMTaskListinLayoutPath = string.Format(SystemVariables.crmTaskListingLayoutPath, CommonProperties.PL_oCurrentUser.UserName);
        #endregion
        #region Variables
        #region Summary Variables
        /// <summary>
        /// Backing value for IsReportOKButtonEnable. Only GoodToGo writes it through the property.
        /// </summary>
        private bool _isReportOKButtonEnable;
        #endregion

        #endregion
        #region Events
        /// <summary>
        /// The view subscribes to these events. Every raiser in this class checks for null first,
        /// so with no subscriber the pick, confirmation or export step is skipped, not failed.
        /// Picker delegates return true when the user confirms a choice.
        /// </summary>
        public event DlgtOpenCustomerPicker EventOpenCustomerPicker = null;
        public delegate bool DlgtOpenCustomerPicker(CustomerPickViewModel customerPickViewModel);
        public event DlgtOpenVendorPicker EventOpenVendorPicker = null;
        public delegate bool DlgtOpenVendorPicker(VendorPickViewModel vendorPickViewModel);
        public event DlgtOpenInventoryPicker EventOpenInventoryPicker = null;
        public delegate bool DlgtOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewmodel);
        public event DlgtOpenProjectPicker EventOpenProjectPicker = null;
        public delegate bool DlgtOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel);
        public event DlgtOpenActiveReportView EventOpenActiveReportView = null;
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision);
        public event DlgtCloseForm EventCloseForm = null;
        public delegate void DlgtCloseForm();
        public event DlgtOpenReportForm EventOpenReportForm = null;
        public delegate void DlgtOpenReportForm();
        public event DlgtExportToExcel EventExportToExcel = null;
        public delegate void DlgtExportToExcel(string exportFilePath);
        public event DlgtUnSelectAllActivity EventUnSelectAllActivity = null;
        public delegate void DlgtUnSelectAllActivity();
        /// <summary>
        /// Called with the number of rows about to be selected. Returning false makes the
        /// select-all method clear the selection instead of filling it; with no subscriber the
        /// selection goes ahead.
        /// </summary>
        public event DlgtSelectAllActivity EventSelectAllActivity = null;
        public delegate bool DlgtSelectAllActivity(long activityCount);
        public event DlgtUnSelectAllActivityGroup EventUnSelectAllActivityGroup = null;
        public delegate void DlgtUnSelectAllActivityGroup();
        public event DlgtSelectAllActivityGroup EventSelectAllActivityGroup = null;
        public delegate bool DlgtSelectAllActivityGroup(long activityGroupCount);
        /// <summary>
        /// Declared with the activity unselect delegate type, so it has the same parameterless void
        /// signature. AgentChangedClick raises it before reloading agents.
        /// </summary>
        public event DlgtUnSelectAllActivity EventUnSelectAllAgent = null;
        public delegate void DlgtUnSelectAllAgent();
        public event DlgtSelectAllAgent EventSelectAllAgent = null;
        public delegate bool DlgtSelectAllAgent(long agentCount);
        #endregion

        #region C# Report Variable
        /// <summary>
        /// Passed unchanged as the last argument of GetTaskListData. The constructor sets it to 1,
        /// and the query decides what each number selects.
        /// </summary>
        private int _searchByDueCreated;
        private DateTime _startDueDate;
        private DateTime _endDueDate;



        /// <summary>
        /// Private auto-properties used as backing stores for the public list and selection
        /// properties below.
        /// </summary>
        private ObservableCollection<VendorEntity> _vendorEntities { get; set; }
        private ObservableCollection<CustomerEntity> _customerEntities { get; set; }
        private ObservableCollection<ProjectsPickerEntity> _projectsEntities { get; set; }
        private ObservableCollection<InventoryEntity> _inventoryEntities { get; set; }
        private ObservableCollection<ActivityStatusEntity> _activityStatusEntities { get; set; }
        private ObservableCollection<CRMActivityTaskEntity> _activityTaskListEntities { get; set; }

        /// <summary>
        /// The current single choice for each filter. An entity whose key text (name, part number
        /// or project number) is blank keeps OK disabled, so a fresh empty entity counts as
        /// "nothing chosen".
        /// </summary>
        private VendorEntity _selectedVendorEntity { get; set; }
        private CustomerEntity _selectedCustomerEntity { get; set; }
        private ProjectsPickerEntity _selectedProjectsEntity { get; set; }
        private InventoryEntity _selectedInventoryEntity { get; set; }
        private ActivityStatusEntity _selectedActivityStatusEntity { get; set; }
        /// <summary>
        /// Only stored and forwarded to the task query; changing it does not re-run GoodToGo.
        /// </summary>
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
        /// Bound to the OK button. Set only by GoodToGo, which recomputes it from every filter each
        /// time it runs.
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
        /// PrintData passes only StartDueDate.Date, so any time part is dropped. The constructor
        /// sets it to the session date.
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

        /// <summary>
        /// Upper bound of the date range. It is also truncated to .Date before the query, and the
        /// constructor sets it to the session date.
        /// </summary>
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
        /// LoadSQL replaces this with the loaded vendors plus the "&lt;&lt;ALL&gt;&gt;" row at
        /// index 0. The vendor picker looks up its result in this list.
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

        /// <summary>
        /// Replaced by LoadSQL. The customer picker's result is matched against CustomerName in
        /// this list.
        /// </summary>
        public ObservableCollection<CustomerEntity> CustomerEntities
        {
            get { return _customerEntities; }
            set
            {
                _customerEntities = value;
                RaisePropertyChanged(() => CustomerEntities);
            }
        }

        /// <summary>
        /// Replaced by LoadSQL. Project picks are matched against ProjectNumber here.
        /// </summary>
        public ObservableCollection<ProjectsPickerEntity> ProjectsEntities
        {
            get { return _projectsEntities; }
            set
            {
                _projectsEntities = value;
                RaisePropertyChanged(() => ProjectsEntities);
            }
        }

        /// <summary>
        /// Replaced by LoadSQL. Inventory picks are matched against PartNumber here.
        /// </summary>
        public ObservableCollection<InventoryEntity> InventoryEntities
        {
            get { return _inventoryEntities; }
            set
            {
                _inventoryEntities = value;
                RaisePropertyChanged(() => InventoryEntities);
            }
        }

        /// <summary>
        /// Replaced by LoadSQL. It has no picker, so the selection changes only through binding.
        /// </summary>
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
        /// Filled by PrintData with the rows returned by GetTaskListData, just before the report
        /// form event is raised.
        /// </summary>
        public ObservableCollection<CRMActivityTaskEntity> ActivityTaskListEntities
        {
            get { return _activityTaskListEntities; }
            set
            {
                _activityTaskListEntities = value;
                RaisePropertyChanged(() => ActivityTaskListEntities);
            }
        }

        /// <summary>
        /// Every assignment re-runs GoodToGo, including the blank entity the constructor sets and
        /// the lookup result after a pick.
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

        /// <summary>
        /// The setter calls GoodToGo, so a customer with a blank CustomerName disables OK right
        /// away.
        /// </summary>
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

        /// <summary>
        /// Re-runs GoodToGo on every assignment. A project pick that is not found in
        /// ProjectsEntities becomes a blank entity and disables OK.
        /// </summary>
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

        /// <summary>
        /// Re-runs GoodToGo. A blank PartNumber disables OK.
        /// </summary>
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

        /// <summary>
        /// Re-runs GoodToGo on assignment, though GoodToGo does not test the status entity itself.
        /// </summary>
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
        /// Holds the activity list's mode flags. IsSearch, IsSelected and IsAll are read by
        /// RefreshFormActivity, ActivityChangedClick and GoodToGo; ActivityChangedClick clears the
        /// flags that do not match the chosen mode.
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
        /// The inactive checkbox, search box, select-all button and grid start with these
        /// enablement values. ActivityChangedClick resets them to their defaults on each mode
        /// change.
        /// </summary>
        private bool _isCheckedInactiveActivity;
        private bool _isEnabledInactiveActivity = true;
        private bool _isEnabledSelectAllBtnActivity = true;
        private bool _isEnabledActivityGrid;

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

        /// <summary>
        /// The rows currently shown in the activity grid. RefreshFormActivity clears them and then
        /// replaces the whole collection with the query result.
        /// </summary>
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
        /// The activities chosen for the report. Its setter runs GoodToGo only when the whole
        /// collection is replaced; Add and Clear do not, so SelectAllActivityClick and
        /// GridSelectionChangedClick call GoodToGo themselves.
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
        private bool _isEnabledSearchTextActivity;

        /// <summary>
        /// Each assignment re-queries activities before PropertyChanged is raised. In search mode,
        /// blank text leaves the grid empty.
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
            get { return _isEnabledSearchTextActivity; }
            set
            {
                _isEnabledSearchTextActivity = value;
                RaisePropertyChanged(() => IsEnabledSearchTextActivity);
            }
        }

        /// <summary>
        /// Toggling it reloads the activity list with the new inactive flag passed to
        /// CRMLoadActivity.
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
        /// <summary>
        /// Disabled in All mode by ActivityChangedClick and turned back on when the mode changes.
        /// </summary>
        public bool IsEnabledInactiveActivity
        {
            get { return _isEnabledInactiveActivity; }
            set
            {
                _isEnabledInactiveActivity = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivity);
            }
        }
        #endregion

        #region ActivityGroup

        /// <summary>
        /// Mode flags for the activity-group list. They work the same way as ActivityEntity but
        /// drive the group methods.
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
        /// Group enablement defaults. ActivityGroupChangedClick restores them on each mode change.
        /// </summary>
        private bool _isCheckedInactiveActivityGroup;
        private bool _isEnabledInactiveActivityGroup = true;
        private bool _isEnabledSelectAllBtnActivityGroup = true;
        private bool _isEnabledActivityGroupGrid;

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

        /// <summary>
        /// The group grid rows. RefreshFormActivityGroup clears them and replaces the collection
        /// after each query.
        /// </summary>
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
        /// <summary>
        /// The chosen activity groups. Add and Clear do not re-run GoodToGo; only replacing the
        /// collection does.
        /// </summary>
        private ObservableCollection<ActivityGroupEntity> _selectedActivityGroupEntity;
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

        /// <summary>
        /// Each assignment re-queries groups through RefreshFormActivityGroup.
        /// </summary>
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
            get { return _isEnabledSearchTextActivityGroup; }
            set
            {
                _isEnabledSearchTextActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledSearchTextActivityGroup);
            }
        }

        /// <summary>
        /// Toggling it reloads groups with or without inactive rows.
        /// </summary>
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
            get { return _isEnabledInactiveActivityGroup; }
            set
            {
                _isEnabledInactiveActivityGroup = value;
                RaisePropertyChanged(() => IsEnabledInactiveActivityGroup);
            }
        }
        #endregion

        #region Agent

        /// <summary>
        /// Mode flags for the agent list, handled by the agent methods in the same way as the
        /// activity flags.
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
        /// Agent enablement defaults. AgentChangedClick restores them on each mode change.
        /// </summary>
        private bool _isCheckedInactiveAgent;
        private bool _isEnabledInactiveAgent = true;
        private bool _isEnabledSelectAllBtnAgent = true;
        private bool _isEnabledAgentGrid;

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
        /// The agent grid rows. Outside search mode, an empty query result is replaced by a single
        /// "Administrator" row.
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
        /// The chosen agents. Their UserName values are joined for the task query.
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
        private bool _isEnabledSearchTextAgent;

        /// <summary>
        /// Each assignment re-queries agents through RefreshFormAgent.
        /// </summary>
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
            get { return _isEnabledSearchTextAgent; }
            set
            {
                _isEnabledSearchTextAgent = value;
                RaisePropertyChanged(() => IsEnabledSearchTextAgent);
            }
        }

        /// <summary>
        /// Toggling it reloads agents with the new inactive flag.
        /// </summary>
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
        #endregion
        #endregion

        #region Commands
        /// <summary>
        /// The view binds these commands. The constructor wires each one to its private handler
        /// before any data is loaded.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand CloseReportCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        public RelayCommand OpenInventoryPickerCommand { get; set; }
        public RelayCommand OpenProjectPickerCommand { get; set; }


        public RelayCommand ExportToExcelCommand { get; set; }

        public RelayCommand ActivityChangedCommand { get; set; }
        public RelayCommand SelectAllActivityCommand { get; set; }

        public RelayCommand ActivityGroupChangedCommand { get; set; }
        public RelayCommand SelectAllActivityGroupCommand { get; set; }

        public RelayCommand AgentChangedCommand { get; set; }
        public RelayCommand SelectAllAgentCommand { get; set; }


        #endregion
        #endregion

        #region Constructor and Load
        /// <summary>
        /// Builds the form's state in a fixed order: repositories, empty collections, commands,
        /// default filters, lookups and then the three multi-select lists. Any exception is shown
        /// in ErrorDialog and does not escape the constructor.
        /// </summary>
        public CRMTasksListingViewModel()
        {
            try
            {
                // Created before anything else because LoadSQL and the refreshes below use
                // _cRMReportDB.
                _cRMReportDB = new CRMReportDB();
                _contractBillingDB = new ContractBillingDB();

                // Empty lists give the bindings something to show until LoadSQL swaps in the
                // loaded ones.
                VendorEntities = new ObservableCollection<VendorEntity>();
                CustomerEntities = new ObservableCollection<CustomerEntity>();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>();
                InventoryEntities = new ObservableCollection<InventoryEntity>();
                ActivityStatusEntities = new ObservableCollection<ActivityStatusEntity>();
                ActivityTaskListEntities = new ObservableCollection<CRMActivityTaskEntity>();

                // Blank entities leave the key fields empty, so GoodToGo keeps OK disabled until
                // LoadSQL picks the "<<ALL>>" rows. The null checks in GoodToGo let these setters
                // run before the multi-select collections exist.
                SelectedVendorEntity = new VendorEntity();
                SelectedCustomerEntity = new CustomerEntity();
                SelectedProjectsEntity = new ProjectsPickerEntity();
                SelectedInventoryEntity = new InventoryEntity();
                SelectedActivityStatusEntity = new ActivityStatusEntity();


                // Each SelectionControlEntity and its selected collection must exist before the
                // refresh calls below read IsSearch, IsAll and Count.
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


                ExportToExcelCommand = new RelayCommand(ExportToExcelClick);

                ActivityChangedCommand = new RelayCommand(ActivityChangedClick);
                SelectAllActivityCommand = new RelayCommand(SelectAllActivityClick);

                ActivityGroupChangedCommand = new RelayCommand(ActivityGroupChangedClick);
                SelectAllActivityGroupCommand = new RelayCommand(SelectAllActivityGroupClick);

                AgentChangedCommand = new RelayCommand(AgentChangedClick);
                SelectAllAgentCommand = new RelayCommand(SelectAllAgentClick);

                GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
                OKClickCommand = new RelayCommand(OKClick);
                CloseReportCommand = new RelayCommand(CloseReport);

                // Initial value for the due/created switch that is passed to the task query.
                SearchByDueCreated = 1;

                // LoadSQL is async void, so the constructor does not wait for it. The lines below
                // run once its first await yields, and the lookup lists arrive later.
                LoadSQL();

                // Both ends of the range start at the session date, which is a one-day range.
                StartDueDate = mSysVariables.dteSessionDate;
                EndDueDate = mSysVariables.dteSessionDate;

                // Each list starts in "selected" mode with its grid enabled, and a refresh loads
                // all of its rows (filter "%%") for manual picking.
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
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Form Events

        /// <summary>
        /// Asks the view to close the form through EventCloseForm. With no subscriber nothing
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
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        /// <summary>
        /// OK handler. It delegates to PrintData, which is async void and shows its own errors, so
        /// this catch only sees failures raised before PrintData's first await.
        /// </summary>
        private void OKClick()
        {
            try
            {
                #region Fetch Data
                PrintData();
                #endregion
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        /// <summary>
        /// Bound to the grids' selection change. Adding rows to or removing rows from the selected
        /// collections does not run their setters, so the OK state has to be rechecked here.
        /// </summary>
        private void GridSelectionChangedClick()
        {
            try
            {
                #region Fetch Data
                GoodToGo();
                #endregion
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Recomputes whether OK is allowed. It is disabled when any multi-select list has no
        /// chosen rows and is not in All mode, or when any single-choice entity has a blank key
        /// field. For example, activity mode Selected with zero rows picked gives false; the
        /// "&lt;&lt;ALL&gt;&gt;" rows pass because their text is not blank. A null collection or
        /// entity skips its test.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if((SelectedActivityEntity != null && SelectedActivityEntity.Count == 0 && ActivityEntity.IsAll != true) ||
                    (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count == 0 && ActivityGroupEntity.IsAll != true) ||
                    (SelectedAgentEntity != null && SelectedAgentEntity.Count == 0 && AgentEntity.IsAll != true) ||
                    (SelectedCustomerEntity != null && string.IsNullOrWhiteSpace(SelectedCustomerEntity.CustomerName)) ||
                    (SelectedInventoryEntity != null && string.IsNullOrWhiteSpace(SelectedInventoryEntity.PartNumber)) ||
                    (SelectedProjectsEntity != null && string.IsNullOrWhiteSpace(SelectedProjectsEntity.ProjectNumber)) ||
                    (SelectedVendorEntity != null && string.IsNullOrWhiteSpace(SelectedVendorEntity.VendorName)))
                {
                    IsReportOKButtonEnable = false;
                }
                else
                {
                    IsReportOKButtonEnable = true;
                }

            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        #region Load SQL
        /// <summary>
        /// Loads the five lookup lists one after another. For each, it builds a new collection,
        /// inserts an "&lt;&lt;ALL&gt;&gt;" row at index 0 and selects it, and each selection
        /// re-runs GoodToGo. If one load throws, the later ones are skipped and the earlier lists
        /// stay loaded.
        /// </summary>
        public async void LoadSQL()
        {
            try
            {
                //Load Vendor
                IEnumerable<VendorEntity> VendorEntityList = await _cRMReportDB.CRMLoadVendor();
                // A new collection is assigned, not added into the old one, so the binding
                // switches to it through PropertyChanged.
                VendorEntities = new ObservableCollection<VendorEntity>(VendorEntityList);
                VendorEntities.Insert(0, new VendorEntity()
                {
                    VendorName = @"<<ALL>>",
                    VendDesc = @"<<ALL>>"
                });
                // Selecting index 0 makes "<<ALL>>" the default; its VendorName is passed to the
                // task query as-is.
                SelectedVendorEntity = VendorEntities[0];

                //Load Customer
                IEnumerable<CustomerEntity> CustomerEntityList = await _cRMReportDB.CRMLoadCustomer();
                CustomerEntities = new ObservableCollection<CustomerEntity>(CustomerEntityList);
                CustomerEntities.Insert(0, new CustomerEntity()
                {
                    CustomerName = @"<<ALL>>",
                    CustomerDesc = @"<<ALL>>"
                });
                // The default customer is the "<<ALL>>" row, whose CustomerName is not blank, so
                // GoodToGo accepts it.
                SelectedCustomerEntity = CustomerEntities[0];

                //Load Projects
                IEnumerable<ProjectsPickerEntity> ProjectsEntityList = await _cRMReportDB.CRMLoadProject();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>(ProjectsEntityList);
                ProjectsEntities.Insert(0, new ProjectsPickerEntity()
                {
                    ProjectNumber = @"<<ALL>>",
                    ProjectName = @"<<ALL>>"
                });
                // The default project is "<<ALL>>"; PrintData passes its ProjectNumber to the
                // query.
                SelectedProjectsEntity = ProjectsEntities[0];

                // Inventory lookup. Its "<<ALL>>" row carries PartNumber, the field GoodToGo and
                // the picker lookup use.
                IEnumerable<InventoryEntity> InventoryEntityList = await _cRMReportDB.CRMLoadInventoryEntity();
                InventoryEntities = new ObservableCollection<InventoryEntity>(InventoryEntityList);
                InventoryEntities.Insert(0, new InventoryEntity()
                {
                    PartNumber = @"<<ALL>>",
                    Description = @"<<ALL>>"
                });
                SelectedInventoryEntity = InventoryEntities[0];

                // Activity statuses. The StatusType of the selected row, "<<ALL>>" by default,
                // goes to the task query.
                IEnumerable<ActivityStatusEntity> ActivityStatusEntityList = await _cRMReportDB.CRMLoadActivityStatus();
                ActivityStatusEntities = new ObservableCollection<ActivityStatusEntity>(ActivityStatusEntityList);
                ActivityStatusEntities.Insert(0, new ActivityStatusEntity()
                {
                    StatusType = @"<<ALL>>",
                    StatusDescription = @"<<ALL>>"
                });
                SelectedActivityStatusEntity = ActivityStatusEntities[0];

            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        #endregion

        #region Projects Picker
        //Open Project Picker
        private void OpenProjectPickerClick()
        {
            try
            {
                // Runs only when the view handles the event. A true return means a project was
                // chosen, and its ProjectNumberPicked is looked up in the loaded list.
                if (EventOpenProjectPicker != null)
                {
                    ProjectsPickerViewModel projectsPickerViewModel = new ProjectsPickerViewModel();
                    if (EventOpenProjectPicker(projectsPickerViewModel))
                    {
                        // If no loaded project matches, FirstOrDefault gives null. That is
                        // replaced by a blank entity, which disables OK until another project is
                        // picked.
                        SelectedProjectsEntity = ProjectsEntities.Where(x => x.ProjectNumber == projectsPickerViewModel.ProjectNumberPicked).FirstOrDefault();
                        if (SelectedProjectsEntity == null)
                            SelectedProjectsEntity = new ProjectsPickerEntity();
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Inventory Picker
        //Open Inventory Picker
        private void OpenInventoryPickerClick()
        {
            try
            {
                // The picker view model is built with fixed arguments, today's date as the
                // price-list date and single-select mode. InitializeData runs before the view is
                // shown.
                if (EventOpenInventoryPicker != null)
                {
                    InventoryPickerViewModel _inventoryPickerViewmodel = new InventoryPickerViewModel(InventoryTypeFind.AllInvPartType, "", "", false, "REGULAR", "", false, false, "", false, false);
                    _inventoryPickerViewmodel.CurrentPricelistDate = DateTime.Now.Date;
                    _inventoryPickerViewmodel.SelectionMode = EnumHelper.GetDescriptionAttribute(Common.Enums.SelectionType.SingleSelect);
                    _inventoryPickerViewmodel.InitializeData();
                    // Needs both a confirmed dialog and at least one picked row; only the first
                    // picked PartNumber is used.
                    if (EventOpenInventoryPicker(_inventoryPickerViewmodel) && _inventoryPickerViewmodel.PickedInventoryList.Count() > 0)
                    {
                        SelectedInventoryEntity = InventoryEntities.Where(x => x.PartNumber == _inventoryPickerViewmodel.PickedInventoryList.First().PartNumber).FirstOrDefault();
                        // A part not found in InventoryEntities becomes a blank entity, which
                        // disables OK.
                        if (SelectedInventoryEntity == null)
                            SelectedInventoryEntity = new InventoryEntity();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Vendor Picker
        //Open Vendor Picker
        private void OpenVendorPickerClick()
        {
            try
            {
                // On confirm, the picker's VendNumberPicked value is compared with VendorName in
                // the loaded vendor list.
                if (EventOpenVendorPicker != null)
                {
                    VendorPickViewModel vendorPickViewModel = new VendorPickViewModel();
                    if (EventOpenVendorPicker(vendorPickViewModel))
                    {
                        SelectedVendorEntity = VendorEntities.Where(x => x.VendorName == vendorPickViewModel.VendNumberPicked).FirstOrDefault();
                        // No match leaves a blank vendor, so GoodToGo disables OK.
                        if (SelectedVendorEntity == null)
                            SelectedVendorEntity = new VendorEntity();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Customer Picker
        //Open Customer Picker
        private void OpenCustomerPickerClick()
        {
            try
            {
                // On confirm, CustName from the customer picker is looked up by CustomerName in
                // the loaded list.
                if (EventOpenCustomerPicker != null)
                {
                    CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel();
                    if (EventOpenCustomerPicker(customerPickViewModel))
                    {
                        SelectedCustomerEntity = CustomerEntities.Where(x => x.CustomerName == customerPickViewModel.CustName).FirstOrDefault();
                        // An unmatched customer becomes a blank entity and disables OK.
                        if (SelectedCustomerEntity == null)
                            SelectedCustomerEntity = new CustomerEntity();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        #endregion

        #region Activity Region
        /// <summary>
        /// Reloads the activity grid. It clears the current rows, builds a LIKE-style filter,
        /// queries CRMLoadActivity with the search flag, filter and inactive flag, then replaces
        /// the collection. In All mode it selects every row, and it finishes by re-running
        /// GoodToGo. The selected collection is not cleared here.
        /// </summary>
        private async void RefreshFormActivity()
        {
            try
            {
                string filterText = string.Empty;
                if (ActivityEntities != null)
                    ActivityEntities.Clear();

                // In search mode, blank or whitespace-only text returns early. The grid stays
                // empty, no query is made and GoodToGo is not re-run.
                if (ActivityEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivity) || string.IsNullOrWhiteSpace(SearchTextActivity))
                    {
                        return;
                    }
                    // Wraps the text in % wildcards. Typing "call" gives "%call%"; outside search
                    // mode the filter is "%%".
                    filterText = "%" + SearchTextActivity + "%";
                }
                else
                {
                    filterText = "%%";
                }

                IEnumerable<ActivityEntity> activityEntityList = await _cRMReportDB.CRMLoadActivity(ActivityEntity.IsSearch, filterText, IsCheckedInactiveActivity);


                ActivityEntities = new ObservableCollection<ActivityEntity>(activityEntityList);
                // In All mode every freshly loaded row is selected. SelectAllActivityClick raises
                // EventSelectAllActivity with the row count.
                if (ActivityEntity.IsAll)
                    SelectAllActivityClick();
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Handles a change of activity mode. It restores the default enablement, asks the view to
        /// unselect the grid and then applies the chosen mode. IsSearch is tested first, so if
        /// several flags are set, search wins and the others are cleared.
        /// </summary>
        private void ActivityChangedClick()
        {
            try
            {
                IsEnabledActivityGrid = true;
                IsEnabledSelectAllBtnActivity = true;
                IsEnabledInactiveActivity = true;
                // The search box stays disabled unless search mode turns it back on below.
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
                    ActivityEntity.IsSearch = false;
                    ActivityEntity.IsSelected = false;
                    // All mode locks the grid, the select-all button and the inactive checkbox,
                    // because the refresh selects every row itself.
                    IsEnabledActivityGrid = false;
                    IsEnabledSelectAllBtnActivity = false;
                    IsEnabledInactiveActivity = false;
                    RefreshFormActivity();
                }
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Selects every row in the activity grid. If the grid is empty, it returns before GoodToGo
        /// runs. The view may veto through EventSelectAllActivity; a veto clears the selection. For
        /// example, 12 rows with a true answer leave 12 selected; a false answer leaves 0, and OK
        /// is disabled unless the mode is All.
        /// </summary>
        private void SelectAllActivityClick()
        {
            try
            {
                if (ActivityEntities != null && ActivityEntities.Count == 0)
                    return;

                bool isProceedToSelectAll = true;

                if (EventSelectAllActivity != null)
                {
                    isProceedToSelectAll = EventSelectAllActivity(ActivityEntities.Count);
                }
                if(isProceedToSelectAll)
                {
                    // Cleared first so rows already picked by hand are not added twice.
                    SelectedActivityEntity.Clear();
                    foreach (ActivityEntity item in ActivityEntities)
                    {
                        SelectedActivityEntity.Add(item);
                    }
                }
                else
                {
                    SelectedActivityEntity.Clear();
                }
                // Needed because Add and Clear do not fire the SelectedActivityEntity setter.
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        #endregion

        #region Activity Group Region
        /// <summary>
        /// Group version of RefreshFormActivity. It clears the grid, returns early on blank search
        /// text, queries CRMLoadActivityGroup with a %text% or %% filter and the inactive flag,
        /// then selects all rows in All mode and re-runs GoodToGo.
        /// </summary>
        private async void RefreshFormActivityGroup()
        {
            try
            {
                string filterText = string.Empty;
                if (ActivityGroupEntities != null)
                    ActivityGroupEntities.Clear();

                if (ActivityGroupEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextActivityGroup) || string.IsNullOrWhiteSpace(SearchTextActivityGroup))
                    {
                        return;
                    }
                    // "admin" becomes "%admin%"; outside search mode the filter is "%%".
                    filterText = "%" + SearchTextActivityGroup + "%";
                }
                else
                {
                    filterText = "%%";
                }

                IEnumerable<ActivityGroupEntity> activityGroupEntityList = await _cRMReportDB.CRMLoadActivityGroup(ActivityGroupEntity.IsSearch, filterText, IsCheckedInactiveActivityGroup);


                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(activityGroupEntityList);
                // All mode selects every loaded group, subject to the view's
                // EventSelectAllActivityGroup answer.
                if (ActivityGroupEntity.IsAll)
                    SelectAllActivityGroupClick();
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Handles a change of group mode. It resets enablement, asks the view to clear the group
        /// grid and applies the first set flag in the order search, selected, all.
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
                    // All mode locks the group controls; the following refresh selects every row.
                    IsEnabledActivityGroupGrid = false;
                    IsEnabledSelectAllBtnActivityGroup = false;
                    IsEnabledInactiveActivityGroup = false;
                    RefreshFormActivityGroup();
                }
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Fills SelectedActivityGroupEntity with every shown group, or clears it if the view's
        /// confirmation returns false. An empty grid returns at once.
        /// </summary>
        private void SelectAllActivityGroupClick()
        {
            try
            {
                if (ActivityGroupEntities != null && ActivityGroupEntities.Count == 0)
                    return;

                bool isProceedToSelectAll = true;

                if (EventSelectAllActivityGroup != null)
                {
                    isProceedToSelectAll = EventSelectAllActivityGroup(ActivityGroupEntities.Count);
                }
                if (isProceedToSelectAll)
                {
                    SelectedActivityGroupEntity.Clear();
                    foreach (ActivityGroupEntity item in ActivityGroupEntities)
                    {
                        SelectedActivityGroupEntity.Add(item);
                    }
                }
                else
                {
                    SelectedActivityGroupEntity.Clear();
                }
                // Rechecks OK because filling or clearing the collection does not run its setter.
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        #endregion

        #region Agent Region

        /// <summary>
        /// Agent version of the refresh, with one extra rule. Outside search mode, an empty query
        /// result gets a single "Administrator" row, so the grid and All mode still have one agent
        /// to select.
        /// </summary>
        private async void RefreshFormAgent()
        {
            try
            {
                string filterText = string.Empty;
                if (AgentEntities != null)
                    AgentEntities.Clear();

                if (AgentEntity.IsSearch)
                {
                    if (string.IsNullOrEmpty(SearchTextAgent) || string.IsNullOrWhiteSpace(SearchTextAgent))
                    {
                        return;
                    }
                    // For example, "smi" becomes "%smi%"; outside search mode the filter is "%%".
                    filterText = "%" + SearchTextAgent + "%";
                }
                else
                {
                    filterText = "%%";
                }

                IEnumerable<UserEntity> agentEntityList = await _cRMReportDB.CRMLoadAgent(AgentEntity.IsSearch, filterText, IsCheckedInactiveAgent);


                AgentEntities = new ObservableCollection<UserEntity>(agentEntityList);
                // In search mode an empty result stays empty; the added row applies only in the
                // selected and all modes.
                if (AgentEntities == null || AgentEntities.Count == 0)
                {
                    if(!AgentEntity.IsSearch)
                    {
                        AgentEntities.Add(new UserEntity
                        {
                           UserName = "Administrator",
                           Name = "Administrator"
                        });
                    }
                    
                }
                // All mode selects every agent row, including the added "Administrator" row when
                // it is the only one.
                if (AgentEntity.IsAll)
                    SelectAllAgentClick();
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Handles a change of agent mode. It resets enablement, raises EventUnSelectAllAgent and
        /// applies search, selected or all mode in that order of priority.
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
                    // All mode locks the agent grid, the select-all button and the inactive
                    // checkbox before the refresh selects every agent.
                    IsEnabledAgentGrid = false;
                    IsEnabledSelectAllBtnAgent = false;
                    IsEnabledInactiveAgent = false;
                    RefreshFormAgent();
                }
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        /// <summary>
        /// Copies every shown agent into SelectedAgentEntity after the view's EventSelectAllAgent
        /// confirmation, or clears the selection on a false answer. An empty grid returns without
        /// changes.
        /// </summary>
        private void SelectAllAgentClick()
        {
            try
            {
                if (AgentEntities != null && AgentEntities.Count == 0)
                    return;

                bool isProceedToSelectAll = true;

                if (EventSelectAllAgent != null)
                {
                    isProceedToSelectAll = EventSelectAllAgent(AgentEntities.Count);
                }
                if (isProceedToSelectAll)
                {
                    SelectedAgentEntity.Clear();
                    foreach (UserEntity item in AgentEntities)
                    {
                        SelectedAgentEntity.Add(item);
                    }
                }
                else
                {
                    SelectedAgentEntity.Clear();
                }
                // Rechecks OK because Add and Clear do not run the collection's setter.
                GoodToGo();
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        #endregion
        #region PrintData

        /// <summary>
        /// Builds the report data. It joins the chosen groups, activities and agent user names into
        /// comma-separated strings, passes them with the single-choice keys, the date range and
        /// SearchByDueCreated to GetTaskListData, stores the rows and raises EventOpenReportForm.
        /// When no rows come back, the report form is not opened.
        /// </summary>
        public async void PrintData()
        {
            try
            {
                // An empty selection leaves an empty string for the query.
                string ActivityGroups = string.Empty;
                if (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count > 0)
                {
                    foreach (var item in SelectedActivityGroupEntity)
                    {
                        ActivityGroups += item.ActivityGroupName + @",";
                    }

                    // Drops the trailing comma. For example, groups "Sales" and "Support" build
                    // "Sales,Support," and become "Sales,Support".
                    ActivityGroups = ActivityGroups.Substring(0, ActivityGroups.Length - 1);
                }

                string Activities = string.Empty;
                if (SelectedActivityEntity != null && SelectedActivityEntity.Count > 0)
                {
                    foreach (var item in SelectedActivityEntity)
                    {
                        Activities += item.ActivityName + @",";
                    }

                    // Trims the final comma; this runs only when at least one name was added, so
                    // Length - 1 is never negative.
                    Activities = Activities.Substring(0, Activities.Length - 1);
                }

                string agents = string.Empty;
                if (SelectedAgentEntity != null && SelectedAgentEntity.Count > 0)
                {
                    foreach (var item in SelectedAgentEntity)
                    {
                        agents += item.UserName + @",";
                    }
                    // "jdoe," becomes "jdoe"; the UserName field is used, not Name.
                    agents = agents.Substring(0, agents.Length - 1);
                }

                
                // The single-choice keys may be "<<ALL>>" from LoadSQL. Both dates are truncated
                // with .Date, and the joined strings are sent even when empty.
                IEnumerable<CRMActivityTaskEntity> TaskList = await _cRMReportDB.GetTaskListData(SelectedCustomerEntity.CustomerName, SelectedVendorEntity.VendorName, SelectedInventoryEntity.PartNumber, SelectedProjectsEntity.ProjectNumber, SelectedActivityStatusEntity.StatusType, StartDueDate.Date, EndDueDate.Date, ActivityGroups, Activities, agents, SearchByDueCreated);
                ActivityTaskListEntities = new ObservableCollection<CRMActivityTaskEntity>(TaskList);

                // An empty result throws NoDataFoundException, which the catch below shows in
                // ErrorDialog, so EventOpenReportForm is not raised.
                if (ActivityTaskListEntities == null || ActivityTaskListEntities.Count() == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                if (EventOpenReportForm != null)
                {
                    EventOpenReportForm();
                }
            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }
        #endregion

        #region Export To Excel

        /// <summary>
        /// Chooses an export path named CRMTaskListing.xls in the user's InternetCache folder,
        /// removes any old file there, then raises EventExportToExcel so the view writes the
        /// spreadsheet to that path.
        /// </summary>
        private void ExportToExcelClick()
        {
            try
            {
                int counter = 0;
                string sDownload = string.Empty;
                sDownload = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CRMTaskListing.xls";

                if (counter > 0)
                {
                    sDownload = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\CRMTaskListing" + counter + ".xls";
                }

                // The previous export is deleted so the view writes a fresh file. An IOException
                // from the delete is caught here and the export continues; any other exception
                // goes to the outer catch.
                if (File.Exists(sDownload))
                {
                    try
                    {
                        File.Delete(sDownload);
                    }
                    catch (System.IO.IOException)
                    {
                        counter += 1;
                    }
                }


                // The view does the actual writing, using the path passed to it; with no
                // subscriber, nothing is exported.
                if (EventExportToExcel != null)
                {
                    EventExportToExcel(sDownload);
                }


            }
            catch (Exception loEx)
            {
                ErrorDialog.ShowDialog(loEx);
            }
        }

        #endregion

    }
}
