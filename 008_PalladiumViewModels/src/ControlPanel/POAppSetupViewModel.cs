/*
 * Backs the approval setup screens: four grids of limits (purchase order approvers, internal
 * requisition approvers, vendor monthly limits, employee monthly limits), four default
 * notification templates, and one shared picker dialog for adding or editing a row. Two mode
 * strings, PL_Setuptype and PL_NeworEdit, are the state shared by everything: click handlers set
 * them first, and the rebind methods, loadthecontrols and OkPickerClick branch on their exact
 * values. A New or Edit click sets the modes, fills the picker through loadthecontrols and raises
 * an event so the view opens it. OkPickerClick writes through POAppSetupDB, rebinds the active
 * grid and raises the picker close event, while tab changes switch the mode and reload that tab's
 * grid.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// All data access goes through the three repository objects built in the constructor. Every
    /// bindable property raises MvvmLight's lambda form of RaisePropertyChanged, so the view
    /// refreshes whenever a property is replaced. Most work runs in async void methods that nobody
    /// awaits, so a property can change after the method that started the load has already
    /// returned.
    /// </summary>
    public class POAppSetupViewModel : BaseViewModel
    {
        int LastSelectedIndexVendor;
        int LastSelectedIndexApprovers;

        /// <summary>
        /// Current mode, which selects the grid and picker behaviour: "Approver", "IRApprover",
        /// "Vendor" or "Employee". Comparisons elsewhere use these exact, case-sensitive strings.
        /// The initial "none" matches no branch, so a rebind or loadthecontrols call made in that
        /// mode does nothing.
        /// </summary>
        private string PL_Setuptype = "none";
        /// <summary>
        /// Either "New" or "Edit", set by the grid button handlers just before loadthecontrols
        /// runs. While it is still "none", loadthecontrols fills nothing, and
        /// SelectedApproverEntityChanged skips the notification reset that otherwise runs in New
        /// mode.
        /// </summary>
        private string PL_NeworEdit = "none";
        string theuser;
        /// <summary>
        /// Key of the row the delete and edit actions work on. For the two approver grids it is a
        /// user name. For the vendor and employee grids it is the composite "VendorEmpName |
        /// VendDesc": for example "V01" and "Stationery" give "V01 | Stationery", and splitting on
        /// '|' and trimming the first part gives back "V01". Tab changes reset it to "".
        /// </summary>
        private string PL_ApproverEdit = "";
        /// <summary>
        /// Preferred notification of the selected approver row. The edit picker preselects this
        /// value in its notification combo.
        /// </summary>
        private string PL_NotificationMethod = "";
        /// <summary>
        /// Only reset to zero on tab changes and raised to zero by the Edit handlers when negative;
        /// nothing in this class reads it for any other purpose.
        /// </summary>
        public int lastclicked;
        /// <summary>
        /// Copied once from the current user in the constructor; this class does not read the two
        /// flags again.
        /// </summary>
        public bool POApprovalsSetup;
        public bool IRApprovalsSetup;

        /// <summary>
        /// Built-in template text, used until bindDefNotification finds a stored template. OkClick
        /// saves whatever text is bound at that moment, after trimming it.
        /// </summary>
        private string _pODefaultEmailNotificationTemplateText = "Purchase Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
        public string PODefaultEmailNotificationTemplateText
        {
            get { return _pODefaultEmailNotificationTemplateText; }
            set
            {
                _pODefaultEmailNotificationTemplateText = value;
                RaisePropertyChanged(() => PODefaultEmailNotificationTemplateText);
            }
        }

        private string _pODefaultSMSNotificationTemplateText = "Purchase Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
        public string PODefaultSMSNotificationTemplateText
        {
            get { return _pODefaultSMSNotificationTemplateText; }
            set
            {
                _pODefaultSMSNotificationTemplateText = value;
                RaisePropertyChanged(() => PODefaultSMSNotificationTemplateText);
            }
        }

        private string _iRDefaultEmailNotificationTemplateText = "Internal Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
        public string IRDefaultEmailNotificationTemplateText
        {
            get { return _iRDefaultEmailNotificationTemplateText; }
            set
            {
                _iRDefaultEmailNotificationTemplateText = value;
                RaisePropertyChanged(() => IRDefaultEmailNotificationTemplateText);
            }
        }

        private string _iRDefaultSMSNotificationTemplateText = "Internal Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
        public string IRDefaultSMSNotificationTemplateText
        {
            get { return _iRDefaultSMSNotificationTemplateText; }
            set
            {
                _iRDefaultSMSNotificationTemplateText = value;
                RaisePropertyChanged(() => IRDefaultSMSNotificationTemplateText);
            }
        }

        /// <summary>
        /// Set only by rebindandcheckUsers. It is true when PO approvals are enabled in the company
        /// options and at least one user is eligible to become a PO approver.
        /// </summary>
        private bool _isEnablePOApproverLimitsNewButton = true;
        public bool IsEnablePOApproverLimitsNewButton
        {
            get { return _isEnablePOApproverLimitsNewButton; }
            set
            {
                _isEnablePOApproverLimitsNewButton = value;
                RaisePropertyChanged(() => IsEnablePOApproverLimitsNewButton);
            }
        }

        /// <summary>
        /// Edit and Delete are enabled together and only when the PO grid has at least one row;
        /// both are forced off when PO approvals are disabled.
        /// </summary>
        private bool _isEnablePOApproverEditDeleteLimitsButton = true;
        public bool IsEnablePOApproverEditDeleteLimitsButton
        {
            get { return _isEnablePOApproverEditDeleteLimitsButton; }
            set
            {
                _isEnablePOApproverEditDeleteLimitsButton = value;
                RaisePropertyChanged(() => IsEnablePOApproverEditDeleteLimitsButton);
            }
        }

        /// <summary>
        /// Rows with ApproverType 0 from GetAllApproversforGridBind. rebindandcheckUsers replaces
        /// the whole collection on each load rather than changing items in place.
        /// </summary>
        private ObservableCollection<POApprovalsDocLimitEntity> _pOApprovalsDocLimitEntities;
        public ObservableCollection<POApprovalsDocLimitEntity> POApprovalsDocLimitEntities
        {
            get { return _pOApprovalsDocLimitEntities; }
            set
            {
                _pOApprovalsDocLimitEntities = value;
                RaisePropertyChanged(() => POApprovalsDocLimitEntities);
            }
        }

        private POApprovalsDocLimitEntity _selectedPOApprovalsDocLimitEntity;
        public POApprovalsDocLimitEntity SelectedPOApprovalsDocLimitEntity
        {
            get { return _selectedPOApprovalsDocLimitEntity; }
            set
            {
                // The raise comes before the key update, so a handler reacting to the change still
                // sees the previous PL_ApproverEdit.
                _selectedPOApprovalsDocLimitEntity = value;
                RaisePropertyChanged(() => SelectedPOApprovalsDocLimitEntity);

                // A null selection leaves PL_ApproverEdit and PL_NotificationMethod unchanged, so
                // a later delete still targets the last row that was selected.
                if (SelectedPOApprovalsDocLimitEntity != null)
                {
                    PL_ApproverEdit = SelectedPOApprovalsDocLimitEntity.UserName;
                    PL_NotificationMethod = SelectedPOApprovalsDocLimitEntity.PreferredNotification;
                }
            }
        }

        private bool _isEnableVendorLimitsNewButton = true;
        public bool IsEnableVendorLimitsNewButton
        {
            get { return _isEnableVendorLimitsNewButton; }
            set
            {
                _isEnableVendorLimitsNewButton = value;
                RaisePropertyChanged(() => IsEnableVendorLimitsNewButton);
            }
        }

        private bool _isEnableVendorLimitsEditDeleteButton = true;
        public bool IsEnableVendorLimitsEditDeleteButton
        {
            get { return _isEnableVendorLimitsEditDeleteButton; }
            set
            {
                _isEnableVendorLimitsEditDeleteButton = value;
                RaisePropertyChanged(() => IsEnableVendorLimitsEditDeleteButton);
            }
        }

        /// <summary>
        /// Rows from GetAllVendorsView, one per vendor that has a monthly limit; this collection
        /// shares its entity type with the employee grid.
        /// </summary>
        private ObservableCollection<vw_PO_Vendor_MonthlyEntity> _vendorLimitsEntities;
        public ObservableCollection<vw_PO_Vendor_MonthlyEntity> VendorLimitsEntities
        {
            get { return _vendorLimitsEntities; }
            set
            {
                _vendorLimitsEntities = value;
                RaisePropertyChanged(() => VendorLimitsEntities);
            }
        }

        private vw_PO_Vendor_MonthlyEntity _selectedVendorLimitsEntity;
        public vw_PO_Vendor_MonthlyEntity SelectedVendorLimitsEntity
        {
            get { return _selectedVendorLimitsEntity; }
            set
            {
                _selectedVendorLimitsEntity = value;
                RaisePropertyChanged(() => SelectedVendorLimitsEntity);

                if (SelectedVendorLimitsEntity != null)
                {
                    // Builds the composite key, for example "V01 | Stationery". The delete handler
                    // and the vendor edit branch split it on '|' and keep the trimmed first part.
                    PL_ApproverEdit = SelectedVendorLimitsEntity.VendorEmpName + " | " + SelectedVendorLimitsEntity.VendDesc;
                }
            }
        }

        private bool _isEnableIRApproverLimitsNewButton = true;
        public bool IsEnableIRApproverLimitsNewButton
        {
            get { return _isEnableIRApproverLimitsNewButton; }
            set
            {
                _isEnableIRApproverLimitsNewButton = value;
                RaisePropertyChanged(() => IsEnableIRApproverLimitsNewButton);
            }
        }

        private bool _isEnableIRApproverLimitsEditDeleteButton = true;
        public bool IsEnableIRApproverLimitsEditDeleteButton
        {
            get { return _isEnableIRApproverLimitsEditDeleteButton; }
            set
            {
                _isEnableIRApproverLimitsEditDeleteButton = value;
                RaisePropertyChanged(() => IsEnableIRApproverLimitsEditDeleteButton);
            }
        }

        /// <summary>
        /// Same entity type as the PO grid; the two grids are told apart only by ApproverType, 1
        /// here and 0 there, after filtering one shared query.
        /// </summary>
        private ObservableCollection<POApprovalsDocLimitEntity> _iRApprovalsDocLimitEntities;
        public ObservableCollection<POApprovalsDocLimitEntity> IRApprovalsDocLimitEntities
        {
            get { return _iRApprovalsDocLimitEntities; }
            set
            {
                _iRApprovalsDocLimitEntities = value;
                RaisePropertyChanged(() => IRApprovalsDocLimitEntities);
            }
        }

        private POApprovalsDocLimitEntity _selectedIRApprovalsDocLimitEntity;
        public POApprovalsDocLimitEntity SelectedIRApprovalsDocLimitEntity
        {
            get { return _selectedIRApprovalsDocLimitEntity; }
            set
            {
                _selectedIRApprovalsDocLimitEntity = value;
                RaisePropertyChanged(() => SelectedIRApprovalsDocLimitEntity);

                if (SelectedIRApprovalsDocLimitEntity != null)
                {
                    PL_ApproverEdit = SelectedIRApprovalsDocLimitEntity.UserName;
                    PL_NotificationMethod = SelectedIRApprovalsDocLimitEntity.PreferredNotification;
                }
            }
        }

        private bool _isEnableEmployeeLimitsNewButton = true;
        public bool IsEnableEmployeeLimitsNewButton
        {
            get { return _isEnableEmployeeLimitsNewButton; }
            set
            {
                _isEnableEmployeeLimitsNewButton = value;
                RaisePropertyChanged(() => IsEnableEmployeeLimitsNewButton);
            }
        }

        private bool _isEnableEmployeeLimitsEditDeleteButton = true;
        public bool IsEnableEmployeeLimitsEditDeleteButton
        {
            get { return _isEnableEmployeeLimitsEditDeleteButton; }
            set
            {
                _isEnableEmployeeLimitsEditDeleteButton = value;
                RaisePropertyChanged(() => IsEnableEmployeeLimitsEditDeleteButton);
            }
        }

        /// <summary>
        /// Rows from GetAllEmployeesView, held in the vendor view entity type. VendorEmpName holds
        /// the employee key and VendDesc holds the description.
        /// </summary>
        private ObservableCollection<vw_PO_Vendor_MonthlyEntity> _employeeLimitsEntities;
        public ObservableCollection<vw_PO_Vendor_MonthlyEntity> EmployeeLimitsEntities
        {
            get { return _employeeLimitsEntities; }
            set
            {
                _employeeLimitsEntities = value;
                RaisePropertyChanged(() => EmployeeLimitsEntities);
            }
        }

        private vw_PO_Vendor_MonthlyEntity _selectedEmployeeLimitsEntity;
        public vw_PO_Vendor_MonthlyEntity SelectedEmployeeLimitsEntity
        {
            get { return _selectedEmployeeLimitsEntity; }
            set
            {
                _selectedEmployeeLimitsEntity = value;
                RaisePropertyChanged(() => SelectedEmployeeLimitsEntity);

                if (SelectedEmployeeLimitsEntity != null)
                {
                    PL_ApproverEdit = SelectedEmployeeLimitsEntity.VendorEmpName + " | " + SelectedEmployeeLimitsEntity.VendDesc;
                }
            }
        }

        /// <summary>
        /// Repositories shared by all handlers: POAppSetupDB for limits and templates,
        /// _commonAccessDB for company options, Userdb for user profile lookups.
        /// </summary>
        private POAppSetupDB POAppSetupDB;
        private CommonAccessDB _commonAccessDB;
        private UserDB Userdb;
        /// <summary>
        /// Company defaults: the approval enable flags and the default limits used to prefill the
        /// picker. It holds an empty CoOptEntity until GetCompanyOptions replaces it.
        /// </summary>
        public CoOptEntity DefaultOptions;

        /// <summary>
        /// Every stored template row returned by GetDefNotification; bindDefNotification picks the
        /// PO and IR rows out of it.
        /// </summary>
        private ObservableCollection<ApprovalsNotificationsEntity> _approvalsNotificationsEntities;
        public ObservableCollection<ApprovalsNotificationsEntity> ApprovalsNotificationsEntities
        {
            get { return _approvalsNotificationsEntities; }
            set
            {
                _approvalsNotificationsEntities = value;
                RaisePropertyChanged(() => ApprovalsNotificationsEntities);
            }
        }

        /// <summary>
        /// Caption of the picker dialog, rewritten by loadthecontrols for each mode, for example
        /// "Update Employee Limit".
        /// </summary>
        private string _title = "New Purchase Order Approver";
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Items of the picker combo. In approver modes they are real users. In vendor and employee
        /// New mode they are built from view rows (Name from VendDesc, UserName from
        /// VendorEmpName). In vendor and employee Edit mode there is a single item whose UserName
        /// is the composite key.
        /// </summary>
        private ObservableCollection<UserEntity> _approversEntities;
        public ObservableCollection<UserEntity> ApproversEntities
        {
            get { return _approversEntities; }
            set
            {
                _approversEntities = value;
                RaisePropertyChanged(() => ApproversEntities);
            }
        }

        private UserEntity _selectedApproversEntity;
        public UserEntity SelectedApproversEntity
        {
            get { return _selectedApproversEntity; }
            set
            {
                // Setting the selection, including the first-item selection that loadthecontrols
                // makes, starts SelectedApproverEntityChanged. That call resets the notification
                // list in New mode and refreshes the vendor currency label.
                _selectedApproversEntity = value;
                RaisePropertyChanged(() => SelectedApproversEntity);

                if (SelectedApproversEntity != null)
                {
                    SelectedApproverEntityChanged();
                }
            }
        }

        /// <summary>
        /// Name of the UserEntity property the combo uses as its value. It is always "UserName"
        /// here, so SelectedApproversEntity.UserName is what gets saved.
        /// </summary>
        private string _comboApproversValueMember;
        public string ComboApproversValueMember
        {
            get { return _comboApproversValueMember; }
            set
            {
                _comboApproversValueMember = value;
                RaisePropertyChanged(() => ComboApproversValueMember);
            }
        }

        /// <summary>
        /// "Name" for lists of real users or mapped view rows; "UserName" for the single-item edit
        /// lists of vendors and employees, which have no Name.
        /// </summary>
        private string _comboApproversDisplayMember;
        public string ComboApproversDisplayMember
        {
            get { return _comboApproversDisplayMember; }
            set
            {
                _comboApproversDisplayMember = value;
                RaisePropertyChanged(() => ComboApproversDisplayMember);
            }
        }

        /// <summary>
        /// Amount typed in the picker. New mode prefills it from the company defaults and Edit mode
        /// from the stored row. OkPickerClick saves it as DocLimitIncl for approvers and as
        /// MonthlyDeptLimitIncl for vendors and employees.
        /// </summary>
        private decimal _docLimit;
        public decimal DocLimit
        {
            get { return _docLimit; }
            set
            {
                _docLimit = value;
                RaisePropertyChanged(() => DocLimit);
            }
        }



        /// <summary>
        /// Backing list for the notification combo: "None", "SMS", "EMAIL", "EMAIL &amp; SMS".
        /// OkPickerClick compares the selection against these exact strings.
        /// </summary>
        private List<string> _notificationEntities;
        private string _selectedNotificationEntity;

        public string SelectedNotificationEntity
        {
            get { return _selectedNotificationEntity; }
            set
            {
                _selectedNotificationEntity = value;
                RaisePropertyChanged(() => SelectedNotificationEntity);
            }
        }

        /// <summary>
        /// False for vendor and employee limits, which carry no notification. OkPickerClick checks
        /// a user's contact details only while this is true.
        /// </summary>
        private bool _isNotificationMethodEnabled = true;
        public bool IsNotificationMethodEnabled
        {
            get { return _isNotificationMethodEnabled; }
            set
            {
                _isNotificationMethodEnabled = value;
                RaisePropertyChanged(() => IsNotificationMethodEnabled);
            }
        }

        /// <summary>
        /// A List&lt;string&gt; raises no change events of its own, so only assigning a new list
        /// through this setter tells the binding that the items changed.
        /// </summary>
        public List<string> NotificationEntities
        {
            get { return _notificationEntities; }
            set
            {
                _notificationEntities = value;
                RaisePropertyChanged(() => NotificationEntities);
            }
        }

        /// <summary>
        /// Label next to the amount box. It shows the home currency symbol for approvers and the
        /// vendor's own currency symbol for vendor limits.
        /// </summary>
        private string _labelDocumentLimit = "Document Limit:";
        public string LabelDocumentLimit
        {
            get { return _labelDocumentLimit; }
            set
            {
                _labelDocumentLimit = value;
                RaisePropertyChanged(() => LabelDocumentLimit);
            }
        }

        private string _labelApprovers = "Available Approvers:";
        public string LabelApprovers
        {
            get { return _labelApprovers; }
            set
            {
                _labelApprovers = value;
                RaisePropertyChanged(() => LabelApprovers);
            }
        }


        
        /// <summary>
        /// Button commands
        /// </summary>
        public RelayCommand POApproverNewCommand { get; set; }
        public RelayCommand POApproverEditCommand { get; set; }
        public RelayCommand POApproverDeleteCommand { get; set; }
        public RelayCommand VendorLimitsNewCommand { get; set; }
        public RelayCommand VendorLimitsEditCommand { get; set; }
        public RelayCommand VendorLimitsDeleteCommand { get; set; }
        public RelayCommand IRApproverLimitsNewCommand { get; set; }
        public RelayCommand IRApproverLimitsEditCommand { get; set; }
        public RelayCommand IRApproverLimitsDeleteCommand { get; set; }
        public RelayCommand EmployeeLimitsNewCommand { get; set; }
        public RelayCommand EmployeeLimitsEditCommand { get; set; }
        public RelayCommand EmployeeLimitsDeleteCommand { get; set; }
        /// <summary>
        /// OkCommand saves the four default templates and closes the setup window. OkPickerCommand
        /// saves the picker row. The two close commands only raise their events.
        /// </summary>
        public RelayCommand OkCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        public RelayCommand OkPickerCommand { get; set; }
        public RelayCommand ClosePickerCommand { get; set; }



        /// <summary>
        /// Event controllers
        /// </summary>
        public delegate void DlgtClosePOApprovers();
        /// <summary>
        /// Raised by CloseClick and, through it, at the end of OkClick. The view subscribes to
        /// close the setup window; with no subscriber the null check makes closing a no-op.
        /// </summary>
        public event DlgtClosePOApprovers EventClosePOApprovers;
        public delegate void DlgtClosePOApproversEditNewPicker();
        /// <summary>
        /// Raised by ClosePickerClick when the picker is cancelled or after OkPickerClick saves.
        /// </summary>
        public event DlgtClosePOApproversEditNewPicker EventClosePOApproversEditNewPicker;
        public delegate void DlgtOpenPOApproversEditNewForm();
        /// <summary>
        /// Raised by every New and Edit handler after it starts loadthecontrols. The view opens the
        /// picker dialog in response.
        /// </summary>
        public event DlgtOpenPOApproversEditNewForm EventOpenPOApproversEditNewForm;
            
        // Constructor
        public POAppSetupViewModel()
        {
            //Button commands
            POApproverNewCommand = new RelayCommand(POApproverNewClick);
            // The commands are created without a CanExecute delegate, so they are always
            // executable; button enabling is driven instead by the IsEnable... properties.
            POApproverEditCommand = new RelayCommand(POApproverEditClick);
            POApproverDeleteCommand = new RelayCommand(POApproverDeleteClick);
            VendorLimitsNewCommand = new RelayCommand(VendorLimitsNewClick);
            VendorLimitsEditCommand = new RelayCommand(VendorLimitsEditClick);
            VendorLimitsDeleteCommand = new RelayCommand(VendorLimitsDeleteClick);
            IRApproverLimitsNewCommand = new RelayCommand(IRApproverLimitsNewClick);
            IRApproverLimitsEditCommand = new RelayCommand(IRApproverLimitsEditClick);
            IRApproverLimitsDeleteCommand = new RelayCommand(IRApproverLimitsDeleteClick);
            EmployeeLimitsNewCommand = new RelayCommand(EmployeeLimitsNewClick);
            EmployeeLimitsEditCommand = new RelayCommand(EmployeeLimitsEditClick);
            EmployeeLimitsDeleteCommand = new RelayCommand(EmployeeLimitsDeleteClick);
            OkCommand = new RelayCommand(OkClick);
            CloseCommand = new RelayCommand(CloseClick);
            OkPickerCommand = new RelayCommand(OkPickerClick);
            ClosePickerCommand = new RelayCommand(ClosePickerClick);

            // DataGrid collections
            POApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>();
            // Created empty so the grids and the combo are bound to non-null collections before
            // any asynchronous load completes.
            IRApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>();
            VendorLimitsEntities = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>();
            EmployeeLimitsEntities = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>();
            ApproversEntities = new ObservableCollection<UserEntity>();
            NotificationEntities = new List<string>();

            // Notification templates
            PODefaultEmailNotificationTemplateText = "Purchase Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
            // Re-applies the same text the field initialisers already set, so the constructor
            // starts from the built-in templates before bindDefNotification can replace them.
            PODefaultSMSNotificationTemplateText = "Purchase Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
            IRDefaultEmailNotificationTemplateText = "Internal Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";
            IRDefaultSMSNotificationTemplateText = "Internal Requisition Document Number : *NN* has been created on *DD* for the amount of *TT* by *UU* and is awaiting your approval.";

            // Database initialisation
            POAppSetupDB = new POAppSetupDB();
            // The repositories must exist before GetCompanyOptions and the rebind calls below,
            // which use them at once.
            _commonAccessDB = new CommonAccessDB();
            Userdb = new UserDB();
            // Placeholder options. Until GetCompanyOptions finishes, its enable flags and default
            // limits hold whatever values a new CoOptEntity starts with.
            DefaultOptions = new CoOptEntity();
            

            // Not awaited: the rebinds started below may read DefaultOptions before the company
            // options arrive; GetCompanyOptions rebinds the current approver grid once they do.
            GetCompanyOptions();

            // Set UI setup state
            POApprovalsSetup = CommonProperties.PL_oCurrentUser.POApprovalsSetup;
            // Needs CommonProperties.PL_oCurrentUser to be set before this view model is built.
            IRApprovalsSetup = CommonProperties.PL_oCurrentUser.IRApprovalsSetup;

            // Not awaited. The template properties may change after the constructor returns, once
            // GetDefNotification answers.
            bindDefNotification();

            // Starts on the PO approver tab. In this mode rebindandcheckVendors matches neither of
            // its branches, so only rebindandcheckUsers loads data.
            PL_Setuptype = "Approver";
            PL_ApproverEdit = "";
            lastclicked = 0;
            this.rebindandcheckUsers();
            rebindandcheckVendors();
        }

        /// <summary>
        /// Loads company options and then rebinds the approver grid, so the enable flags read in
        /// rebindandcheckUsers use the real options rather than the placeholder.
        /// </summary>
        private async void GetCompanyOptions()
        {
            DefaultOptions = await _commonAccessDB.GetDefaultNotes();   
            this.rebindandcheckUsers();
        }


        /// <summary>
        /// Event Clicks
        /// </summary>
        /// 
        public void POApproverNewClick()
        {
            // The mode is set before loadthecontrols because every branch there reads it.
            // loadthecontrols is async void, so the try only covers its synchronous start; the
            // open event fires while its data is still loading.
            PL_Setuptype = "Approver";
            PL_NeworEdit = "New";
            try { this.loadthecontrols(); } catch (Exception) { }
            if (EventOpenPOApproversEditNewForm != null)
            {
                EventOpenPOApproversEditNewForm();
            }
        }

        public void POApproverEditClick()
        {
            try
            {
                if (lastclicked < 0) { lastclicked = 0; }
                // Reads from the selected row. With nothing selected this throws, the catch shows
                // ErrorDialog, and the open event never fires.
                PL_ApproverEdit = SelectedPOApprovalsDocLimitEntity.UserName;
                PL_NotificationMethod = SelectedPOApprovalsDocLimitEntity.PreferredNotification;
                PL_Setuptype = "Approver";
                PL_NeworEdit = "Edit";
                this.loadthecontrols();
                if (EventOpenPOApproversEditNewForm != null)
                {
                    EventOpenPOApproversEditNewForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void POApproverDeleteClick()
        {
            // Deletes the PO approver (type 0) named by PL_ApproverEdit, then reloads the grid.
            // After a tab switch the key is "" until a row is selected or the rebind picks the
            // first one.
            await POAppSetupDB.DeleteApprovalsDocLimit(PL_ApproverEdit, 0);
            this.rebindandcheckUsers();
        }

        public void VendorLimitsNewClick()
        {
            PL_Setuptype = "Vendor";
            PL_NeworEdit = "New";
            try { this.loadthecontrols(); } catch (Exception) { }
            if (EventOpenPOApproversEditNewForm != null)
            {
                EventOpenPOApproversEditNewForm();
            }
        }

        public void VendorLimitsEditClick()
        {
            try
            {
                if (lastclicked < 0) { lastclicked = 0; }
                // Rebuilds the composite key from the selection. The vendor edit branch of
                // loadthecontrols splits it again to find the stored limit and the currency.
                PL_ApproverEdit = SelectedVendorLimitsEntity.VendorEmpName + " | " + SelectedVendorLimitsEntity.VendDesc;
                PL_Setuptype = "Vendor";
                PL_NeworEdit = "Edit";
                this.loadthecontrols();
                if (EventOpenPOApproversEditNewForm != null)
                {
                    EventOpenPOApproversEditNewForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void VendorLimitsDeleteClick()
        {
            // Takes the vendor key from the composite, for example "V01 | Stationery" gives "V01"
            // after Trim, and deletes its type 0 limit.
            string[] venempns = PL_ApproverEdit.Split('|');
            if(venempns.Length != 0)
            {
                await POAppSetupDB.DeleteApproversVendEmpLimits(venempns[0].Trim(), 0);
            }
            
            this.rebindandcheckVendors();
        }

        public void IRApproverLimitsNewClick()
        {
            PL_Setuptype = "IRApprover";
            PL_NeworEdit = "New";
            try { this.loadthecontrols(); } catch (Exception) { }
            if (EventOpenPOApproversEditNewForm != null)
            {
                EventOpenPOApproversEditNewForm();
            }
        }

        public void IRApproverLimitsEditClick()
        {
            try
            {
                if (lastclicked < 0) { lastclicked = 0; }
                PL_ApproverEdit = SelectedIRApprovalsDocLimitEntity.UserName;
                // Reads the IR row the same way as the PO edit. PL_Setuptype must be "IRApprover"
                // before loadthecontrols so the IR branch builds the picker.
                PL_NotificationMethod = SelectedIRApprovalsDocLimitEntity.PreferredNotification;
                PL_Setuptype = "IRApprover";
                PL_NeworEdit = "Edit";
                this.loadthecontrols();
                if (EventOpenPOApproversEditNewForm != null)
                {
                    EventOpenPOApproversEditNewForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void IRApproverLimitsDeleteClick()
        {
            // Deletes the IR approver row (type 1) for the current key and reloads;
            // rebindandcheckUsers then takes its IR branch because the IR tab set the mode.
            await POAppSetupDB.DeleteApprovalsDocLimit(PL_ApproverEdit, 1);
            this.rebindandcheckUsers();
        }


        public void EmployeeLimitsNewClick()
        {
            PL_Setuptype = "Employee";
            PL_NeworEdit = "New";
            try { this.loadthecontrols(); } catch (Exception) { }
            if (EventOpenPOApproversEditNewForm != null)
            {
                EventOpenPOApproversEditNewForm();
            }
        }

        public void EmployeeLimitsEditClick()
        {
            try
            {
                if (lastclicked < 0) { lastclicked = 0; }
                PL_ApproverEdit = SelectedEmployeeLimitsEntity.VendorEmpName + " | " + SelectedEmployeeLimitsEntity.VendDesc;
                PL_Setuptype = "Employee";
                PL_NeworEdit = "Edit";
                this.loadthecontrols();
                if (EventOpenPOApproversEditNewForm != null)
                {
                    EventOpenPOApproversEditNewForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void EmployeeLimitsDeleteClick()
        {
            string[] venempns = PL_ApproverEdit.Split('|');
            // Employee limits are stored as type 1 in the same table as vendor limits, which are
            // type 0.
            await POAppSetupDB.DeleteApproversVendEmpLimits(venempns[0].Trim(), 1);
            // Sets the mode before rebinding so rebindandcheckVendors takes its employee branch.
            PL_Setuptype = "Employee";
            this.rebindandcheckVendors();
        }

        /// <summary>
        /// Saves the PO templates (type 0) and then the IR templates (type 1), one after the other,
        /// before closing. Trim runs on the bound text, so surrounding spaces are never stored.
        /// </summary>
        public async void OkClick()
        {
            ApprovalsNotificationsEntity def1 = new ApprovalsNotificationsEntity();
            def1.NotificationEMAIL = this.PODefaultEmailNotificationTemplateText.Trim();
            def1.NotificationSMS = this.PODefaultSMSNotificationTemplateText.Trim();
            def1.ApproverType = 0;
            await POAppSetupDB.UpdateDefNotifications(def1);

            ApprovalsNotificationsEntity def2 = new ApprovalsNotificationsEntity();
            def2.NotificationEMAIL = this.IRDefaultEmailNotificationTemplateText.Trim();
            def2.NotificationSMS = this.IRDefaultSMSNotificationTemplateText.Trim();
            def2.ApproverType = 1;
            await POAppSetupDB.UpdateDefNotifications(def2);

            this.CloseClick();
        }

        public void CloseClick()
        {
            if (EventClosePOApprovers != null)
            {
                EventClosePOApprovers();
            }
        }

        /// <summary>
        /// Loads the stored templates once, at construction. If no row matches, the built-in text
        /// stays. If several rows match, the first one the query returns is used.
        /// </summary>
        public async void bindDefNotification()
        {
            IEnumerable<ApprovalsNotificationsEntity> dbresult = await POAppSetupDB.GetDefNotification();

            ApprovalsNotificationsEntities = new ObservableCollection<ApprovalsNotificationsEntity>(dbresult);

            ApprovalsNotificationsEntity purchaseOrderTemplate;
            // The PO template must have ApproverType 0 and NotificationType 1. The IR lookup below
            // filters on ApproverType 1 only.
            purchaseOrderTemplate = ApprovalsNotificationsEntities.Where(x => x.ApproverType == 0 && x.NotificationType == 1).FirstOrDefault();
            if (purchaseOrderTemplate != null)
            {
                PODefaultEmailNotificationTemplateText = purchaseOrderTemplate.NotificationEMAIL;
                PODefaultSMSNotificationTemplateText = purchaseOrderTemplate.NotificationSMS;
            }

            ApprovalsNotificationsEntity internalRequisitionTemplate;
            internalRequisitionTemplate = ApprovalsNotificationsEntities.Where(x => x.ApproverType == 1).FirstOrDefault();
            if (internalRequisitionTemplate != null)
            {
                IRDefaultEmailNotificationTemplateText = internalRequisitionTemplate.NotificationEMAIL;
                IRDefaultSMSNotificationTemplateText = internalRequisitionTemplate.NotificationSMS;
            }
        }

        /// <summary>
        /// Reloads the PO or IR approver grid, chosen by PL_Setuptype, and recomputes that tab's
        /// button states. In vendor or employee mode it does nothing.
        /// </summary>
        public async void rebindandcheckUsers()
        {
            if (PL_Setuptype == "Approver")
            {
                IEnumerable<POApprovalsDocLimitEntity> posResults = await POAppSetupDB.GetAllApproversforGridBind();
                POApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>(posResults);
                // One query returns both approver types; only type 0 rows are kept for the PO
                // grid.
                POApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>(POApprovalsDocLimitEntities.Where(x => x.ApproverType == 0));

                if (POApprovalsDocLimitEntities != null && POApprovalsDocLimitEntities.Count > 0)
                {
                    foreach (POApprovalsDocLimitEntity item in POApprovalsDocLimitEntities)
                    {
                        // DisplayDocLimitIncl is a string column that can carry the currency
                        // symbol. With "###,###,###.00", 1234567.5 becomes "1,234,567.50" and 0.5
                        // becomes ".50", using the current culture's separators.
                        item.DisplayDocLimitIncl = SystemVariables.PL_HomeCurrencySymbol + " " + Convert.ToDecimal(item.DocLimitIncl).ToString("###,###,###.00");
                    }  // assign DisplayDocLimitIncl fields added to allow us to add " HomeCurrencySymbol to the DataGridCurrencyColumn
                    // Selecting the first row runs the setter, which records its user name and
                    // notification as the target for Edit and Delete.
                    SelectedPOApprovalsDocLimitEntity = POApprovalsDocLimitEntities.FirstOrDefault();
                }

                if (POApprovalsDocLimitEntities.Count > 0)
                {
                    // Sets the same key and notification again explicitly. Both read the first
                    // row, so an empty grid leaves the previous values in place.
                    PL_ApproverEdit = POApprovalsDocLimitEntities.FirstOrDefault().UserName.ToString();
                    PL_NotificationMethod = POApprovalsDocLimitEntities.FirstOrDefault().PreferredNotification.ToString();
                }

                if (DefaultOptions.POApprovalsEnable == true)
                {
                    // Check whether there is any users that can be a PO Approver
                    ObservableCollection<UserEntity> approvers = new ObservableCollection<UserEntity>(await POAppSetupDB.GetAllApproversUsers(0));
                    // A candidate list of zero users disables New, since the picker would have
                    // nothing to offer.
                    IsEnablePOApproverLimitsNewButton = approvers.Count > 0 ? true : false;

                    // Edit and delete button must be disabled if there are no items in the POApprover grid po
                    IsEnablePOApproverEditDeleteLimitsButton = POApprovalsDocLimitEntities.Count == 0 ? false : true;
                }
                else
                {
                    IsEnablePOApproverLimitsNewButton = false;
                    IsEnablePOApproverEditDeleteLimitsButton = false;
                }

                
            }

            else if (PL_Setuptype == "IRApprover")
            {
                IEnumerable<POApprovalsDocLimitEntity> irsResults = await POAppSetupDB.GetAllApproversforGridBind();
                IRApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>(irsResults);
                // Keeps only type 1 rows from the shared query for the IR grid.
                IRApprovalsDocLimitEntities = new ObservableCollection<POApprovalsDocLimitEntity>(IRApprovalsDocLimitEntities.Where(x => x.ApproverType == 1));

                if (IRApprovalsDocLimitEntities != null && IRApprovalsDocLimitEntities.Count > 0)
                {
                    foreach (POApprovalsDocLimitEntity item in IRApprovalsDocLimitEntities)
                    {
                        // Unlike the PO grid, the IR display string has no currency symbol prefix,
                        // for example "2,500.00".
                        item.DisplayDocLimitIncl = Convert.ToDecimal(item.DocLimitIncl).ToString("###,###,###.00");
                    }

                    SelectedIRApprovalsDocLimitEntity = IRApprovalsDocLimitEntities.FirstOrDefault();
                }
                

                if (IRApprovalsDocLimitEntities.Count > 0)
                {
                    PL_ApproverEdit = IRApprovalsDocLimitEntities.FirstOrDefault().UserName.ToString();
                    PL_NotificationMethod = IRApprovalsDocLimitEntities.FirstOrDefault().PreferredNotification.ToString();
                }

                // The same rule as the PO branch, driven by the IR flag and by the type 1
                // candidate users.
                if (DefaultOptions.IRApprovalsEnable == true)
                {
                    // Check whether there is any users that can be an IR approver
                    ObservableCollection<UserEntity> irApprovers = new ObservableCollection<UserEntity>(await POAppSetupDB.GetAllApproversUsers(1));
                    IsEnableIRApproverLimitsNewButton = irApprovers.Count > 0 ? true : false;

                    // Edit and delete button must be disabled if there are no items in the IRApprover grid po
                    IsEnableIRApproverLimitsEditDeleteButton = IRApprovalsDocLimitEntities.Count == 0 ? false : true;
                }

                else
                {
                    IsEnableIRApproverLimitsNewButton = false;
                    IsEnableIRApproverLimitsEditDeleteButton = false;
                }
            }
        }

        /// <summary>
        /// Reloads the vendor or employee grid, chosen by PL_Setuptype, and recomputes its buttons;
        /// in approver modes it does nothing.
        /// </summary>
        public async void rebindandcheckVendors()
        {
            if (PL_Setuptype == "Vendor")
            {
                IEnumerable<vw_PO_Vendor_MonthlyEntity> venResults = await POAppSetupDB.GetAllVendorsView();
                VendorLimitsEntities = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(venResults);

                if (VendorLimitsEntities != null && VendorLimitsEntities.Count > 0) {
                    // Selecting the first row sets PL_ApproverEdit to its composite key through
                    // the setter, ready for Edit and Delete.
                    SelectedVendorLimitsEntity = VendorLimitsEntities.FirstOrDefault();
                    }


                // Check whether there is any users that can be an Vendor
                ObservableCollection<vw_PO_Vendor_MonthlyEntity> vendors = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(await POAppSetupDB.GetAllVendors());
                // New depends on GetAllVendors, the full vendor list, while Edit and Delete depend
                // on the grid of existing limits.
                IsEnableVendorLimitsNewButton = vendors.Count > 0 ? true : false;

                // Edit and delete button must be disabled if there are no items in the Vendor grid po
                IsEnableVendorLimitsEditDeleteButton = VendorLimitsEntities.Count == 0 ? false : true;
            }
            else if(PL_Setuptype == "Employee")
            {
                IEnumerable<vw_PO_Vendor_MonthlyEntity> empResults = await POAppSetupDB.GetAllEmployeesView();
                EmployeeLimitsEntities = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(empResults);

                if (EmployeeLimitsEntities != null && EmployeeLimitsEntities.Count > 0) {
                    SelectedEmployeeLimitsEntity = EmployeeLimitsEntities.FirstOrDefault();
                }

                // Check whether there is any users that can be an Employee
                ObservableCollection<vw_PO_Vendor_MonthlyEntity> employees = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(await POAppSetupDB.GetAllEmployees());
                // Uses the full employee list in the same way the vendor branch uses the vendor
                // list.
                IsEnableEmployeeLimitsNewButton = employees.Count > 0 ? true : false;

                // Edit and delete button must be disabled if there are no items in the Employee grid po
                IsEnableEmployeeLimitsEditDeleteButton = EmployeeLimitsEntities.Count == 0 ? false : true;
            }
        }

        /// <summary>
        /// Fills the picker for the current mode pair. New modes list the candidates and prefill
        /// defaults; Edit modes show only the row being changed and load its stored limit. If
        /// PL_NeworEdit is neither "New" nor "Edit", nothing changes.
        /// </summary>
        private async void loadthecontrols()
        {
            // Setup new screen labels and captions
            if (PL_NeworEdit == "New")
            {
                if (PL_Setuptype == "Approver")
                {
                    this.Title = "New Purchase Order Approver";
                    IEnumerable<UserEntity> appResults = await POAppSetupDB.GetAllApproversUsers(0);
                    ApproversEntities = new ObservableCollection<UserEntity>(appResults);

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    // Reads the placeholder default if company options have not loaded yet.
                    DocLimit = DefaultOptions.PODefaultDocLimit;
                    
                    // The list is rebuilt as None, SMS, EMAIL, EMAIL & SMS and then reassigned so
                    // the combo refreshes; OkPickerClick compares against these exact strings.
                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    NotificationEntities = new List<string>(NotificationEntities);
                    SelectedNotificationEntity = "None";
                    // The approver amount is always in the home currency, for example "Document
                    // Limit(R):" when the symbol is "R".
                    LabelDocumentLimit = "Document Limit(" + SystemVariables.PL_HomeCurrencySymbol + "):";
                    LabelApprovers = "Available Approvers:";
                }

                if (PL_Setuptype == "IRApprover")
                {
                    this.Title = "New Internal Requisition Approver";
                    IEnumerable<UserEntity> irResults = await POAppSetupDB.GetAllApproversUsers(1);
                    ApproversEntities = new ObservableCollection<UserEntity>(irResults);

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    // IR approvers take the IR default document limit from the company options.
                    DocLimit = DefaultOptions.IRDefaultDocLimit;

                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    NotificationEntities = new List<string>(NotificationEntities);
                    SelectedNotificationEntity = "None";
                    LabelDocumentLimit = "Document Limit(" + SystemVariables.PL_HomeCurrencySymbol + "):";
                    LabelApprovers = "Available Approvers:";
                }

                if (PL_Setuptype == "Vendor")
                {
                    this.Title = "Add " + SystemVariables.PL_NameVendors + " Limit";
                    var allVendors = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(await POAppSetupDB.GetAllVendors());

                    // Clears and refills the existing collection rather than replacing it, so the
                    // view keeps the same collection instance.
                    ApproversEntities.Clear();
                    foreach (vw_PO_Vendor_MonthlyEntity item in allVendors)
                    {
                        UserEntity uve = new UserEntity();
                        // Maps each vendor onto a UserEntity so the approver combo can show it:
                        // the description is displayed and the vendor key becomes the value.
                        uve.Name = item.VendDesc;
                        uve.UserName = item.VendorEmpName;
                        ApproversEntities.Add(uve);
                    }

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    // Vendors get the default monthly vendor limit from the company options.
                    DocLimit = DefaultOptions.PODefaultVenLimit;

                    LabelApprovers = "Select " + SystemVariables.PL_NameVendors + ":";

                    // The New vendor list holds plain keys, so the split returns the key
                    // unchanged. The label then shows that vendor's currency symbol as returned,
                    // for example "Amount: ($) ".
                    string[] vendorname = SelectedApproversEntity.UserName.Split('|');

                    IEnumerable<CurrencyEntity> venCurrResults = await POAppSetupDB.GetCurrencySymbolVend(vendorname[0].Trim());
                    ObservableCollection<CurrencyEntity> venCurr = new ObservableCollection<CurrencyEntity>(venCurrResults);
                    string symbol = venCurr.FirstOrDefault().CurrencySymbol;

                    

                    LabelDocumentLimit = "Amount: (" + symbol + ") ";

                    // Vendor limits have no notification method, which also skips the contact
                    // checks in OkPickerClick.
                    IsNotificationMethodEnabled = false;
                }

                if (PL_Setuptype == "Employee")
                {
                    this.Title = "Add Employee Limit";
                    var allEmployees = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(await POAppSetupDB.GetAllEmployees());

                    ApproversEntities.Clear();
                    foreach (vw_PO_Vendor_MonthlyEntity item in allEmployees)
                    {
                        UserEntity ee = new UserEntity();
                        ee.Name = item.VendDesc;
                        ee.UserName = item.VendorEmpName;
                        ApproversEntities.Add(ee);
                    }

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    // Employee limits take the IR default employee limit, not a PO value.
                    DocLimit = DefaultOptions.IRDefaultEmpLimit;

                    LabelApprovers = "Select Employee:";
                    LabelDocumentLimit = "Document Limit:";

                    IsNotificationMethodEnabled = false;
                }
            }

            // Setup edit screen labels and captions
            if (PL_NeworEdit == "Edit")
            {
                if (PL_Setuptype == "Approver")
                {
                    int NotificationCountValid;
                    this.Title = "Update Purchase Order Approver";
                    // Loads the user being edited and makes them the only combo item, so an edit
                    // can change the limit and notification but not the user.
                    UserEntity findusrresult = await Userdb.GetUserDataByUserName(PL_ApproverEdit);
                    ApproversEntities = new ObservableCollection<UserEntity>();
                    ApproversEntities.Add(findusrresult);
                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    IEnumerable<POApprovalsDocLimitEntity> search1Result = await POAppSetupDB.GetAllApproversforGridBind();
                    ObservableCollection<POApprovalsDocLimitEntity> searchRes = new ObservableCollection<POApprovalsDocLimitEntity>(search1Result);

                    if (searchRes != null && searchRes.Count > 0)
                    {
                        // Finds the stored PO row for this user. If there is none, DocLimit keeps
                        // whatever value it held before.
                        searchRes = new ObservableCollection<POApprovalsDocLimitEntity>(searchRes.Where(x => x.UserName == SelectedApproversEntity.UserName && x.ApproverType == 0));

                        if (searchRes != null && searchRes.Count > 0) {
                            DocLimit = Convert.ToDecimal(searchRes.FirstOrDefault().DocLimitIncl);
                        }   
                    }

                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    NotificationEntities = new List<string>(NotificationEntities);
                    // Preselects the stored notification. The exact string must be one of the four
                    // list entries for the combo to show it.
                    SelectedNotificationEntity = PL_NotificationMethod;

                    // Counts how many of the user's cell number and email are filled, from 0 to 2.
                    NotificationCountValid = 0;
                    UserEntity contactUser = await Userdb.GetUserDataByUserName(SelectedApproversEntity.UserName);
                    if (!String.IsNullOrEmpty(contactUser.CellNumber)) { NotificationCountValid++; }
                    if (!String.IsNullOrEmpty(contactUser.Email)) { NotificationCountValid++; }

                    SelectedNotificationEntity = PL_NotificationMethod;

                    LabelDocumentLimit = "Document Limit(" + SystemVariables.PL_HomeCurrencySymbol + "):";
                    LabelApprovers = "Available Approvers:";
                }

                if (PL_Setuptype == "IRApprover")
                {
                    int NotificationCountValid;
                    this.Title = "Update Internal Requisition Approver";
                    // Same steps as the PO edit, but for the type 1 row and the IR caption.
                    UserEntity findirusrresult = await Userdb.GetUserDataByUserName(PL_ApproverEdit);
                    ApproversEntities = new ObservableCollection<UserEntity>();
                    ApproversEntities.Add(findirusrresult);
                    ComboApproversDisplayMember = "Name";
                    ComboApproversValueMember = "UserName";

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    IEnumerable<POApprovalsDocLimitEntity> search1Result = await POAppSetupDB.GetAllApproversforGridBind();
                    ObservableCollection<POApprovalsDocLimitEntity> searchIRRes = new ObservableCollection<POApprovalsDocLimitEntity>(search1Result);

                    if (searchIRRes != null && searchIRRes.Count > 0)
                    {
                        // Matches the user name and type 1, so a user who is also a PO approver
                        // still gets the IR limit here.
                        searchIRRes = new ObservableCollection<POApprovalsDocLimitEntity>(searchIRRes.Where(x => x.UserName == SelectedApproversEntity.UserName && x.ApproverType == 1));

                        if (searchIRRes != null && searchIRRes.Count > 0) {
                            DocLimit = Convert.ToDecimal(searchIRRes.FirstOrDefault().DocLimitIncl);
                        } 
                    }

                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    NotificationEntities = new List<string>(NotificationEntities);
                    SelectedNotificationEntity = PL_NotificationMethod;

                    NotificationCountValid = 0;
                    UserEntity contactIRUser = await Userdb.GetUserDataByUserName(SelectedApproversEntity.UserName);
                    if (!String.IsNullOrEmpty(contactIRUser.CellNumber)) { NotificationCountValid++; }
                    if (!String.IsNullOrEmpty(contactIRUser.Email)) { NotificationCountValid++; }

                    SelectedNotificationEntity = PL_NotificationMethod;
                    LabelDocumentLimit = "Document Limit(" + SystemVariables.PL_HomeCurrencySymbol + "):";
                    LabelApprovers = "Available Approvers:";
                }

                if (PL_Setuptype == "Vendor")
                {
                    ApproversEntities.Clear();
                    this.Title = "Update " + SystemVariables.PL_NameVendors + " Limit";
                    UserEntity finduservenobject = new UserEntity();
                    // The single combo item carries the composite key as its UserName, and the
                    // display member below shows it as is, for example "V01 | Stationery".
                    finduservenobject.UserName = PL_ApproverEdit;
                    ApproversEntities.Add(finduservenobject);
                    ComboApproversDisplayMember = "UserName";
                    ComboApproversValueMember = "UserName";

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    string[] vendorName = PL_ApproverEdit.Split('|');

                    // Get the document limit for the user
                    IEnumerable<vw_PO_Vendor_MonthlyEntity> search1Result;
                    ObservableCollection<vw_PO_Vendor_MonthlyEntity> searchRes;
                    search1Result = await POAppSetupDB.GetAllVendorsView();
                    searchRes = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(search1Result);
                    if (searchRes != null && searchRes.Count > 0)
                    {
                        // Compares the stored VendorEmpName with the trimmed first part of the key
                        // to load the current monthly limit.
                        searchRes = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(searchRes.Where(x => x.VendorEmpName == vendorName[0].Trim()));
                        if (searchRes != null && searchRes.Count > 0) {
                            DocLimit = Convert.ToDecimal(searchRes.FirstOrDefault().MonthlyDeptLimitIncl);
                        }
                    }

                    LabelApprovers = SystemVariables.PL_NameVendors + ":";

                    ObservableCollection<CurrencyEntity> venCurr = new ObservableCollection<CurrencyEntity>(await POAppSetupDB.GetCurrencySymbolVend(vendorName[0].Trim()));
                    string symbol = venCurr.FirstOrDefault().CurrencySymbol;

                    // Falls back to the home currency when the vendor has no symbol of its own.
                    if (String.IsNullOrEmpty(symbol))
                    {
                        LabelDocumentLimit = "Amount: (" + SystemVariables.PL_HomeCurrencySymbol + ") ";
                    }
                    else
                    {
                        LabelDocumentLimit = "Amount: (" + symbol + ") ";
                    }

                    IsNotificationMethodEnabled = false;
                }

                if (PL_Setuptype == "Employee")
                {
                    ApproversEntities.Clear();
                    this.Title = "Update Employee Limit";
                    // Like the vendor edit, the single combo item holds the composite key, which
                    // is later split to find the employee.
                    UserEntity finduseremobject = new UserEntity();
                    finduseremobject.UserName = PL_ApproverEdit;
                    ApproversEntities.Add(finduseremobject);

                    if (ApproversEntities != null && ApproversEntities.Count > 0)
                    {
                        SelectedApproversEntity = ApproversEntities.FirstOrDefault();
                    }

                    ComboApproversDisplayMember = "UserName";
                    ComboApproversValueMember = "UserName";

                    // Get the document limit for the user
                    IEnumerable<vw_PO_Vendor_MonthlyEntity> search2Result;
                    ObservableCollection<vw_PO_Vendor_MonthlyEntity> searchResEmp;
                    string[] EmployeeName = PL_ApproverEdit.Split('|');

                    search2Result = await POAppSetupDB.GetAllEmployeesView();
                    searchResEmp = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(search2Result);
                    if (searchResEmp != null && searchResEmp.Count > 0)
                    {
                        // Loads the employee's current monthly limit by matching the trimmed key.
                        searchResEmp = new ObservableCollection<vw_PO_Vendor_MonthlyEntity>(searchResEmp.Where(x => x.VendorEmpName == EmployeeName[0].Trim()));
                        if (searchResEmp != null && searchResEmp.Count > 0) {
                            DocLimit = Convert.ToDecimal(searchResEmp.FirstOrDefault().MonthlyDeptLimitIncl);
                        } 
                    }

                    IsNotificationMethodEnabled = false;

                    LabelApprovers = "Available Approvers:";
                    LabelDocumentLimit = "Document Limit:";
                }
            }
        }

        /// <summary>
        /// Runs on every non-null approver selection. In New approver modes it resets the
        /// notification choice to "None". In vendor mode it refreshes the amount label with the
        /// selected vendor's currency.
        /// </summary>
        public async void SelectedApproverEntityChanged()
        {
            if (PL_NeworEdit == "New")
            {
                if (PL_Setuptype == "Approver")
                {
                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    // The list is changed in place and not reassigned here; the selection is set
                    // to its first entry, "None".
                    SelectedNotificationEntity = NotificationEntities.FirstOrDefault();
                }
                else if (PL_Setuptype == "IRApprover")
                {
                    NotificationEntities.Clear();
                    IsNotificationMethodEnabled = true;
                    NotificationEntities.Add("None");
                    NotificationEntities.Add("SMS");
                    NotificationEntities.Add("EMAIL");
                    NotificationEntities.Add("EMAIL & SMS");
                    SelectedNotificationEntity = NotificationEntities.FirstOrDefault();
                }
            }

            if (PL_Setuptype == "Vendor")
            {
                try
                {
                    // In vendor Edit mode UserName is the composite key, so splitting and trimming
                    // yields the vendor key; in New mode the split leaves it unchanged.
                    string[] vendorname = SelectedApproversEntity.UserName.Split('|');
                    ObservableCollection<CurrencyEntity> venCurr = new ObservableCollection<CurrencyEntity>(await POAppSetupDB.GetCurrencySymbolVend(vendorname[0].Trim()));
                    string symbol = venCurr.FirstOrDefault().CurrencySymbol;


                    if (String.IsNullOrEmpty(symbol))
                    {
                        LabelDocumentLimit = "Amount: (" + SystemVariables.PL_HomeCurrencySymbol + ") ";
                    }
                    else
                    {
                        LabelDocumentLimit = "Amount: (" + symbol + ") ";
                    }
                }
                catch (Exception) { throw; }
            }



        }

        /// <summary>
        /// Validates and saves the picker. After the checks, exactly one of the eight mode branches
        /// below runs, its rebind is started without waiting, and the picker closes.
        /// </summary>
        public async void OkPickerClick()
        {
            // Without a selected user or vendor there is nothing to save, so a message is shown
            // and the picker stays open.
            if (SelectedApproversEntity == null || SelectedApproversEntity.UserName == null)
            {
                MessageBox.Show(SystemVariables.SelectAvailableApprover, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                return;
            }

            if (PL_Setuptype != "Vendor")
            {
                // Contact details come from the user profile, not from the combo item.
                UserEntity curuser = await Userdb.GetUserDataByUserName(SelectedApproversEntity.UserName);

                // Notification Checks [Email | Mobile phone number]
                if (IsNotificationMethodEnabled)
                {
                    // The checks warn with ErrorDialog but do not return, so the record is still
                    // saved even when the chosen channel has no contact detail.
                    if (SelectedNotificationEntity.Trim() == "SMS" && String.IsNullOrEmpty(curuser.CellNumber))
                    {
                        ErrorDialog.ShowDialog(new Exception("This user has no mobile number setup in their profile."), false);
                    }

                    if (SelectedNotificationEntity.Trim() == "EMAIL" && String.IsNullOrEmpty(curuser.Email))
                    {
                        ErrorDialog.ShowDialog(new Exception("This user has no Email Address setup in their profile."), false);
                    }

                    if (SelectedNotificationEntity.Trim() == "EMAIL & SMS")
                    {
                        if ((String.IsNullOrEmpty(curuser.Email)) || (String.IsNullOrEmpty(curuser.CellNumber)))
                        {
                            ErrorDialog.ShowDialog(new Exception("This user Email Address and/or Mobile number setup is incomplete."), false);
                        }
                    }
                }
            }

            // Decimal.ToString uses the current culture. If that culture's decimal separator is a
            // comma, 1500.5 renders as "1500,5", the dialog is shown and nothing is saved. With a
            // dot separator it renders as "1500.5", which passes.
            if (DocLimit.ToString().Contains(",") == true)
            {
                ErrorDialog.ShowDialog(new Exception("please ensure your decimal seperator is set correctly."), false);
                return;
            }




            if (PL_Setuptype == "Approver" && PL_NeworEdit == "New")
            {
                POApprovalsDocLimitEntity addnewpolimit = new POApprovalsDocLimitEntity();
                addnewpolimit.UserName = SelectedApproversEntity.UserName;
                addnewpolimit.DocLimitIncl = DocLimit;
                addnewpolimit.PreferredNotification = SelectedNotificationEntity;
                addnewpolimit.ApproverType = 0;
                // The same repository call inserts or updates, depending on IsInsert; the Edit
                // branches below set it to false.
                addnewpolimit.IsInsert = true;

                await POAppSetupDB.InsertUpdateApprovalsDocLimit(addnewpolimit);

                rebindandcheckUsers();
            }

            if (PL_Setuptype == "IRApprover" && PL_NeworEdit == "New")
            {
                POApprovalsDocLimitEntity addnewirlimit = new POApprovalsDocLimitEntity();
                addnewirlimit.UserName = SelectedApproversEntity.UserName;
                addnewirlimit.DocLimitIncl = DocLimit;
                addnewirlimit.PreferredNotification = SelectedNotificationEntity;
                addnewirlimit.ApproverType = 1;
                addnewirlimit.IsInsert = true;
                // IR approvers are stored with ApproverType 1 in the same table as PO approvers.
                await POAppSetupDB.InsertUpdateApprovalsDocLimit(addnewirlimit);

                rebindandcheckUsers();
            }

            // Edit Screen update Logic
            if (PL_Setuptype == "Approver" && PL_NeworEdit == "Edit")
            {
                POApprovalsDocLimitEntity updatepolimit = new POApprovalsDocLimitEntity();
                // The user name cannot change in edit mode, so it identifies the stored row to
                // update.
                updatepolimit.UserName = SelectedApproversEntity.UserName;
                updatepolimit.DocLimitIncl = DocLimit;
                updatepolimit.PreferredNotification = SelectedNotificationEntity;
                updatepolimit.ApproverType = 0;
                updatepolimit.IsInsert = false;
                await POAppSetupDB.InsertUpdateApprovalsDocLimit(updatepolimit);

                rebindandcheckUsers();
            }

            if (PL_Setuptype == "IRApprover" && PL_NeworEdit == "Edit")
            {
                POApprovalsDocLimitEntity updateirlimit = new POApprovalsDocLimitEntity();
                updateirlimit.UserName = SelectedApproversEntity.UserName;
                updateirlimit.DocLimitIncl = DocLimit;
                updateirlimit.PreferredNotification = SelectedNotificationEntity;
                updateirlimit.ApproverType = 1;
                updateirlimit.IsInsert = false;
                await POAppSetupDB.InsertUpdateApprovalsDocLimit(updateirlimit);

                rebindandcheckUsers();
            }

            if (PL_Setuptype == "Vendor" && PL_NeworEdit == "New")
            {
                vw_PO_Vendor_MonthlyEntity addnewvme = new vw_PO_Vendor_MonthlyEntity();
                // In New mode the combo value is already the plain vendor key, so no split is
                // needed.
                addnewvme.VendorEmpName = SelectedApproversEntity.UserName;
                addnewvme.MonthlyDeptLimitIncl = DocLimit;
                addnewvme.ApproverType = 0;
                addnewvme.IsInsert = true;
                await POAppSetupDB.InsertUpdateApproversVendEmpLimits(addnewvme);
                rebindandcheckVendors();
            }

            if (PL_Setuptype == "Employee" && PL_NeworEdit == "New")
            {
                vw_PO_Vendor_MonthlyEntity addneweme = new vw_PO_Vendor_MonthlyEntity();
                addneweme.VendorEmpName = SelectedApproversEntity.UserName;
                addneweme.MonthlyDeptLimitIncl = DocLimit;
                // Employee limits go into the vendor/employee limit table as type 1.
                addneweme.ApproverType = 1;
                addneweme.IsInsert = true;
                await POAppSetupDB.InsertUpdateApproversVendEmpLimits(addneweme);
                rebindandcheckVendors();
            }

            // Edit but on the Vendor setup tabs
            if (PL_Setuptype == "Vendor" && PL_NeworEdit == "Edit")
            {
                // In Edit mode the combo value is the composite key, for example "V01 |
                // Stationery", so the first part is trimmed to "V01" before saving.
                string[] vendorname = SelectedApproversEntity.UserName.Split('|');
                vw_PO_Vendor_MonthlyEntity updatevendor = new vw_PO_Vendor_MonthlyEntity();
                updatevendor.VendorEmpName = vendorname[0].Trim();
                updatevendor.MonthlyDeptLimitIncl = DocLimit;
                updatevendor.ApproverType = 0;
                updatevendor.IsInsert = false;
                await POAppSetupDB.InsertUpdateApproversVendEmpLimits(updatevendor);
                rebindandcheckVendors();
            }

            if (PL_Setuptype == "Employee" && PL_NeworEdit == "Edit")
            {
                // Same key extraction as the vendor edit; the result is saved as the employee key
                // with type 1.
                string[] empname = SelectedApproversEntity.UserName.Split('|');
                vw_PO_Vendor_MonthlyEntity updateemp = new vw_PO_Vendor_MonthlyEntity();
                updateemp.VendorEmpName = empname[0].Trim();
                updateemp.MonthlyDeptLimitIncl = DocLimit;
                updateemp.ApproverType = 1;
                updateemp.IsInsert = false;
                await POAppSetupDB.InsertUpdateApproversVendEmpLimits(updateemp);
                rebindandcheckVendors();
            }

            // Runs after the save has been awaited, but the rebind above has not finished, so the
            // grid may refresh after the picker has closed.
            ClosePickerClick();
        }

        /// <summary>
        /// Only raises the event; the view owns closing the dialog.
        /// </summary>
        public void ClosePickerClick()
        {
            if (EventClosePOApproversEditNewPicker != null)
            {
                EventClosePOApproversEditNewPicker();
            }
        }

        /// <summary>
        /// When we switch between tabs
        /// </summary>
        /// <param name="tabName"></param>
        public void SelectedTabChanged(string tabName)
        {
            // Tab names are matched exactly and case-sensitively. An unknown name leaves the mode
            // and grids as they are. Each branch clears the row key so a delete cannot act on
            // another tab's row.
            if (tabName.Equals("tabIRUsers"))
            {
                PL_Setuptype = "IRApprover";
                PL_ApproverEdit = "";
                lastclicked = 0;
                // Reloads the IR grid and its buttons for the newly selected tab.
                this.rebindandcheckUsers();
            }
            else if (tabName.Equals("tabUsers"))
            {
                PL_Setuptype = "Approver";
                PL_ApproverEdit = "";
                lastclicked = 0;
                this.rebindandcheckUsers();
            }
            else if (tabName.Equals("tabVendors"))
            {
                PL_Setuptype = "Vendor";
                PL_ApproverEdit = "";
                lastclicked = 0;
                // The vendor and employee tabs share rebindandcheckVendors, and the mode set above
                // picks the branch.
                this.rebindandcheckVendors();
            }
            else if (tabName.Equals("tabEmployee"))
            {
                PL_Setuptype = "Employee";
                PL_ApproverEdit = "";
                lastclicked = 0;
                this.rebindandcheckVendors();
            }
        }
    }
}
