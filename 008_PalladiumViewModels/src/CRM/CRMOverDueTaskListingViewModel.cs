/*
 * Drives the filter form for an overdue CRM task report. LoadSQL fills the vendor, customer,
 * project and inventory lists, each headed by an <<ALL>> entry. The activity, activity group and
 * agent lists are loaded in one of three modes (all, selected or search), and each list's mode is
 * held in a SelectionControlEntity. Selection setters and commands call GoodToGo, which enables
 * the OK button only when every filter has a usable value. OKClick runs PrintData, which fills a
 * report document from the current filters, checks that the overdue query returns rows, and passes
 * the document to a viewer through an event. Opening pickers, confirming select-all, clearing
 * grids and closing the form are left to the subscribers of the events below.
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
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// Its state changes through the bound properties, the commands wired in the constructor, and
    /// the public LoadSQL and PrintData methods.
    /// </summary>
    public class CRMOverDueTaskListingViewModel : BaseViewModel
    {
        #region Field
        /// <summary>
        /// Source of every lookup list and of the overdue task query. It is created in the
        /// constructor and used by LoadSQL, the three RefreshForm methods and PrintData.
        /// </summary>
        private CRMReportDB _cRMReportDB = null;
        /// <summary>
        /// Written by GoodToGo through its property. It is false while any filter lacks a usable
        /// value.
        /// </summary>
        private bool _isReportOKButtonEnable;
        private DateTime _startCreatedDate;
        /// <summary>
        /// Page document built by PrintData for one run. PrintData sets it back to null once the
        /// document has been handed to the viewer view model.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        /// <summary>
        /// Used in PrintData only to read company data; if that data is missing, the report stops.
        /// </summary>
        public ContractBillingDB _contractBillingDB = null;

        //Activity
        private SelectionControlEntity _activityEntity;
        /// <summary>
        /// Passed as the third argument to CRMLoadActivity. The property setter reloads the
        /// activity list whenever it changes.
        /// </summary>
        private bool _isCheckedInactiveActivity;
        /// <summary>
        /// Starts true so the inactive checkbox is usable from the start. ActivityChangedClick sets
        /// it false only in All mode.
        /// </summary>
        private bool _isEnabledInactiveActivity = true;
        private bool _isEnabledSelectAllBtnActivity = true;
        private bool _isEnabledActivityGrid;
        private ObservableCollection<ActivityEntity> _activityEntities;
        private ObservableCollection<ActivityEntity> _selectedActivityEntity;
        private string _searchTextActivity;
        private bool _isEnabledSearchTextActivity;
        /// <summary>
        /// Backing store of VendorEntities. LoadSQL fills it with the vendor list, preceded by an
        /// &lt;&lt;ALL&gt;&gt; entry.
        /// </summary>
        private ObservableCollection<VendorEntity> _vendorEntities { get; set; }

        //ActivityGroup
        private SelectionControlEntity _activityGroupEntity;
        /// <summary>
        /// Passed as the third argument to CRMLoadActivityGroup. Its setter reloads the group list.
        /// </summary>
        private bool _isCheckedInactiveActivityGroup;
        private bool _isEnabledInactiveActivityGroup = true;
        private bool _isEnabledSelectAllBtnActivityGroup = true;
        private bool _isEnabledActivityGroupGrid;
        private ObservableCollection<ActivityGroupEntity> _activityGroupEntities;
        private ObservableCollection<ActivityGroupEntity> _selectedActivityGroupEntity;
        private string _searchTextActivityGroup;
        private bool _isEnabledSearchTextActivityGroup;


        //Agent
        private SelectionControlEntity _agentEntity;
        /// <summary>
        /// Passed as the third argument to CRMLoadAgent. Its setter reloads the agent list.
        /// </summary>
        private bool _isCheckedInactiveAgent;
        private bool _isEnabledInactiveAgent = true;
        private bool _isEnabledSelectAllBtnAgent = true;
        private bool _isEnabledAgentGrid;
        /// <summary>
        /// Agent choices are UserEntity rows. When a non-search load returns none, RefreshFormAgent
        /// adds a single Administrator row here.
        /// </summary>
        private ObservableCollection<UserEntity> _agentEntities;
        private ObservableCollection<UserEntity> _selectedAgentEntity;
        private string _searchTextAgent;
        private bool _isEnabledSearchTextAgent;
        /// <summary>
        /// Backing store of CustomerEntities, filled by LoadSQL with an &lt;&lt;ALL&gt;&gt; entry
        /// first.
        /// </summary>
        private ObservableCollection<CustomerEntity> _customerEntities { get; set; }

        private ObservableCollection<ProjectsPickerEntity> _projectsEntities { get; set; }
        private ObservableCollection<InventoryEntity> _inventoryEntities { get; set; }
        private VendorEntity _selectedVendorEntity { get; set; }
        private CustomerEntity _selectedCustomerEntity { get; set; }
        private ProjectsPickerEntity _selectedProjectsEntity { get; set; }
        private InventoryEntity _selectedInventoryEntity { get; set; }
        #endregion

        #region Properties
        /// <summary>
        /// Bound to the OK button's enabled state. GoodToGo recomputes it after every selection
        /// change, so a value set elsewhere lasts only until the next change.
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
        /// As-of date for the report, set to the session date in the constructor. PrintData uses
        /// only its Date part, for the CurrentDate parameter, the header text and the overdue
        /// query.
        /// </summary>
        public DateTime StartCreatedDate
        {
            get
            {
                return _startCreatedDate;
            }

            set
            {
                _startCreatedDate = value;
                RaisePropertyChanged(() => StartCreatedDate);
            }
        }

        /// <summary>
        /// After LoadSQL, index 0 holds the &lt;&lt;ALL&gt;&gt; entry and the rest come from
        /// CRMLoadVendor. OpenVendorPickerClick looks picked values up in this list instead of
        /// using the picker's own entity.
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
        /// <summary>
        /// Each of the four single-value selections runs GoodToGo in its setter. Picking, resetting
        /// or loading a value therefore re-checks the OK button at once, and an entity with a blank
        /// VendorName disables it.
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

        /// <summary>
        /// Holds the IsAll, IsSelected and IsSearch flags of the activity filter. The view sets one
        /// flag, and ActivityChangedClick clears the other two.
        /// </summary>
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
        /// Set false in All mode, where selection is done by SelectAllActivityClick; every other
        /// mode change sets it back to true.
        /// </summary>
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
        /// <summary>
        /// Set false in All mode and true by every other mode change handled in
        /// ActivityChangedClick.
        /// </summary>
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
        /// Rows chosen for the activity filter. Its setter runs GoodToGo only when the whole
        /// collection is replaced; Add and Clear on the existing collection do not reach it. That
        /// is why SelectAllActivityClick and GridSelectionChangedClick call GoodToGo themselves.
        /// PrintData joins the ActivityName values of these rows.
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
        /// <summary>
        /// Each change reloads the activity list before the view is notified. Outside search mode
        /// the reload fetches the full list; in search mode, blank text leaves the list empty.
        /// </summary>
        public string SearchTextActivity
        {
            get
            {
                return _searchTextActivity;
            }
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
        /// The flag is stored before RefreshFormActivity runs, so the reload queries with the new
        /// value.
        /// </summary>
        public bool IsCheckedInactiveActivity
        {
            get
            {
                return _isCheckedInactiveActivity;
            }

            set
            {
                _isCheckedInactiveActivity = value;
                RaisePropertyChanged(() => IsCheckedInactiveActivity);
                RefreshFormActivity();
            }
        }
        /// <summary>
        /// Enable state of the inactive checkbox; it is false only after All mode is applied.
        /// </summary>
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
        /// <summary>
        /// Mode flags for the activity group filter. ActivityGroupChangedClick handles them the
        /// same way as the activity flags.
        /// </summary>
        public SelectionControlEntity ActivityGroupEntity
        {
            get { return _activityGroupEntity; }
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

        /// <summary>
        /// Chosen activity groups. As with activities, only replacing the collection runs GoodToGo,
        /// and PrintData joins their ActivityGroupName values.
        /// </summary>
        public ObservableCollection<ActivityGroupEntity> SelectedActivityGroupEntity
        {
            get
            { return
                    _selectedActivityGroupEntity;
            }
            set
            {
                _selectedActivityGroupEntity = value;
                RaisePropertyChanged(() => SelectedActivityGroupEntity);
                GoodToGo();
            }
        }
        /// <summary>
        /// Reloads the group list on each change, with the same search and blank-text rules as
        /// SearchTextActivity.
        /// </summary>
        public string SearchTextActivityGroup
        {
            get
            {
                return _searchTextActivityGroup;
            }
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

        /// <summary>
        /// Stored before the reload so that CRMLoadActivityGroup receives the new flag.
        /// </summary>
        public bool IsCheckedInactiveActivityGroup
        {
            get
            {
                return _isCheckedInactiveActivityGroup;
            }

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
        /// <summary>
        /// Mode flags for the agent filter, handled by AgentChangedClick.
        /// </summary>
        public SelectionControlEntity AgentEntity
        {
            get { return _agentEntity; }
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

        /// <summary>
        /// Chosen agents. PrintData joins their UserName values into the AssignTo parameter and the
        /// query argument.
        /// </summary>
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
        /// <summary>
        /// Reloads the agent list on each change. In search mode, blank text leaves the list empty
        /// and no Administrator row is added.
        /// </summary>
        public string SearchTextAgent
        {
            get
            {
                return _searchTextAgent;
            }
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

        /// <summary>
        /// Stored before RefreshFormAgent so that CRMLoadAgent receives the new flag.
        /// </summary>
        public bool IsCheckedInactiveAgent
        {
            get
            {
                return _isCheckedInactiveAgent;
            }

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

        #region Command
        /// <summary>
        /// A single command that re-runs GoodToGo after a grid selection change, because in-place
        /// changes to the selected collections do not reach their setters.
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }
        /// <summary>
        /// Runs PrintData; the command itself does not check IsReportOKButtonEnable.
        /// </summary>
        public RelayCommand OKClickCommand { get; set; }
        public RelayCommand CloseReportCommand { get; set; }

        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        public RelayCommand OpenInventoryPickerCommand { get; set; }
        public RelayCommand OpenProjectPickerCommand { get; set; }

        //Activity
        public RelayCommand ActivityChangedCommand { get; set; }
        public RelayCommand SelectAllActivityCommand { get; set; }

        //ActivityGroup
        public RelayCommand ActivityGroupChangedCommand { get; set; }
        public RelayCommand SelectAllActivityGroupCommand { get; set; }

        //Agent
        public RelayCommand AgentChangedCommand { get; set; }
        public RelayCommand SelectAllAgentCommand { get; set; }

        #endregion

        #region Action
        /// <summary>
        /// Each picker event returns true when the subscriber reports a confirmed pick; the result
        /// is then read from the picker view model that was passed in. With no subscriber, the
        /// matching open command does nothing.
        /// </summary>
        public event DlgtOpenCustomerPicker EventOpenCustomerPicker;
        public delegate bool DlgtOpenCustomerPicker(CustomerPickViewModel customerPickViewModel);

        public event DlgtOpenVendorPicker EventOpenVendorPicker;
        public delegate bool DlgtOpenVendorPicker(VendorPickViewModel vendorPickViewModel);

        public event DlgtOpenInventoryPicker EventOpenInventoryPicker;
        public delegate bool DlgtOpenInventoryPicker(InventoryPickerViewModel inventoryPickerViewmodel);

        public event DlgtOpenProjectPicker EventOpenProjectPicker;
        public delegate bool DlgtOpenProjectPicker(ProjectsPickerViewModel projectsPickerViewModel);

        /// <summary>
        /// Receives the loaded report viewer view model. This class always passes false for
        /// isRevision.
        /// </summary>
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel
            , bool isRevision);

        //Activity
        public delegate void DlgtUnSelectAllActivity();
        public event DlgtUnSelectAllActivity EventUnSelectAllActivity;
        /// <summary>
        /// The subscriber gets the number of loaded rows and returns whether to select them all;
        /// false makes SelectAllActivityClick clear the selection instead.
        /// </summary>
        public delegate bool DlgtSelectAllActivity(long activityCount);
        public event DlgtSelectAllActivity EventSelectAllActivity;

        /// <summary>
        /// Raised by CloseReport; closing the form is left to the subscriber.
        /// </summary>
        public delegate void DlgtCloseForm();
        public event DlgtCloseForm EventCloseForm;

        //Activity Group
        public delegate void DlgtUnSelectAllActivityGroup();
        public event DlgtUnSelectAllActivityGroup EventUnSelectAllActivityGroup;
        public delegate bool DlgtSelectAllActivityGroup(long activityGroupCount);
        public event DlgtSelectAllActivityGroup EventSelectAllActivityGroup;

        //Agent
        public delegate void DlgtUnSelectAllAgent();
        /// <summary>
        /// Raised by AgentChangedClick before the new agent mode is applied; it uses the
        /// parameterless delegate type declared for activities.
        /// </summary>
        public event DlgtUnSelectAllActivity EventUnSelectAllAgent;
        public delegate bool DlgtSelectAllAgent(long agentCount);
        public event DlgtSelectAllAgent EventSelectAllAgent;

        #endregion

        /// <summary>
        /// Builds empty collections, placeholder selections and mode holders first, so GoodToGo,
        /// LoadSQL and the RefreshForm methods find non-null objects. It then wires the commands,
        /// starts LoadSQL and sets the session date. Finally it puts each multi-select filter in
        /// Selected mode and loads its list. An exception at any step shows an error dialog and
        /// skips the remaining steps.
        /// </summary>
        public CRMOverDueTaskListingViewModel()
        {
            try
            {
                _cRMReportDB = new CRMReportDB();
                _contractBillingDB = new ContractBillingDB();

                // These are replaced by LoadSQL; until then, bindings and PrintData see empty,
                // non-null collections.
                VendorEntities = new ObservableCollection<VendorEntity>();
                CustomerEntities = new ObservableCollection<CustomerEntity>();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>();
                InventoryEntities = new ObservableCollection<InventoryEntity>();

                // Each of these setters already runs GoodToGo. At this point the multi-select
                // collections are still null, so GoodToGo's null checks end those tests before
                // ActivityEntity.IsAll, still null here, would be read.
                SelectedVendorEntity = new VendorEntity();
                SelectedCustomerEntity = new CustomerEntity();
                SelectedProjectsEntity = new ProjectsPickerEntity();
                SelectedInventoryEntity = new InventoryEntity();

                // The SelectionControlEntity objects must exist before the RefreshForm calls
                // below, which read IsSearch without a null check.
                ActivityEntity = new SelectionControlEntity();
                ActivityEntities = new ObservableCollection<ActivityEntity>();
                SelectedActivityEntity = new ObservableCollection<ActivityEntity>();

                ActivityGroupEntity = new SelectionControlEntity();
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>();
                SelectedActivityGroupEntity = new ObservableCollection<ActivityGroupEntity>();

                AgentEntity = new SelectionControlEntity();
                AgentEntities = new ObservableCollection<UserEntity>();
                SelectedAgentEntity = new ObservableCollection<UserEntity>();

                // The picker commands do nothing until the view subscribes to the matching Open
                // event.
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


                // LoadSQL is async void: it runs up to its first await and then returns. The code
                // below continues while the lists load, and any later failure in LoadSQL is
                // reported by its own catch, not this one.
                LoadSQL();

                // Default as-of date for the report.
                StartCreatedDate = mSysVariables.dteSessionDate;

                // Each multi-select filter starts in Selected mode with an enabled grid. Unless
                // IsSearch is also set, the RefreshForm call loads the full list with the %%
                // pattern.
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
            catch (Exception e)
            {

                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Raises EventCloseForm when it has a subscriber; otherwise the command has no effect.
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
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// PrintData is async void, so this catch sees only exceptions thrown before PrintData's
        /// first await. Later ones are shown by PrintData's own catch.
        /// </summary>
        private void OKClick()
        {
            try
            {
                 PrintData();                
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Only re-checks the OK button after a grid selection change.
        /// </summary>
        private void GridSelectionChangedClick()
        {
            try
            {
                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        #region Misc
        /// <summary>
        /// Sets IsReportOKButtonEnable to false when any filter lacks a usable value, otherwise to
        /// true. A multi-select filter fails when its selection is empty and its mode is not All,
        /// so All mode passes with zero rows selected. A single-value filter fails when its key is
        /// blank: the &lt;&lt;ALL&gt;&gt; entries from LoadSQL pass, while an empty entity left by
        /// a failed picker lookup does not.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                // && binds tighter than ||, so each line is its own null-guarded test. Example:
                // activity in Selected mode with no rows chosen gives Count 0 and IsAll false, so
                // OK is disabled; switching to All mode makes that line false. A null selection
                // makes its line false instead of throwing.
                if (SelectedActivityEntity != null && SelectedActivityEntity.Count == 0 && !ActivityEntity.IsAll
                    || SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count == 0 && !ActivityGroupEntity.IsAll
                || SelectedAgentEntity != null && SelectedAgentEntity.Count == 0 && !AgentEntity.IsAll
                || SelectedCustomerEntity != null && string.IsNullOrWhiteSpace(SelectedCustomerEntity.CustomerName)
                 || SelectedInventoryEntity != null && string.IsNullOrWhiteSpace(SelectedInventoryEntity.PartNumber)
                  || SelectedProjectsEntity != null && string.IsNullOrWhiteSpace(SelectedProjectsEntity.ProjectNumber)
                   || SelectedVendorEntity != null && string.IsNullOrWhiteSpace(SelectedVendorEntity.VendorName)
                    )
                {
                    IsReportOKButtonEnable = false;
                    return;
                }

                // Reached only when every test above is false.
                IsReportOKButtonEnable = true;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        #endregion

        /// <summary>
        /// Loads vendors, customers, projects and inventory one after another, each awaited before
        /// the next starts. It inserts an &lt;&lt;ALL&gt;&gt; entry at index 0 of each list and
        /// selects it. PrintData later passes these literal &lt;&lt;ALL&gt;&gt; values as
        /// parameters and query arguments. A failure stops the remaining loads, keeps the lists
        /// already replaced, and shows an error dialog. Calling it again replaces the lists and
        /// resets each selection to &lt;&lt;ALL&gt;&gt;.
        /// </summary>
        public async void LoadSQL()
        {
            try
            {

                //******Vendor*** 
                IEnumerable<VendorEntity> listVendorAddress = await _cRMReportDB.CRMLoadVendor();
                // A new collection replaces the one from the constructor; the setter notifies the
                // view so bound controls switch to it.
                VendorEntities = new ObservableCollection<VendorEntity>(listVendorAddress);
                // The <<ALL>> entry has a non-blank VendorName, so selecting it satisfies
                // GoodToGo.
                VendorEntities.Insert(0, new VendorEntity
                {
                    VendorName = "<<ALL>>",
                    VendDesc = "<<ALL>>"
                });
                // Selecting the inserted entry runs GoodToGo through the setter.
                SelectedVendorEntity = VendorEntities[0];

                //******Customer*** 
                IEnumerable<CustomerEntity> ContractBillingNoEntities = await _cRMReportDB.CRMLoadCustomer();
                CustomerEntities = new ObservableCollection<CustomerEntity>(ContractBillingNoEntities);
                CustomerEntities.Insert(0, new CustomerEntity
                {
                    CustomerName = "<<ALL>>",
                    CustomerDesc = "<<ALL>>"
                });
                SelectedCustomerEntity = CustomerEntities[0];

                //******Projects*** 
                IEnumerable<ProjectsPickerEntity> projectsEntities = await _cRMReportDB.CRMLoadProject();
                ProjectsEntities = new ObservableCollection<ProjectsPickerEntity>(projectsEntities);
                ProjectsEntities.Insert(0, new ProjectsPickerEntity
                {
                    ProjectNumber = "<<ALL>>",
                    ProjectName = "<<ALL>>"
                });
                SelectedProjectsEntity = ProjectsEntities[0];

                // Inventory follows the same steps. Its <<ALL>> value sits in PartNumber, the
                // field that GoodToGo and PrintData read.
                IEnumerable<InventoryEntity> inventoryEntities = await _cRMReportDB.CRMLoadInventoryEntity();
                InventoryEntities = new ObservableCollection<InventoryEntity>(inventoryEntities);
                InventoryEntities.Insert(0, new InventoryEntity
                {
                    PartNumber = "<<ALL>>",
                    Description = "<<ALL>>"
                });
                SelectedInventoryEntity = InventoryEntities[0];

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens the project picker through the view. On a confirmed pick, the chosen number is
        /// looked up in ProjectsEntities so that the selection is an item of the bound list; a
        /// cancel leaves the current selection unchanged.
        /// </summary>
        private void OpenProjectPickerClick()
        {
            try
            {
                if (EventOpenProjectPicker != null)
                {
                    ProjectsPickerViewModel projectsPickerViewModel = new ProjectsPickerViewModel();

                    if (EventOpenProjectPicker(projectsPickerViewModel))
                    {
                        // FirstOrDefault gives null when the picked number is not in the loaded
                        // list; assigning null runs GoodToGo once before the entity below replaces
                        // it.
                        SelectedProjectsEntity = ProjectsEntities.Where
                          (x => x.ProjectNumber == projectsPickerViewModel.ProjectNumberPicked).FirstOrDefault();

                        // The new entity keeps the selection non-null for PrintData; GoodToGo then
                        // disables OK if its ProjectNumber is blank.
                        if (SelectedProjectsEntity == null)
                        {
                            SelectedProjectsEntity = new ProjectsPickerEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Prepares the inventory picker before showing it: today's date as the price list date,
        /// single selection mode, and InitializeData. The result counts only when the subscriber
        /// returns true and at least one item was picked.
        /// </summary>
        private void OpenInventoryPickerClick()
        {
            try
            {
                if (EventOpenInventoryPicker != null)
                {
                    InventoryPickerViewModel inventoryPickerViewmodel = new InventoryPickerViewModel(InventoryTypeFind.ALL, string.Empty, string.Empty, false, "REGULAR", string.Empty, false, false, string.Empty, false, false);

                    inventoryPickerViewmodel.CurrentPricelistDate = DateTime.Now.Date;
                    inventoryPickerViewmodel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.SINGLE, true);
                    inventoryPickerViewmodel.InitializeData();
                    // && short-circuits, so PickedInventoryList is read only after a confirmed
                    // pick; if several items are picked, only the first is used.
                    if (EventOpenInventoryPicker(inventoryPickerViewmodel) && inventoryPickerViewmodel.PickedInventoryList.Count > 0)
                    {
                        // Matched on PartNumber; a part missing from InventoryEntities leads to
                        // the new entity below.
                        SelectedInventoryEntity = InventoryEntities.Where
                          (x => x.PartNumber == inventoryPickerViewmodel.PickedInventoryList.First().PartNumber).FirstOrDefault();

                        if (SelectedInventoryEntity == null)
                        {
                            SelectedInventoryEntity = new InventoryEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same flow for vendors: the picker's VendNumberPicked is compared with the VendorName of
        /// the loaded entries.
        /// </summary>
        private void OpenVendorPickerClick()
        {
            try
            {
                if (EventOpenVendorPicker != null)
                {
                    VendorPickViewModel vendorPickViewModel = new VendorPickViewModel(false);
                    if (EventOpenVendorPicker(vendorPickViewModel))
                    {
                        // No match yields null, which is replaced below by a new VendorEntity.
                        SelectedVendorEntity = VendorEntities.Where
                          (x => x.VendorName == vendorPickViewModel.VendNumberPicked).FirstOrDefault();

                        if (SelectedVendorEntity == null)
                        {
                            SelectedVendorEntity = new VendorEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same flow for customers, matching the picker's CustName against CustomerName.
        /// </summary>
        private void OpenCustomerPickerClick()
        {
            try
            {
                if (EventOpenCustomerPicker != null)
                {
                    CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false,string.Empty, string.Empty,false,false,false,false);

                    if (EventOpenCustomerPicker(customerPickViewModel))
                    {
                        // No match yields null, which is replaced below by a new CustomerEntity.
                        SelectedCustomerEntity = CustomerEntities.Where
                          (x => x.CustomerName == customerPickViewModel.CustName).FirstOrDefault();

                        if (SelectedCustomerEntity == null)
                        {
                            SelectedCustomerEntity = new CustomerEntity();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region Activity
        /// <summary>
        /// Empties the current list, then builds a pattern for the query: the search text wrapped
        /// in % in search mode, or %% otherwise. It reloads from CRMLoadActivity with the inactive
        /// flag. A replaced list leaves SelectedActivityEntity untouched, so GoodToGo runs
        /// afterwards.
        /// </summary>
        private async void RefreshFormActivity()
        {
            try
            {
                string SearchTextTemp = string.Empty;

                if (ActivityEntities != null)
                {
                    // Clearing first empties the grid at once. On the blank-search return below,
                    // the list stays empty.
                    ActivityEntities.Clear();
                }

                if (ActivityEntity.IsSearch)
                {
                    // In search mode, blank or whitespace text skips both the query and GoodToGo;
                    // the cleared list stays empty until text is entered.
                    if (string.IsNullOrEmpty(SearchTextActivity) || string.IsNullOrWhiteSpace(SearchTextActivity))
                    {
                        return;
                    }

                    // Example: the text pho becomes %pho%.
                    SearchTextTemp = "%" + SearchTextActivity + "%";
                }
                else
                {
                    // %% is the pattern used for a full load when not searching.
                    SearchTextTemp = "%%";
                }

                IEnumerable<ActivityEntity> ActivityCode =
                   await _cRMReportDB.CRMLoadActivity(ActivityEntity.IsSearch, SearchTextTemp, IsCheckedInactiveActivity);

                // A new collection is bound instead of refilling the cleared one; the setter
                // notifies the view.
                ActivityEntities = new ObservableCollection<ActivityEntity>(ActivityCode);

                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Applies the mode the view has just set on ActivityEntity. It first restores the
        /// Selected-mode defaults (grid, select-all button and inactive checkbox on, search box
        /// off) and asks the view to clear its grid selection. It then checks Search, Selected and
        /// All in that order, so when several flags are set the first one wins and the others are
        /// cleared.
        /// </summary>
        private void ActivityChangedClick()
        {
            try
            {
                IsEnabledActivityGrid = true;
                IsEnabledSelectAllBtnActivity = true;
                IsEnabledInactiveActivity = true;

                // The search box is switched on again only by the Search branch below.
                IsEnabledSearchTextActivity = false;

                //Notify WPF form
                if (EventUnSelectAllActivity != null)
                {
                    // Lets the view clear the grid's selected rows before the list is reloaded.
                    EventUnSelectAllActivity();
                }

                // Search mode enables the search box and reloads; with blank text, the reload
                // leaves the list empty.
                if (ActivityEntity.IsSearch)
                {
                    ActivityEntity.IsAll = false;
                    ActivityEntity.IsSelected = false;

                    IsEnabledSearchTextActivity = true;

                    RefreshFormActivity();
                }
                else if (ActivityEntity.IsSelected)
                {
                    // Selected mode keeps the defaults set above and reloads the full list.
                    ActivityEntity.IsAll = false;
                    ActivityEntity.IsSearch = false;
                    RefreshFormActivity();
                }
                else if (ActivityEntity.IsAll)
                {
                    ActivityEntity.IsSearch = false;
                    ActivityEntity.IsSelected = false;

                    // All mode locks the grid, the select-all button and the inactive checkbox,
                    // reloads the list and runs the select-all logic. GoodToGo accepts All mode
                    // even when no rows are selected.
                    IsEnabledActivityGrid = false;
                    IsEnabledSelectAllBtnActivity = false;
                    IsEnabledInactiveActivity = false;

                    RefreshFormActivity();
                    SelectAllActivityClick();
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Copies every loaded activity into SelectedActivityEntity when the subscriber confirms,
        /// or clears the selection when it declines; with no subscriber, it selects all. Example:
        /// 12 loaded rows and a true answer leave 12 selected rows, while a false answer leaves
        /// none. An empty list returns at once, without asking and without touching the selection.
        /// </summary>
        private void SelectAllActivityClick()
        {
            try
            {
                if (ActivityEntities != null && ActivityEntities.Count == 0)
                {
                    return;
                }

                bool okSelectAll = true;

                if (EventSelectAllActivity != null)
                {
                    // The subscriber receives the row count, 12 in the example, for its
                    // confirmation.
                    okSelectAll = EventSelectAllActivity(ActivityEntities.Count);
                }

                if (okSelectAll)
                {
                    // The collection is cleared and refilled in place, so the same instance is
                    // kept. That bypasses the setter, hence the explicit GoodToGo call below.
                    SelectedActivityEntity.Clear();

                    foreach (ActivityEntity Activity in ActivityEntities)
                    {
                        SelectedActivityEntity.Add(Activity);
                    }
                }
                else
                {
                    SelectedActivityEntity.Clear();
                }

                // Re-checks OK now that the selection has changed in place.
                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion

        #region ActivityGroup
        /// <summary>
        /// Same steps as RefreshFormActivity for activity groups, using SearchTextActivityGroup,
        /// IsCheckedInactiveActivityGroup and CRMLoadActivityGroup.
        /// </summary>
        private async void RefreshFormActivityGroup()
        {
            try
            {
                string SearchTextTemp = string.Empty;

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

                    SearchTextTemp = "%" + SearchTextActivityGroup + "%";
                }
                else
                {
                    SearchTextTemp = "%%";
                }

                IEnumerable<ActivityGroupEntity> ActivityGroupCode =
                   await _cRMReportDB.CRMLoadActivityGroup(ActivityGroupEntity.IsSearch, SearchTextTemp, IsCheckedInactiveActivityGroup);

                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(ActivityGroupCode);

                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Same mode handling as ActivityChangedClick, applied to the activity group flags, grid,
        /// buttons and search box.
        /// </summary>
        private void ActivityGroupChangedClick()
        {
            try
            {
                IsEnabledActivityGroupGrid = true;
                IsEnabledSelectAllBtnActivityGroup = true;
                IsEnabledInactiveActivityGroup = true;

                IsEnabledSearchTextActivityGroup = false;

                //Notify WPF form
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
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Same select-all logic as for activities. EventSelectAllActivityGroup gets the group
        /// count and chooses between selecting every loaded group and clearing the selection.
        /// </summary>
        private void SelectAllActivityGroupClick()
        {
            try
            {
                if (ActivityGroupEntities != null && ActivityGroupEntities.Count == 0)
                {
                    return;
                }

                bool okSelectAll = true;

                if (EventSelectAllActivityGroup != null)
                {
                    okSelectAll = EventSelectAllActivityGroup(ActivityGroupEntities.Count);
                }

                if (okSelectAll)
                {
                    SelectedActivityGroupEntity.Clear();

                    foreach (ActivityGroupEntity ActivityGroup in ActivityGroupEntities)
                    {
                        SelectedActivityGroupEntity.Add(ActivityGroup);
                    }
                }
                else
                {
                    SelectedActivityGroupEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion

        #region Agent
        /// <summary>
        /// Same loading steps as the activity list, applied to agents, with one addition: a
        /// non-search load that finds no users still offers one row.
        /// </summary>
        private async void RefreshFormAgent()
        {
            try
            {
                string SearchTextTemp = string.Empty;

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

                    SearchTextTemp = "%" + SearchTextAgent + "%";
                }
                else
                {
                    SearchTextTemp = "%%";
                }

                IEnumerable<UserEntity> AgentCode =
                   await _cRMReportDB.CRMLoadAgent(AgentEntity.IsSearch, SearchTextTemp, IsCheckedInactiveAgent);

                AgentEntities = new ObservableCollection<UserEntity>(AgentCode);
                if (AgentEntities == null || AgentEntities.Count == 0)
                {
                    //Add a placeholder Administrator user
                    if (!AgentEntity.IsSearch)
                    {
                        // Example: an empty result in Selected mode leaves one row with UserName
                        // and Name both set to Administrator. If that row is selected, PrintData
                        // passes Administrator as AssignTo.
                        AgentEntities.Add(new UserEntity
                        {
                            
                            UserName = "Administrator",
                            Name = "Administrator"
                           
                        });
                    }
                }
                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Same mode handling as ActivityChangedClick, applied to the agent flags and controls.
        /// </summary>
        private void AgentChangedClick()
        {
            try
            {
                IsEnabledAgentGrid = true;
                IsEnabledSelectAllBtnAgent = true;
                IsEnabledInactiveAgent = true;
                IsEnabledSearchTextAgent = false;

                //Notify WPF form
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
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Same select-all logic for agents; after a non-search load, the Administrator row counts
        /// like any other row.
        /// </summary>
        private void SelectAllAgentClick()
        {
            try
            {
                if (AgentEntities != null && AgentEntities.Count == 0)
                {
                    return;
                }

                bool okSelectAll = true;

                if (EventSelectAllAgent != null)
                {
                    okSelectAll = EventSelectAllAgent(AgentEntities.Count);
                }

                if (okSelectAll)
                {
                    SelectedAgentEntity.Clear();

                    foreach (UserEntity Agent in AgentEntities)
                    {
                        SelectedAgentEntity.Add(Agent);
                    }
                }
                else
                {
                    SelectedAgentEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion

        #region Print Report
        /// <summary>
        /// Builds a page document from the CRMOverDueTaskListing layout and points its first data
        /// source at the current connection. It fills the report parameters from the current
        /// filters, then runs GetOverdueListData with the same values to check that rows exist
        /// before showing anything. Missing company data or an empty result throws
        /// NoDataFoundException, which the catch below shows, and the viewer is not opened. Each
        /// run builds a fresh document, so parameter values from an earlier run are not carried
        /// over.
        /// </summary>
        public async void PrintData()
        {
            try
            {
                var formsSets = new FormsSets(false, string.Empty);
                // The layout file path comes from FormsSets.
                var report1 = new GrapeCity.ActiveReports.PageReport(new FileInfo(formsSets.CRMOverDueTaskListing));
                report = new GrapeCity.ActiveReports.Document.PageDocument(report1);

                // Overrides the connection stored in the layout, so the report reads from the
                // current session's database.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                // Only checked for null; a missing company record stops the report before any
                // parameter is set.
                var company = await _contractBillingDB.GetCompanyData();
                if (company == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // The single-value filters go in as their key fields, so an <<ALL>> selection is
                // passed as the literal <<ALL>> text.
                var customerNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedCustomerEntity.CustomerName };
                report.Parameters["CustomerNumber"].Values.Add(customerNumber);
                var VendorNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedVendorEntity.VendorName };
                report.Parameters["VendorNumber"].Values.Add(VendorNumber);
                var InventoryNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedInventoryEntity.PartNumber };
                report.Parameters["InventoryItemNumber"].Values.Add(InventoryNumber);
                var ProjectNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedProjectsEntity.ProjectNumber };
                report.Parameters["ProjectNumber"].Values.Add(ProjectNumber);
                
                // Date strips the time, so a session date that carries a time still gives a
                // midnight value.
                var CurrentDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue{ Value = StartCreatedDate.Date };
                report.Parameters["CurrentDate"].Values.Add(CurrentDate);
                // Footer text and company name come from system settings, not from the company
                // record read above.
                var ReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue{ Value = SystemVariables.PL_ReportFooter };
                report.Parameters["ReportFooter"].Values.Add(ReportFooter);
                var CompanyName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = mSysVariables.PL_CurrentCompanyName };
                report.Parameters["CompanyName"].Values.Add(CompanyName);

                string ReportFilterHeaderString;
                // ToShortDateString follows the current culture, so the header's date format
                // depends on the machine's settings.
                ReportFilterHeaderString = "Overdue Task As at " + StartCreatedDate.Date.ToShortDateString();
                var ReportFilterHeader=new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue{ Value= ReportFilterHeaderString };
                report.Parameters["ReportFilterHeader"].Values.Add(ReportFilterHeader);

                //ActivityGroup / ActivityName/  AssignTo
                string SelectedActivityGroupName = string.Empty;
                // Joins the selected group names with commas and removes the last comma. Example:
                // Sales and Support give Sales,Support. No selection gives an empty string, and
                // the Substring call is skipped.
                if (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.Count > 0)
                {
                    foreach (var ActivityGroup in SelectedActivityGroupEntity)
                    {
                        SelectedActivityGroupName = SelectedActivityGroupName + ActivityGroup.ActivityGroupName + ",";
                    }

                    SelectedActivityGroupName =
                        SelectedActivityGroupName.Substring(0, SelectedActivityGroupName.Length - 1);
                }

                var ActivityGroupName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value= SelectedActivityGroupName };
                report.Parameters["ActivityGroupName"].Values.Add(ActivityGroupName);

                // Activity names are joined the same way.
                string SelectedActivityName = string.Empty; ;
                if (SelectedActivityEntity != null && SelectedActivityEntity.Count > 0)
                {
                    foreach (var Activity in SelectedActivityEntity)
                    {
                        SelectedActivityName = SelectedActivityName + Activity.ActivityName + ",";
                    }

                    SelectedActivityName =
                        SelectedActivityName.Substring(0, SelectedActivityName.Length - 1);
                }                

                var ActivityName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedActivityName };
                report.Parameters["ActivityName"].Values.Add(ActivityName);

                // Agents are joined by UserName, not Name.
                string SelectedAgent = string.Empty; ;
                if (SelectedAgentEntity != null && SelectedAgentEntity.Count > 0)
                {
                    foreach (var Agent in SelectedAgentEntity)
                    {
                        SelectedAgent = SelectedAgent + Agent.UserName + ",";
                    }

                    SelectedAgent =
                        SelectedAgent.Substring(0, SelectedAgent.Length - 1);
                }

                var AssignTo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SelectedAgent };
                report.Parameters["AssignTo"].Values.Add(AssignTo);

                //check if got data
                ObservableCollection<CRMActivityTaskEntity> CRMActivityTaskEntities =
                    new ObservableCollection<CRMActivityTaskEntity>(
                      await _cRMReportDB.GetOverdueListData(
                          SelectedCustomerEntity.CustomerName, SelectedVendorEntity.VendorName, SelectedInventoryEntity.PartNumber,
                          SelectedProjectsEntity.ProjectNumber, StartCreatedDate.Date, SelectedActivityGroupName, SelectedActivityName, SelectedAgent));

                // The query above uses the same filter values as the report parameters. An empty
                // result throws, so an empty report is never shown.
                if (CRMActivityTaskEntities == null || CRMActivityTaskEntities.Count() == 0)
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);

                ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
                // The document is loaded into the viewer view model before the event hands that
                // view model to the view.
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                activeReportViewerViewModel.ActiveReportViewerTitle = "CRM Overdue Tasks";
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                if (EventOpenActiveReportView != null)
                {
                    // false is passed as isRevision; with no subscriber, the prepared viewer is
                    // not shown.
                    EventOpenActiveReportView(activeReportViewerViewModel, false);
                }
                try
                {
                    // Drops this class's reference to the document once it has been handed over,
                    // then waits for finalizers and forces a collection. An error here gets its
                    // own dialog and does not reach the outer catch.
                    if (report != null)
                        report = null;
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                 }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion
    }
}
