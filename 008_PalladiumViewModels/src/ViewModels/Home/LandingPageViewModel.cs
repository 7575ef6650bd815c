/*
 * Drives the main landing window: header and footer text, the session-date calendar, the module
 * tab highlight flags and the favourite-shortcut visibility flags, all exposed for binding. The
 * constructor wires every RelayCommand, fills the title, footer, licence banner and session-date
 * bounds, and starts async loads that finish after it returns. Most navigation commands clear the
 * other tab flags, check a right on CommonProperties.PL_oCurrentUser, and raise either an open
 * event or EventOpenForm with "frmMain_Permission". Several actions first call UserIsTerminated,
 * which compares the stored session ID with SystemVariables.UserSessionID. Shared state lives in
 * the static mSysVariables and SystemVariables, which these methods both read and overwrite.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Settings.PalladiumWeb;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.Home;
using Palladium.DataAccess.Repository.POS;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel.SystemAdministrator;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Windows;

namespace Palladium.ViewModels.ViewModels.Home
{
    /// <summary>
    /// Every settable property stores its value and raises a change notification. The Is*Selected
    /// setters also return early when the value is unchanged. The view subscribes to the events
    /// below to open windows, so every command here either changes bound state or raises one of
    /// those events.
    /// </summary>
    public class LandingPageViewModel : BaseViewModel
    {
        #region Variables
        /// <summary>
        /// Bound style sizes for the top menu and performance section; this class never assigns
        /// them, so they hold whatever the view or another class writes through the setters.
        /// </summary>
        private double _topMenuLabelStyle;
        private double _topSubMenuLabelStyle;
        private double _myPerformanceSectionLabel;
        private double _topMenuPaddingStyle;

        /// <summary>
        /// Created once in the constructor on the default connection and reused by every
        /// non-terminal UserIsTerminated call; online terminals build their own CommonAccessDB from
        /// the POS server connection string instead.
        /// </summary>
        public CommonAccessDB _commonAccessDB;
        /// <summary>
        /// ToggleExclusiveMode reads and flips this field directly rather than through the
        /// IsCompanyIsExclusiveMode property, so a change made there raises no property
        /// notification.
        /// </summary>
        private bool _isCompanyIsExclusiveMode;
        
        private bool _isHideCloseButton;
        private bool _isSupported;

        /// <summary>
        /// SessionDate is the date on show; _selectedSessionDate is the calendar's pending pick,
        /// which reaches SessionDate and mSysVariables.dteSessionDate only when ChangeSessionDate
        /// runs.
        /// </summary>
        private DateTime _sessionDate;
        private bool _isCalendarOpen;
        private DateTime _selectedSessionDate;
        /// <summary>
        /// Calendar bounds. The minimum always comes from mSysVariables.dteEarliestAllowed; the
        /// maximum depends on _isAllowSessionInFuture, which LoadSessionDate and OpenCalendar
        /// refresh from LandingPageDB.
        /// </summary>
        private DateTime _maxSessionDate;
        private DateTime _minSessionDate;
        private bool _isAllowSessionInFuture;

        /// <summary>
        /// Set by RefreshForm when the machine name reported for the database server equals
        /// Environment.MachineName; it feeds IsServerOptionVisible.
        /// </summary>
        private bool _isSQLServerRunningLocally;
        private bool _isServerOptionVisible;
        private bool _isServerOptionEnabled;
        private bool _isVPNRefreshVisible;
        private bool _isRefreshVisible;
        private bool _isDashboardVisible;
        private bool _isFavoriteVisible;
        /// <summary>
        /// The eight favourite-shortcut flags, copied from the current user's rights in
        /// RefreshForm; IsFavoriteVisible is true when any one of them is true.
        /// </summary>
        private bool _isCashbookVisible;
        private bool _isGLRecPayJournalVisible;
        private bool _isGLJourEntVisible;
        private bool _isAPPurchaseInvoicesVisible;
        private bool _isAPPaymentsVisible;
        private bool _isARSalesInvoicesVisible;
        private bool _isARReceiptsVisible;
        private bool _isPOSCashierVisible;

        /// <summary>
        /// Label text copied from SystemVariables.PL_NameOpen in RefreshForm.
        /// </summary>
        private string _openMenuContent;
        /// <summary>
        /// Tab highlight flags. Each Open*Form handler sets its own flag true and every other tab
        /// flag false. The dashboard handlers clear all of them except _isWorkshopSelected, so no
        /// module tab is highlighted while a dashboard is open.
        /// </summary>
        private bool _isMyWorkspaceSelected;
        private bool _isGLSelected;
        private bool _isAPSelected;
        private bool _isARSelected;
        private bool _isInvSelected;
        private bool _isWarehouseSelected;
        private bool _isManufacturingSelected;
        private bool _isPOSSelected;
        private bool _isBusinessSelected;
        private bool _isSMSSelected;
        private bool _isFASelected;
        private bool _isSummarySelected;
        private bool _isCPSelected;
        private bool _isHelpSelected;
        private bool _isSwitchCompanyVisible;
        /// <summary>
        /// Recreated on each MyAccountClick and handed to EventOpenUserEdit; its fields are read
        /// back only when that event returns true.
        /// </summary>
        private UserEditViewModel userEditViewModel;
        private static ConfigurationMenuItemEntity _palladiumEnterpriseMenu;
        private System.Collections.ObjectModel.ObservableCollection<Entities.ConfigurationMenuItemEntity> _dashboardMenuList;

        public bool _isBPToolsMode;
        private bool _isWorkshopSelected;

        private string _landingPageTitle;
        private string _regCoName;
        private string _userName;
        private string _server;
        private string _dB;
        private string _coName;
        /// <summary>
        /// Filled by GetSupportedDetails; only the bitSupported column of its first row is read.
        /// </summary>
        private DataTable dtRegistrationDetails;
        private bool _isProductKeyExpiredMessageVisible;
        private string _productKeyExpiredMessage;
        #endregion
        #region Properties

        /// <summary>
        /// Like the other non-selection properties, this setter notifies on every write, even when
        /// the new value equals the old one.
        /// </summary>
        public double TopMenuLabelStyle
        {
            get { return _topMenuLabelStyle; }
            set
            {
                _topMenuLabelStyle = value;
                RaisePropertyChanged(() => TopMenuLabelStyle);
            }
        }

        public double TopSubMenuLabelStyle
        {
            get { return _topSubMenuLabelStyle; }
            set
            {
                _topSubMenuLabelStyle = value;
                RaisePropertyChanged(() => TopSubMenuLabelStyle);
            }
        }

        public double MyPerformanceSectionLabel
        {
            get { return _myPerformanceSectionLabel; }
            set
            {
                _myPerformanceSectionLabel = value;
                RaisePropertyChanged(() => MyPerformanceSectionLabel);
            }
        }

        public double TopMenuPaddingStyle
        {
            get { return _topMenuPaddingStyle; }
            set
            {
                _topMenuPaddingStyle = value;
                RaisePropertyChanged(() => TopMenuPaddingStyle);
            }
        }

        /// <summary>
        /// The displayed session date. LoadSessionDate sets it at construction, and both
        /// ChangeSessionDate overloads update it.
        /// </summary>
        public DateTime SessionDate
        {
            get { return _sessionDate; }
            set 
            { 
                _sessionDate = value;
                RaisePropertyChanged(() => SessionDate);
            }
        }

        /// <summary>
        /// Two-way target of the calendar. Changing it alone alters nothing global; the pick is
        /// committed only when SelectedDatesChangedCommand runs ChangeSessionDate.
        /// </summary>
        public DateTime SelectedSessionDate
        {
            get { return _selectedSessionDate; }
            set
            {
                _selectedSessionDate = value;
                RaisePropertyChanged(() => SelectedSessionDate);
            }
        }

        /// <summary>
        /// Opened by OpenCalendar and closed again by ChangeSessionDate once a date has been
        /// committed.
        /// </summary>
        public bool IsCalendarOpen
        {
            get { return _isCalendarOpen; }
            set 
            { 
                _isCalendarOpen = value;
                RaisePropertyChanged(() => IsCalendarOpen);
            }
        }

        /// <summary>
        /// Upper calendar bound. It stays at default(DateTime) until the awaited check in
        /// LoadSessionDate completes, and OpenCalendar recalculates it on every open.
        /// </summary>
        public DateTime MaxSessionDate
        {
            get { return _maxSessionDate; }
            set 
            { 
                _maxSessionDate = value;
                RaisePropertyChanged(() => MaxSessionDate);
            }
        }

        public DateTime MinSessionDate
        {
            get { return _minSessionDate; }
            set 
            { 
                _minSessionDate = value;
                RaisePropertyChanged(() => MinSessionDate);
            }
        }

        /// <summary>
        /// True only when RefreshForm found the database server running on this machine.
        /// </summary>
        public bool IsServerOptionVisible
        {
            get { return _isServerOptionVisible; }
            set 
            { 
                _isServerOptionVisible = value;
                RaisePropertyChanged(() => IsServerOptionVisible);
            }
        }

        /// <summary>
        /// Mirrors the user's CoFileHandling right, set by RefreshForm independently of visibility,
        /// so the server option can be visible yet disabled.
        /// </summary>
        public bool IsServerOptionEnabled
        {
            get { return _isServerOptionEnabled; }
            set
            {
                _isServerOptionEnabled = value;
                RaisePropertyChanged(() => IsServerOptionEnabled);
            }
        }


        /// <summary>
        /// RefreshForm sets this to the negation of the active server's VPN mode and
        /// IsVPNRefreshVisible to the mode itself, so after a successful refresh exactly one of the
        /// two refresh buttons shows.
        /// </summary>
        public bool IsRefreshVisible
        {
            get
            {
                return _isRefreshVisible;
            }
            set
            {
                _isRefreshVisible = value;
                RaisePropertyChanged(() => IsRefreshVisible);
            }
        }

        public bool IsVPNRefreshVisible
        {
            get
            {
                return _isVPNRefreshVisible;
            }
            set
            {
                _isVPNRefreshVisible = value;
                RaisePropertyChanged(() => IsVPNRefreshVisible);
            }
        }

        /// <summary>
        /// Set true only at the very end of RefreshForm; if an earlier line in that method throws,
        /// this keeps its previous value.
        /// </summary>
        public bool IsSwitchCompanyVisible
        {
            get
            {
                return _isSwitchCompanyVisible;
            }
            set
            {
                _isSwitchCompanyVisible = value;
                RaisePropertyChanged(() => IsSwitchCompanyVisible);
            }
        }

        /// <summary>
        /// Follows the user's HasAnyDashboards right, set in RefreshForm.
        /// </summary>
        public bool IsDashboardVisible
        {
            get
            {
                return _isDashboardVisible;
            }
            set
            {
                _isDashboardVisible = value;
                RaisePropertyChanged(() => IsDashboardVisible);
            }
        }

        /// <summary>
        /// Computed from the eight shortcut flags and has no setter. Example: with only
        /// IsPOSCashierVisible true it returns true; with all eight false it returns false. Because
        /// nothing assigns it, RefreshForm raises its change notification explicitly after updating
        /// the flags.
        /// </summary>
        public bool IsFavoriteVisible
        {
            get
            {
                if (IsCashbookVisible)
                {
                    return true;
                }
                else if (IsGLRecPayJournalVisible)
                {
                    return true;
                }
                else if (IsGLJourEntVisible)
                {
                    return true;
                }
                else if (IsAPPurchaseInvoicesVisible)
                {
                    return true;
                }
                else if (IsAPPaymentsVisible)
                {
                    return true;
                }
                else if (IsARSalesInvoicesVisible)
                {
                    return true;
                }
                else if (IsARReceiptsVisible)
                {
                    return true;
                }
                else if (IsPOSCashierVisible)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Writing any of the eight shortcut flags does not notify IsFavoriteVisible; a binding to
        /// that property refreshes only when RefreshForm raises it.
        /// </summary>
        public bool IsCashbookVisible
        {
            get
            {
                return _isCashbookVisible;
            }
            set
            {
                _isCashbookVisible = value;
                RaisePropertyChanged(() => IsCashbookVisible);
            }
        }

        public bool IsGLRecPayJournalVisible
        {
            get
            {
                return _isGLRecPayJournalVisible;
            }
            set
            {
                _isGLRecPayJournalVisible = value;
                RaisePropertyChanged(() => IsGLRecPayJournalVisible);
            }
        }

        public bool IsGLJourEntVisible
        {
            get
            {
                return _isGLJourEntVisible;
            }
            set
            {
                _isGLJourEntVisible = value;
                RaisePropertyChanged(() => IsGLJourEntVisible);
            }
        }

        public bool IsAPPurchaseInvoicesVisible
        {
            get
            {
                return _isAPPurchaseInvoicesVisible;
            }
            set
            {
                _isAPPurchaseInvoicesVisible = value;
                RaisePropertyChanged(() => IsAPPurchaseInvoicesVisible);
            }
        }

        public bool IsAPPaymentsVisible
        {
            get
            {
                return _isAPPaymentsVisible;
            }
            set
            {
                _isAPPaymentsVisible = value;
                RaisePropertyChanged(() => IsAPPaymentsVisible);
            }
        }

        public bool IsARSalesInvoicesVisible
        {
            get
            {
                return _isARSalesInvoicesVisible;
            }
            set
            {
                _isARSalesInvoicesVisible = value;
                RaisePropertyChanged(() => IsARSalesInvoicesVisible);
            }
        }

        public bool IsARReceiptsVisible
        {
            get
            {
                return _isARReceiptsVisible;
            }
            set
            {
                _isARReceiptsVisible = value;
                RaisePropertyChanged(() => IsARReceiptsVisible);
            }
        }

        public bool IsPOSCashierVisible
        {
            get
            {
                return _isPOSCashierVisible;
            }
            set
            {
                _isPOSCashierVisible = value;
                RaisePropertyChanged(() => IsPOSCashierVisible);
            }
        }

        public string OpenMenuContent
        {
            get
            {
                return _openMenuContent;
            }
            set
            {
                _openMenuContent = value;
                RaisePropertyChanged(() => OpenMenuContent);
            }
        }

        /// <summary>
        /// The equality guard means writing an unchanged value raises nothing. As a result, the
        /// long chained resets in the handlers notify only the flags that actually change.
        /// </summary>
        public bool IsMyWorkspaceSelected
        {
            get
            {
                return _isMyWorkspaceSelected;
            }
            set
            {
                if (_isMyWorkspaceSelected == value)
                {
                    return;
                }
                _isMyWorkspaceSelected = value;
                RaisePropertyChanged(() => IsMyWorkspaceSelected);
            }
        }

        public bool IsGLSelected
        {
            get
            {
                return _isGLSelected;
            }
            set
            {
                if (_isGLSelected == value)
                {
                    return;
                }
                _isGLSelected = value;
                RaisePropertyChanged(() => IsGLSelected);
            }
        }

        public bool IsAPSelected
        {
            get
            {
                return _isAPSelected;
            }
            set
            {
                if (_isAPSelected == value)
                {
                    return;
                }
                _isAPSelected = value;
                RaisePropertyChanged(() => IsAPSelected);
            }
        }

        public bool IsARSelected
        {
            get
            {
                return _isARSelected;
            }
            set
            {
                if (_isARSelected == value)
                {
                    return;
                }
                _isARSelected = value;
                RaisePropertyChanged(() => IsARSelected);
            }
        }

        public bool IsInvSelected
        {
            get
            {
                return _isInvSelected;
            }
            set
            {
                if (_isInvSelected == value)
                {
                    return;
                }
                _isInvSelected = value;
                RaisePropertyChanged(() => IsInvSelected);
            }
        }

        public bool IsWarehouseSelected
        {
            get
            {
                return _isWarehouseSelected;
            }
            set
            {
                if (_isWarehouseSelected == value)
                {
                    return;
                }
                _isWarehouseSelected = value;
                RaisePropertyChanged(() => IsWarehouseSelected);
            }
        }

        public bool IsManufacturingSelected
        {
            get
            {
                return _isManufacturingSelected;
            }
            set
            {
                if (_isManufacturingSelected == value)
                {
                    return;
                }
                _isManufacturingSelected = value;
                RaisePropertyChanged(() => IsManufacturingSelected);
            }
        }

        public bool IsPOSSelected
        {
            get
            {
                return _isPOSSelected;
            }
            set
            {
                if (_isPOSSelected == value)
                {
                    return;
                }
                _isPOSSelected = value;
                RaisePropertyChanged(() => IsPOSSelected);
            }
        }

        public bool IsBusinessSelected
        {
            get
            {
                return _isBusinessSelected;
            }
            set
            {
                if (_isBusinessSelected == value)
                {
                    return;
                }
                _isBusinessSelected = value;
                RaisePropertyChanged(() => IsBusinessSelected);
            }
        }

        public bool IsSMSSelected
        {
            get
            {
                return _isSMSSelected;
            }
            set
            {
                if (_isSMSSelected == value)
                {
                    return;
                }
                _isSMSSelected = value;
                RaisePropertyChanged(() => IsSMSSelected);
            }
        }

        public bool IsFASelected
        {
            get
            {
                return _isFASelected;
            }
            set
            {
                if (_isFASelected == value)
                {
                    return;
                }
                _isFASelected = value;
                RaisePropertyChanged(() => IsFASelected);
            }
        }

        public bool IsSummarySelected
        {
            get
            {
                return _isSummarySelected;
            }
            set
            {
                if (_isSummarySelected == value)
                {
                    return;
                }
                _isSummarySelected = value;
                RaisePropertyChanged(() => IsSummarySelected);
            }
        }

        public bool IsCPSelected
        {
            get
            {
                return _isCPSelected;
            }
            set
            {
                if (_isCPSelected == value)
                {
                    return;
                }
                _isCPSelected = value;
                RaisePropertyChanged(() => IsCPSelected);
            }
        }

        public bool IsHelpSelected
        {
            get
            {
                return _isHelpSelected;
            }
            set
            {
                if (_isHelpSelected == value)
                {
                    return;
                }
                _isHelpSelected = value;
                RaisePropertyChanged(() => IsHelpSelected);
            }
        }

        public bool IsWorkshopSelected
        {
            get
            {
                return _isWorkshopSelected;
            }
            set
            {
                if (_isWorkshopSelected == value)
                {
                    return;
                }
                _isWorkshopSelected = value;
                RaisePropertyChanged(() => IsWorkshopSelected);
            }
        }

        /// <summary>
        /// Built by SetLandingPageTitle from the product name, with " (Administrator Mode)"
        /// appended when the process runs with administrator rights.
        /// </summary>
        public string LandingPageTitle
        {
            get
            {
                return _landingPageTitle;
            }
            set
            {
                _landingPageTitle = value;
                RaisePropertyChanged(() => LandingPageTitle);
            }
        }

        /// <summary>
        /// Holds the registered company name with each '&amp;' doubled by SetFooter.
        /// </summary>
        public string RegCoName
        {
            get
            {
                return _regCoName;
            }
            set
            {
                _regCoName = value;
                RaisePropertyChanged(() => RegCoName);
            }
        }

        public string UserName
        {
            get
            {
                return _userName;
            }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserName);
            }
        }

        public string Server
        {
            get
            {
                return _server;
            }
            set
            {
                _server = value;
                RaisePropertyChanged(() => Server);
            }
        }

        /// <summary>
        /// The database name minus its first five characters; see SetLandingPageTitle.
        /// </summary>
        public string DB
        {
            get
            {
                return _dB;
            }
            set
            {
                _dB = value;
                RaisePropertyChanged(() => DB);
            }
        }

        public string CoName
        {
            get
            {
                return _coName;
            }
            set
            {
                _coName = value;
                RaisePropertyChanged(() => CoName);
            }
        }

        public bool IsCompanyIsExclusiveMode
        {
            get { return _isCompanyIsExclusiveMode; }
            set
            {
                _isCompanyIsExclusiveMode = value;
                RaisePropertyChanged(() => IsCompanyIsExclusiveMode);
            }
        }
        

        /// <summary>
        /// This class never writes it; only outside code sets it through the setter.
        /// </summary>
        public bool IsHideCloseButton
        {
            get
            {
                return _isHideCloseButton;
            }
            set
            {
                _isHideCloseButton = value;
                RaisePropertyChanged(() => IsHideCloseButton);
            }
        }

        /// <summary>
        /// Result of the registration lookup in GetSupportedDetails. It is false when no row comes
        /// back or when the lookup fails.
        /// </summary>
        public bool IsSupported
        {
            get { return _isSupported; }
            set
            {
                _isSupported = value;
                RaisePropertyChanged(() => IsSupported);
            }
        }

        /// <summary>
        /// Visible when the licence expires between 0 and 15 days from today; see
        /// CheckLicenseExpiry.
        /// </summary>
        public bool IsProductKeyExpiredMessageVisible
        {
            get
            {
                return _isProductKeyExpiredMessageVisible;
            }
            set
            {
                _isProductKeyExpiredMessageVisible = value;
                RaisePropertyChanged(() => IsProductKeyExpiredMessageVisible);
            }
        }

        public string ProductKeyExpiredMessage
        {
            get
            {
                return _productKeyExpiredMessage;
            }
            set
            {
                _productKeyExpiredMessage = value;
                RaisePropertyChanged(() => ProductKeyExpiredMessage);
            }
        }
        #endregion
        #region  Delegates Declaration

        /// <summary>
        /// Every raise of EventOpenForm in this class passes "frmMain_Permission", which is used
        /// when the user lacks the right needed for the requested window.
        /// </summary>
        public delegate void DlgtOpenForm(string formName);

        /// <summary>
        /// Raised with the MainForm value of the window to show. Each raise sits behind a null
        /// check, so with no subscriber a command only changes the tab flags.
        /// </summary>
        public delegate void DlgtOpenMainForm(MainForm mainForm);
        public event DlgtOpenForm EventOpenForm;
        public event DlgtOpenMainForm EventOpenMainForm;

        /// <summary>
        /// The subscriber shows the edit dialog for the given view model and returns true to have
        /// MyAccountClick save the edited values; returning false discards them.
        /// </summary>
        public delegate bool dlgtOpenUserEdit(UserEditViewModel userEditViewModel);
        public event dlgtOpenUserEdit EventOpenUserEdit;

        public delegate void dlgtOpenMainSectionDashboard();
        public event dlgtOpenMainSectionDashboard EventOpenMainSectionDashboard;

        /// <summary>
        /// Raised by the module dashboard commands with the same MainForm values the module tabs
        /// use, for example frmMain_AP for payables.
        /// </summary>
        public delegate void DlgtOpenDashboardForm(MainForm mainForm);
        public event DlgtOpenDashboardForm EventOpenDashboardForm;

        /// <summary>
        /// Raised by CloseMainForm, once unconditionally in its first finally block and a second
        /// time if the user answers No to the closing question.
        /// </summary>
        public delegate void DlgtCloseForm();
        public event DlgtCloseForm CloseForm;

        public delegate void DlgtOpenSalesInvoiceForm();
        public event DlgtOpenSalesInvoiceForm EventOpenSalesInvoiceForm;
        
        /// <summary>
        /// Declared with the dlgtOpenMainSectionDashboard delegate type and raised by
        /// OpneNewDashboard when the user holds DashManage.
        /// </summary>
        public delegate void dlgtOpenCreateNewDashboard();
        public event dlgtOpenMainSectionDashboard EventOpenCreateNewDashboard;

        public delegate void dlgtOpenPOSDashboard();
        public event dlgtOpenPOSDashboard EventOpenPOSDashboard;

        public delegate void dlgtOpenAboutScreen();
        public event dlgtOpenAboutScreen EventOpenAboutScreen;
        #endregion
        #region RelayCommands

        public RelayCommand<SalesPurchaseDocEnums> MySalesPurchaseDocCommand { get; set; }

        /// <summary>
        /// Bound to the calendar's date-change action; runs the parameterless ChangeSessionDate.
        /// </summary>
        public RelayCommand SelectedDatesChangedCommand { get; set; }

        public RelayCommand OpenCalendarCommand { get; set; }

        public RelayCommand GeneralLedgerCommand { get; set; }

        public RelayCommand AccountsPayableCommand { get; set; }

        public RelayCommand AccountsReceivableCommand { get; set; }

        public RelayCommand InventoryCommand { get; set; }

        public RelayCommand WarehouseCommand { get; set; }

        public RelayCommand ManufacturingCommand { get; set; }

        public RelayCommand PointofSaleCommand { get; set; }

        public RelayCommand BusinessCommand { get; set; }

        public RelayCommand SMSCommand { get; set; }

        public RelayCommand FixedAssetsCommand { get; set; }

        public RelayCommand SummaryCommand { get; set; }

        public RelayCommand ControlPanelCommand { get; set; }

        public RelayCommand HelpCommand { get; set; }

        public RelayCommand MyWorkspaceCommand { get; set; }

        public RelayCommand MyAccountCommand { get; set; }

        public RelayCommand MainSectionDashboardCommand { get; set; }

        public RelayCommand APDashboardCommand { get; set; }

        public RelayCommand ARDashboardCommand { get; set; }

        public RelayCommand InventoryDashboardCommand { get; set; }

        public RelayCommand WarehouseDashboardCommand { get; set; }

        public RelayCommand BusinessDashboardCommand { get; set; }

        public RelayCommand CRMDashboardCommand { get; set; }

        public RelayCommand NewDashboardCommand { get; set; }

        public RelayCommand WorkshopCommand { get; set; }

        /// <summary>
        /// Receives the chosen FavouriteMenu value as its command parameter and passes it to
        /// OpenFavouriteFom.
        /// </summary>
        public RelayCommand<FavouriteMenu> FavouriteMenuCommand { get; set; }

        public RelayCommand TaskListCommand { get; set; }

        public RelayCommand OpenAboutCommand { get; set; }
        #endregion
        #region Constructor()

        /// <summary>
        /// Order matters here. The optional date seeding must happen before LoadSessionDate reads
        /// mSysVariables, and every command exists before the loaders run. SetFooter reads
        /// CommonProperties.PL_oCurrentUser.Name without a null check, so the current user must
        /// already be set when this view model is constructed.
        /// </summary>
        public LandingPageViewModel()
        {            
            // Outside the hybrid host, fixed session, year-end and earliest-allowed dates are
            // written into mSysVariables and VPN mode is switched on. LoadSessionDate then uses
            // these dates as the calendar bounds, and RefreshForm later overwrites PL_VPNModeOn
            // from the active server.
            if (!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 2, 28);
                mSysVariables.dteCurrentYearEnds = new DateTime(2017, 2, 28);
                mSysVariables.dteEarliestAllowed = new DateTime(2017, 2, 25);
                mSysVariables.PL_VPNModeOn = true;
            }

            // Kept for the lifetime of this view model and reused by the non-terminal branch of
            // UserIsTerminated.
            _commonAccessDB = new CommonAccessDB();

            SelectedDatesChangedCommand = new RelayCommand(ChangeSessionDate);

            OpenCalendarCommand = new RelayCommand(OpenCalendar);

            GeneralLedgerCommand = new RelayCommand(OpenGeneralLedgerForm);

            AccountsPayableCommand = new RelayCommand(OpenAccountsPayableForm);

            AccountsReceivableCommand = new RelayCommand(OpenAccountsReceivableForm);

            InventoryCommand = new RelayCommand(OpenInventoryForm);

            WarehouseCommand = new RelayCommand(OpenWarehouseForm);

            ManufacturingCommand = new RelayCommand(OpenManufacturingForm);

            PointofSaleCommand = new RelayCommand(OpenPointofSaleForm);

            BusinessCommand = new RelayCommand(OpenBusinessForm);

            SMSCommand = new RelayCommand(OpenSMSForm);

            FixedAssetsCommand = new RelayCommand(OpenFixedAssetsForm);

            SummaryCommand = new RelayCommand(OpenSummaryForm);

            ControlPanelCommand = new RelayCommand(OpenControlPanelForm);

            HelpCommand = new RelayCommand(OpenHelpForm);

            MyWorkspaceCommand = new RelayCommand(OpenMyWorkspaceForm);

            MyAccountCommand = new RelayCommand(MyAccountClick);

            MainSectionDashboardCommand = new RelayCommand(OpenMainSectionDashboard);

            APDashboardCommand = new RelayCommand(OpenAPDashboard);

            ARDashboardCommand = new RelayCommand(OpenARDashboard);

            InventoryDashboardCommand = new RelayCommand(OpenInventoryDashboard);

            WarehouseDashboardCommand = new RelayCommand(OpenWarehouseDashboard);

            BusinessDashboardCommand = new RelayCommand(OpenBusinessDashboard);

            CRMDashboardCommand = new RelayCommand(OpenCRMDashboard);

            NewDashboardCommand = new RelayCommand(OpneNewDashboard);

            WorkshopCommand = new RelayCommand(OpenWorkshopForm);

            FavouriteMenuCommand = new RelayCommand<FavouriteMenu>(OpenFavouriteFom);

            TaskListCommand = new RelayCommand(OpenTaskList);

            OpenAboutCommand = new RelayCommand(OpenAboutScreen);

            // SetLandingPageTitle, LoadSessionDate and GetSupportedDetails are async void. Each
            // runs synchronously up to its first await and resumes later, so the constructor
            // returns before DB, MaxSessionDate and IsSupported hold their final values.
            SetLandingPageTitle();

            // Fills the footer and, through CheckLicenseExpiry, the licence banner, both
            // synchronously.
            SetFooter();

            LoadSessionDate();

            // Makes My Workspace the highlighted tab at start-up. No event is raised, so this does
            // not open the workspace window.
            IsMyWorkspaceSelected = true;

            GetSupportedDetails();
        }

        #endregion
        #region  Methods()

        /// <summary>
        /// Fills the footer. Server starts as the active server's location from clServerSet and is
        /// replaced by the POS terminal's ServerName when running as a terminal. It ends with the
        /// licence check, so the expiry banner is ready once the constructor returns.
        /// </summary>
        private void SetFooter()
        {
            CoName = mSysVariables.PL_CurrentCompanyName;
            UserName = CommonProperties.PL_oCurrentUser.Name;

            RegCoName = mSysVariables.PL_RegisteredCompanyName;
            // Each '&' is doubled, so "A & B" becomes "A && B"; doubling is the escape for
            // controls that treat a single '&' as a mnemonic prefix, so the text shows with one
            // literal ampersand.
            RegCoName = RegCoName.Replace("&", "&&");

            clServerSet svrSet = new clServerSet(clServerSet.PalladiumApplication.Palladium);

            Server = svrSet.ActiveServer.ServerLocation;

            // Terminals show the server name from the POS terminal setup rather than the active
            // server's location.
            if (SystemVariables.IsTerminal)
            {
                TerminalSetupEntity mWTerminalInfo = CommonFunction.POSTerminalSetupDT();

                Server = mWTerminalInfo.ServerName;
            }

            CheckLicenseExpiry();
        }

        /// <summary>
        /// Reads the first cell of the first row as the licence expiry date and counts whole days
        /// from today. It is called only from SetFooter.
        /// </summary>
        private void CheckLicenseExpiry()
        {
            try
            {
                clProdSet getExpirationDate = new clProdSet(clProdSet.PalladiumApplication.Palladium);
                DataTable expirationDataTable = getExpirationDate.GetExpirationDate();

                if (expirationDataTable != null && expirationDataTable.Rows.Count > 0)
                {
                    DateTime expirationDate = Convert.ToDateTime(expirationDataTable.Rows[0][0]);
                    // Both sides are midnight dates, so the difference is whole days: expiry
                    // tomorrow gives 1, today gives 0, and yesterday gives -1.
                    int expirationDaysCount = (expirationDate.Date - DateTime.Today).Days;
                    // The window is 0 to 15 inclusive. For example, 10 days gives "Product Key
                    // Expiring in 10 Days", 1 gives "... 1 Day", and 0 gives "... 0 Days"; 16 or
                    // -1 hide the banner. A null or empty table skips both branches and leaves the
                    // banner as it was.
                    if (expirationDaysCount <= 15 && expirationDaysCount >= 0)
                    {
                        IsProductKeyExpiredMessageVisible = true;
                        ProductKeyExpiredMessage = string.Format("Product Key Expiring in {0} Day{1}", expirationDaysCount, expirationDaysCount == 1 ? "" : "s");
                    }
                    else
                    {
                        IsProductKeyExpiredMessageVisible = false;
                        ProductKeyExpiredMessage = string.Empty;
                    }
                }
            }
            catch (Exception)
            {
                // Any failure, such as a cell that cannot convert to a date or an error in
                // clProdSet, hides the banner instead of reporting an error.
                IsProductKeyExpiredMessageVisible = false;
                ProductKeyExpiredMessage = string.Empty;
            }
        }

        /// <summary>
        /// Sets the window title and the DB footer value. Any exception, including one from the
        /// awaited database-name lookup, is shown through ErrorDialog, and the title keeps whatever
        /// was set before the failure.
        /// </summary>
        private async void SetLandingPageTitle()
        {
            try
            {
                // Checks whether the current Windows identity is in the built-in Administrators
                // role. Under UAC this is true only for an elevated process.
                if (new System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent()).IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator))
                    LandingPageTitle = SystemVariables.ApplicationProductName + " (Administrator Mode)";
                else
                    LandingPageTitle = SystemVariables.ApplicationProductName;

                CompanyUsersDB oConnect = new CompanyUsersDB();
                string CurrentDB = await oConnect.GetDatabaseName();
                // The first "paldb".Length = 5 characters are dropped without checking that they
                // match, so "paldbDemo" shows as "Demo". A name shorter than five characters makes
                // Substring throw, and the catch shows that error.
                int LenPrefix = "paldb".Length;
                DB = CurrentDB.Substring(LenPrefix, CurrentDB.Length - LenPrefix);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Re-reads the user's rights and the active server settings into the visibility
        /// properties. An empty or null MachineName is replaced by the one LandingPageDB reports
        /// before the comparison.
        /// </summary>
        public async void RefreshForm(string MachineName = "")
        {
            try
            {
                if (string.IsNullOrEmpty(MachineName))
                {
                    MachineName = await new LandingPageDB().GetMachineName();
                }

                // string.Compare here is case-sensitive and culture-aware, so "PC01" and "pc01"
                // count as different machines and leave the server option hidden.
                if (string.Compare(Environment.MachineName, MachineName) == 0)
                {
                    _isSQLServerRunningLocally = true;
                }
                else
                {
                    _isSQLServerRunningLocally = false;
                }

                IsServerOptionVisible = _isSQLServerRunningLocally;

                // Visibility and enablement come from different sources: the location of the
                // server versus the user's CoFileHandling right.
                IsServerOptionEnabled = CommonProperties.PL_oCurrentUser.CoFileHandling;

                OpenMenuContent = SystemVariables.PL_NameOpen;

                if (CommonProperties.PL_oCurrentUser.HasAnyDashboards)
                {
                    IsDashboardVisible = true;
                }
                else
                {
                    IsDashboardVisible = false;
                }

                // These eight assignments feed IsFavoriteVisible and the individual shortcut
                // buttons; each copies one right of the current user.
                IsCashbookVisible = CommonProperties.PL_oCurrentUser.CashBook;

                IsGLRecPayJournalVisible = CommonProperties.PL_oCurrentUser.RecPayJournal;

                IsGLJourEntVisible = CommonProperties.PL_oCurrentUser.Journal;

                IsAPPurchaseInvoicesVisible = CommonProperties.PL_oCurrentUser.APPurchaseInvoices;

                IsAPPaymentsVisible = CommonProperties.PL_oCurrentUser.APPayments;

                IsARSalesInvoicesVisible = CommonProperties.PL_oCurrentUser.ARSalesInvoices;

                IsARReceiptsVisible = CommonProperties.PL_oCurrentUser.ARReceipts;

                IsPOSCashierVisible = CommonProperties.PL_oCurrentUser.POSCashier;

                // IsFavoriteVisible has no setter, so its binding is refreshed here, after all
                // eight source flags are in place.
                RaisePropertyChanged(() => IsFavoriteVisible);

                clServerSet svrSet = new clServerSet(clServerSet.PalladiumApplication.Palladium);
                // Overwrites the global VPN flag, including any value seeded by the constructor,
                // from the active server before the two refresh buttons are derived from it.
                mSysVariables.PL_VPNModeOn = svrSet.ActiveServer.VPNMode;

                IsVPNRefreshVisible = mSysVariables.PL_VPNModeOn;

                IsRefreshVisible = !mSysVariables.PL_VPNModeOn;

                IsSwitchCompanyVisible = true;
            }
            catch (Exception)
            {
                // Any failure only clears the local-server field. Properties already set before
                // the failing line keep their new values, and IsServerOptionVisible is not updated
                // to match the cleared field.
                _isSQLServerRunningLocally = false;
            }

        }

        /// <summary>
        /// Needs no permission; it highlights My Workspace and raises EventOpenMainForm with
        /// frmPalladWorkspace whenever a subscriber exists.
        /// </summary>
        public void OpenMyWorkspaceForm()
        {
            try
            {
                IsMyWorkspaceSelected = true;

                // The chained assignment stores false into each property from right to left. Every
                // tab flag except the one just chosen appears in the chain, so that flag stays
                // true.
                IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                // The event is raised only when a subscriber exists; without one, the command just
                // moves the highlight.
                if (EventOpenMainForm != null)
                {
                    EventOpenMainForm(MainForm.frmPalladWorkspace);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Help, like My Workspace, opens with no rights check.
        /// </summary>
        private void OpenHelpForm()
        {
            try
            {
                IsHelpSelected = true;

                IsMyWorkspaceSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;
                if (EventOpenMainForm != null)
                {
                    EventOpenMainForm(MainForm.frmPalladiumHelp);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Any one of CompanyAdmin, CompanySetup or CoFileHandling opens the control panel; a user
        /// with none of them gets the permission form. In this and every module handler, the tab is
        /// highlighted before the rights check, so a denied user still sees it selected.
        /// </summary>
        private void OpenControlPanelForm()
        {
            try
            {
                IsCPSelected = true;

                IsHelpSelected = IsMyWorkspaceSelected = IsWorkshopSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.CompanyAdmin || CommonProperties.PL_oCurrentUser.CompanySetup || CommonProperties.PL_oCurrentUser.CoFileHandling)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_ControlPanel);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Among the module-tab handlers, this is the one that checks UserIsTerminated first. When
        /// that returns true, no flag changes and nothing opens; otherwise MainSummary decides
        /// between the summary window and the permission form.
        /// </summary>
        private void OpenSummaryForm()
        {
            try
            {
                if (UserIsTerminated())
                {
                    return;
                }

                IsSummarySelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.MainSummary )
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Summary);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Either fixed-asset transaction rights or fixed-asset report rights open the window.
        /// </summary>
        private void OpenFixedAssetsForm()
        {
            try
            {
                IsFASelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyFixedAssets || CommonProperties.PL_oCurrentUser.HasAnyFixedAssetsReports )
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_FixedAssets);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Either SMS rights or SMS report rights open the window.
        /// </summary>
        private void OpenSMSForm()
        {
            try
            {
                IsSMSSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnySMS || CommonProperties.PL_oCurrentUser.HasAnySMSReports )
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_SMS);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Besides module and report rights, the matching dashboard right also opens the module
        /// window. The same holds for the Warehouse, Inventory, Receivables and Payables handlers.
        /// </summary>
        private void OpenBusinessForm()
        {
            try
            {
                IsBusinessSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyBus || CommonProperties.PL_oCurrentUser.HasAnyBusinessReports ||
                    CommonProperties.PL_oCurrentUser.DashBusiness)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Business);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Grants entry with any POS or POS report right. Unlike the POS Cashier favourite, it does
        /// not refuse entry when other windows are open.
        /// </summary>
        public void OpenPointofSaleForm()
        {
            try
            {
                IsPOSSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyPOS || CommonProperties.PL_oCurrentUser.HasAnyPOSReports)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_PointOfSale);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Either workshop rights or workshop report rights open the window.
        /// </summary>
        private void OpenWorkshopForm()
        {
            try
            {
                IsWorkshopSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyWS || CommonProperties.PL_oCurrentUser.HasAnyWorkshopReports)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Workshop);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Either manufacturing rights or manufacturing report rights open the window.
        /// </summary>
        private void OpenManufacturingForm()
        {
            try
            {
                IsManufacturingSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyManufacturing  || CommonProperties.PL_oCurrentUser.HasAnyManufacturingReports)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Manufacturing);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// DashWarehouse alone is enough to open the Warehouse module window as well as its
        /// dashboard.
        /// </summary>
        private void OpenWarehouseForm()
        {
            try
            {
                IsWarehouseSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsInvSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyWarehouse || CommonProperties.PL_oCurrentUser.HasAnyWarehouseReports ||
                    CommonProperties.PL_oCurrentUser.DashWarehouse)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Warehouse);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Inventory opens with module, report or DashInventory rights.
        /// </summary>
        private void OpenInventoryForm()
        {
            try
            {
                IsInvSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsARSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyInv || CommonProperties.PL_oCurrentUser.HasAnyInventoryReports ||
                    CommonProperties.PL_oCurrentUser.DashInventory)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_Inv);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Receivables opens with module, report or DashAR rights.
        /// </summary>
        private void OpenAccountsReceivableForm()
        {
            try
            {
                IsARSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsAPSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyAR || CommonProperties.PL_oCurrentUser.HasAnyReceivablesReports
                    || CommonProperties.PL_oCurrentUser.DashAR)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_AR);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Payables opens with module, report or DashAccountsPayable rights.
        /// </summary>
        private void OpenAccountsPayableForm()
        {
            try
            {
                IsAPSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsGLSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyAP || CommonProperties.PL_oCurrentUser.HasAnyPayablesReports
                    || CommonProperties.PL_oCurrentUser.DashAccountsPayable)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_AP);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// The ledger opens with general GL rights or either of the two GL report groups; no
        /// dashboard right is part of this test.
        /// </summary>
        private void OpenGeneralLedgerForm()
        {
            try
            {
                IsGLSelected = true;

                IsMyWorkspaceSelected = IsHelpSelected = IsWorkshopSelected = IsCPSelected = IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsARSelected = IsAPSelected = false;

                if (CommonProperties.PL_oCurrentUser.HasAnyGL || CommonProperties.PL_oCurrentUser.HasAnyGLLedgerReports || CommonProperties.PL_oCurrentUser.HasAnyGLCenterReports)
                {
                    if (EventOpenMainForm != null)
                    {
                        EventOpenMainForm(MainForm.frmMain_GL);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Called from the constructor. The minimum, SessionDate and SelectedSessionDate are set
        /// synchronously; MaxSessionDate is set only after the database answers whether future
        /// session dates are allowed.
        /// </summary>
        private async void LoadSessionDate()
        {
            MinSessionDate = mSysVariables.dteEarliestAllowed;
            SessionDate = mSysVariables.dteSessionDate;
            SelectedSessionDate = mSysVariables.dteSessionDate;

            _isAllowSessionInFuture = await new LandingPageDB().CheckSessionDateInFuture();
            // Without future dates, the upper bound is the current session date itself; with them,
            // it is the current year end. OpenCalendar differs by also letting the bound reach
            // today.
            if (!_isAllowSessionInFuture)
            {
                MaxSessionDate = mSysVariables.dteSessionDate;
            }
            else
            {
                MaxSessionDate = mSysVariables.dteCurrentYearEnds;
            }
        }

        /// <summary>
        /// Commits the calendar pick. SessionDate always takes the selected date, but the global
        /// session date changes and the SessionDateChanged notice appears only when the pick
        /// differs from mSysVariables.dteSessionDate. Picking the same date just closes the
        /// calendar.
        /// </summary>
        private void ChangeSessionDate()
        {
            try
            {
                DateTime SelectedSessionDt = SelectedSessionDate;
                SessionDate = SelectedSessionDate;

                if (DateTime.Compare(mSysVariables.dteSessionDate, SelectedSessionDate) != 0)
                {
                    mSysVariables.dteSessionDate = SelectedSessionDate;

                    MessageBox.Show(SystemVariables.SessionDateChanged, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                }

                // The guard skips a redundant notification when the calendar is already closed.
                if (IsCalendarOpen)
                {
                    IsCalendarOpen = false;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Programmatic variant with no message box and no change to the calendar state. Both
        /// SessionDate and the global date update only when the new date differs from the global
        /// one; SelectedSessionDate is left untouched.
        /// </summary>
        public void ChangeSessionDate(DateTime sessiondate)
        {
            try
            {
                if (DateTime.Compare(mSysVariables.dteSessionDate, sessiondate) != 0)
                {
                    SessionDate = sessiondate;
                    mSysVariables.dteSessionDate = sessiondate;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Refuses to open for a terminated session. Otherwise the popup opens at once and
        /// MaxSessionDate is recalculated after the awaited database check, so the bound can change
        /// while the calendar is already visible.
        /// </summary>
        private async void OpenCalendar()
        {
            try
            {
                if (UserIsTerminated())
                {
                    return;
                }

                IsCalendarOpen = true;
                MinSessionDate = mSysVariables.dteEarliestAllowed;
                _isAllowSessionInFuture = await new LandingPageDB().CheckSessionDateInFuture();
                // Without future dates, the bound is the later of today and the current session
                // date. A session date three days ago gives today; a session date already past
                // today keeps that date.
                if (!_isAllowSessionInFuture)
                {
                    if (DateTime.Today > mSysVariables.dteSessionDate)
                    {
                        MaxSessionDate = DateTime.Today;
                    }
                    else
                    {
                        MaxSessionDate = mSysVariables.dteSessionDate;
                    }
                }
                else
                {
                    MaxSessionDate = mSysVariables.dteCurrentYearEnds;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Lets the user edit their own name, mobile number, email and password. A terminated
        /// session or the built-in default user is refused before any dialog appears.
        /// </summary>
        public async void MyAccountClick()
        {
            if (UserIsTerminated())
            {
                return;
            }

            if (CommonProperties.PL_oCurrentUser.IsDefaultUser)
            {
                MessageBox.Show(ExceptionMessage.DefaultAdminUserException, SystemVariables.ApplicationProductName);
                return;
            }
            userEditViewModel = new UserEditViewModel();
            // The user name is passed read-only, and a null or empty cell number becomes an empty
            // string for the dialog.
            userEditViewModel.UserName = CommonProperties.PL_oCurrentUser.UserName;
            userEditViewModel.IsUsernameReadOnly = true;
            userEditViewModel.Name = CommonProperties.PL_oCurrentUser.Name;
            userEditViewModel.Mobile = string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.CellNumber)
                                                    ? string.Empty
                                                    : CommonProperties.PL_oCurrentUser.CellNumber;
            userEditViewModel.EmailID = CommonProperties.PL_oCurrentUser.Email;
            if (EventOpenUserEdit != null)
            {
                // The subscriber's return value decides: true saves the edits and false discards
                // them. With no subscriber, nothing happens.
                if (EventOpenUserEdit(userEditViewModel))
                {
                    UserDB oUsersDB = new UserDB();
                    UserEntity oUser = new UserEntity();
                    oUser.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    // These chained assignments update the in-memory current user at the same time
                    // as the entity, so CommonProperties.PL_oCurrentUser reflects the edits even
                    // when the database write below is skipped.
                    oUser.Name = CommonProperties.PL_oCurrentUser.Name = userEditViewModel.Name;
                    oUser.CellNumber = CommonProperties.PL_oCurrentUser.CellNumber = userEditViewModel.Mobile;
                    oUser.Email = CommonProperties.PL_oCurrentUser.Email = userEditViewModel.EmailID;
                    // If all three password boxes are blank, the stored hash is kept. Otherwise
                    // the new password text is compared with the stored hash string: when they
                    // differ, the text is hashed with EncryptPassword and stored both in memory
                    // and on the entity; when equal, the stored hash is kept.
                    if (string.IsNullOrWhiteSpace(userEditViewModel.CurrentPassword)
                        && string.IsNullOrWhiteSpace(userEditViewModel.Password)
                        && (string.IsNullOrWhiteSpace(userEditViewModel.PasswordAgain)))
                    {
                        oUser.Password = CommonProperties.PL_oCurrentUser.ReadHashedPassword;
                    }
                    else if (!userEditViewModel.Password.Equals(CommonProperties.PL_oCurrentUser.ReadHashedPassword))
                    {
                        oUser.Password = CommonProperties.PL_oCurrentUser.ReadHashedPassword =
                                                                                EncryptPassword(userEditViewModel.Password);
                    }
                    else
                    {
                        oUser.Password = CommonProperties.PL_oCurrentUser.ReadHashedPassword;
                    }

                    // Only users flagged IsInDatabase are written back; for the others, the edits
                    // live in memory only.
                    if (CommonProperties.PL_oCurrentUser.IsInDatabase)
                    {
                        await oUsersDB.UpdateUserEditData(oUser);
                    }
                }
            }
        }

        /// <summary>
        /// Hashes rather than encrypts. The password is encoded as UTF-16 little-endian, hashed
        /// with SHA-384 to 48 bytes, and returned as Base64, which for 48 bytes is always 64
        /// characters with no padding. Equal passwords always give equal strings, and a null
        /// password throws from GetBytes.
        /// </summary>
        public string EncryptPassword(string password)
        {
            var unicodeEncoding = new UnicodeEncoding();
            var message = unicodeEncoding.GetBytes(password);
            var sha = new SHA384Managed();
            var hashVal = sha.ComputeHash(message);
            var passw = Convert.ToBase64String(hashVal);
            return passw;
        }

        /// <summary>
        /// After the session check, clears every tab flag except IsWorkshopSelected, including My
        /// Workspace, so no tab shows selected. DashMain then decides between
        /// EventOpenMainSectionDashboard and the permission form.
        /// </summary>
        public void OpenMainSectionDashboard()
        {
            try
            {
                if (UserIsTerminated())
                {
                    return;
                }
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;

                if (CommonProperties.PL_oCurrentUser.DashMain)
                {
                    if (EventOpenMainSectionDashboard != null)
                    {
                        EventOpenMainSectionDashboard();
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Has no session check, unlike the main and CRM dashboards. DashAccountsPayable routes to
        /// EventOpenDashboardForm with frmMain_AP, the same value the payables tab sends to
        /// EventOpenMainForm.
        /// </summary>
        private void OpenAPDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;
                if (CommonProperties.PL_oCurrentUser.DashAccountsPayable)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_AP);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// DashAR alone gates the receivables dashboard, with no session check.
        /// </summary>
        private void OpenARDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;
                if (CommonProperties.PL_oCurrentUser.DashAR)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_AR);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// DashInventory alone gates the inventory dashboard, with no session check.
        /// </summary>
        private void OpenInventoryDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;
                if (CommonProperties.PL_oCurrentUser.DashInventory)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_Inv);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// DashBusiness alone gates the business dashboard, with no session check.
        /// </summary>
        private void OpenBusinessDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;

                if (CommonProperties.PL_oCurrentUser.DashBusiness)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_Business);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Reads the session row stored for the current user name. It returns true, after a
        /// warning, when that row's SessionID differs from SystemVariables.UserSessionID. An
        /// offline terminal skips the check and returns false. Any exception, including a missing
        /// POS server connection string, is shown and also returns true, so callers abort.
        /// </summary>
        public bool UserIsTerminated()
        {
            try
            {
                UserEntity usEntity;
                // Starts as Guid.Empty. If no session row is found it stays empty, so the user
                // counts as terminated unless UserSessionID is Guid.Empty as well.
                Guid guid = new Guid();

                // The outer condition holds for non-terminals and for online terminals; only an
                // offline terminal reaches the final else.
                if (SystemVariables.IsTerminal == false || (SystemVariables.IsTerminal && CommonFunctions.CheckNet()))
                {
                    if (SystemVariables.IsTerminal && CommonFunctions.CheckNet())
                    {
                        // Online terminals query the POS server through a CommonAccessDB built on
                        // that connection string, not the shared _commonAccessDB.
                        string strCon = CommonFunction.POSServerConnectionString();
                        if (string.IsNullOrEmpty(strCon))
                            throw new Exception(ExceptionMessage._233_2_40SQLMessage);

                        CommonAccessDB commonAccessDB = new CommonAccessDB(strCon);
                         usEntity = commonAccessDB.GetUserSessionListByUserName(CommonProperties.PL_oCurrentUser.UserName);

                        if (usEntity != null)
                        {
                            string UserName = usEntity.UserName;
                            guid = usEntity.SessionID;
                        }

                        if (guid != SystemVariables.UserSessionID)
                        {
                            MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                            return true;
                        }
                        return false;
                    }
                    else
                    {
                         // Non-terminals use the instance created in the constructor on the
                         // default connection.
                         usEntity = _commonAccessDB.GetUserSessionListByUserName(CommonProperties.PL_oCurrentUser.UserName);

                        if (usEntity != null)
                        {
                            string UserName = usEntity.UserName;
                            guid = usEntity.SessionID;
                        }

                        if (guid != SystemVariables.UserSessionID)
                        {
                            MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                            return true;
                        }
                        return false;
                    }
                }
                else
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return true;
            }
        }

        /// <summary>
        /// Like the main dashboard, this checks the session first; DashCRM then decides between the
        /// CRM dashboard and the permission form.
        /// </summary>
        private void OpenCRMDashboard()
        {
            try
            {
                if (UserIsTerminated())
                {
                    return;
                }
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;

                if (CommonProperties.PL_oCurrentUser.DashCRM)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_CRM);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Opening the dashboard designer requires DashManage; the event it raises takes no
        /// arguments.
        /// </summary>
        private void OpneNewDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;

                if (CommonProperties.PL_oCurrentUser.DashManage)
                {
                    if (EventOpenCreateNewDashboard != null)
                    {
                        EventOpenCreateNewDashboard();
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// DashWarehouse gates the warehouse dashboard, with no session check.
        /// </summary>
        private void OpenWarehouseDashboard()
        {
            try
            {
                IsCPSelected = IsHelpSelected = false;
                IsSummarySelected = IsFASelected = IsSMSSelected = IsBusinessSelected = IsPOSSelected = IsManufacturingSelected = IsWarehouseSelected = IsInvSelected = IsGLSelected = IsARSelected = IsAPSelected = false;
                IsMyWorkspaceSelected = false;

                if (CommonProperties.PL_oCurrentUser.DashWarehouse)
                {
                    if (EventOpenDashboardForm != null)
                    {
                        EventOpenDashboardForm(MainForm.frmMain_Warehouse);
                    }
                }
                else
                {
                    if (EventOpenForm != null)
                    {
                        EventOpenForm("frmMain_Permission");
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Shutdown sequence: show a progress dialog, pump WinForms messages so it paints, save
        /// user settings, and raise CloseForm, ignoring any error from the first three steps. Next
        /// it closes other windows and may ask the PalladiumWindowsClosed question, where No raises
        /// CloseForm again. The last finally calls Environment.Exit(0) whenever a WPF Application
        /// exists, so the process ends whichever answer is given.
        /// </summary>
        public void CloseMainForm()
        {
            try
            {
                var progress = new Palladium.CustomControls.ProgressDialog();
                
                progress.SetStaus("Saving Settings, Please Wait...");
                progress.Show();
                // DoEvents processes pending messages so the progress dialog can draw before the
                // synchronous settings save blocks the thread.
                System.Windows.Forms.Application.DoEvents();

                mSysVariables.PL_UserSettings.SaveSettingsOnAppClose();
            }
            catch { }
            finally
            {
                if (CloseForm != null)
                {
                    CloseForm();
                }
            }

            try
            {
                CloseAllForms();
                // OpenFormsCount leaves out windows named LandingPage and the listed module
                // windows, so 1 means exactly one other counted top-level window remains after
                // CloseAllForms. A counting failure returns 100 and skips the question.
                if (OpenFormsCount() == 1)
                {//There is only landing page left
                    MessageBoxResult result = MessageBox.Show(SystemVariables.PalladiumWindowsClosed,
                        SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo,
                        MessageBoxImage.Question);

                    if (result == MessageBoxResult.No)
                    {
                        if (CloseForm != null)
                        {
                            CloseForm();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                try
                {
                    // Ends the process with exit code 0 after everything above; any exception from
                    // this call is swallowed.
                    if (Application.Current != null)
                    {
                        Environment.Exit(0);
                    }
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// Counts top-level windows (Parent null) whose Name is neither LandingPage nor one of the
        /// listed module names. The loop stops at index 1, so the window at index 0 is never
        /// examined. On any exception it returns 100, which callers comparing against 0 or 1 treat
        /// as other windows being open.
        /// </summary>
        public int OpenFormsCount()
        {
            try
            {
                int count = 0;
                for (int i = Application.Current.Windows.Count - 1; i > 0; i--)
                {
                    // Name comparisons are exact and case-sensitive, so a window with an empty
                    // Name is counted.
                    if (!Application.Current.Windows[i].Name.Equals("LandingPage") &&
                        Application.Current.Windows[i].Parent == null &&
                        !Application.Current.Windows[i].Name.Equals("AccountsPayable") &&
                        !Application.Current.Windows[i].Name.Equals("AccountsReceivable") &&
                        !Application.Current.Windows[i].Name.Equals("Business") &&
                        !Application.Current.Windows[i].Name.Equals("ControlPanel") &&
                        !Application.Current.Windows[i].Name.Equals("Help") &&
                        !Application.Current.Windows[i].Name.Equals("MainHome") &&
                        !Application.Current.Windows[i].Name.Equals("Inventory") &&
                        !Application.Current.Windows[i].Name.Equals("GeneralLedger") &&
                        !Application.Current.Windows[i].Name.Equals("PointofSale") &&
                        !Application.Current.Windows[i].Name.Equals("SMS") &&
                        !Application.Current.Windows[i].Name.Equals("MainSummary") &&
                        !Application.Current.Windows[i].Name.Equals("Warehouse") &&
                        !Application.Current.Windows[i].Name.Equals("FixedAssets") &&
                        !Application.Current.Windows[i].Name.Equals("Manufacturing") )
                    {
                        count++;
                    }
                }

                return count;
            }
            catch
            {
                return 100;
            }
        }

        /// <summary>
        /// Closes windows from the last index down to 1, skipping any named LandingPage or
        /// MainHome; index 0 is never visited. Walking backwards means a window that leaves the
        /// collection does not shift the windows still to be visited.
        /// </summary>
        public void CloseAllForms()
        {
            try
            {
                if (Application.Current == null)
                    return;
                
                for (int i = Application.Current.Windows.Count - 1; i > 0; i--)
                {
                    // The per-window try lets the loop continue when one window fails to close.
                    try
                    {
                        string s = Application.Current.Windows[i].Name;

                        if (! s.Equals("LandingPage") && !s.Equals("MainHome") && ! s.Equals("LandingPage") )
                        Application.Current.Windows[i].Close();
                        
                    }
                    catch (Exception ex)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes this login's session row, then resets UserSessionID to Guid.Empty and blanks
        /// InstallKey. If the delete throws, the lines after the await are skipped, so both globals
        /// keep their values and the error is shown.
        /// </summary>
        public async void DeleteUserSession()
        {
            try
            {
                await new CompanyUsersDB().DeleteUserSession(SystemVariables.UserSessionID);
                SystemVariables.UserSessionID = Guid.Empty;
                SystemVariables.InstallKey = "";
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Switches the company database between single-user and multi-user access, tracked in
        /// _isCompanyIsExclusiveMode. With askUser, the user must answer Yes to
        /// ExclusiveModePreventOtherUsers when turning it on, or to ReleaseExclusiveMode when
        /// turning it off; any other answer returns with no change.
        /// </summary>
        public async void ToggleExclusiveMode(bool askUser)
        {
            try
            {
                if (askUser)
                {
                    if (!_isCompanyIsExclusiveMode)
                    {
                        var result = MessageBox.Show(SystemVariables.ExclusiveModePreventOtherUsers,
                            SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo,
                            MessageBoxImage.Question);

                        if (result != MessageBoxResult.Yes)
                            return;
                    }
                    else
                    {
                        var result = MessageBox.Show(SystemVariables.ReleaseExclusiveMode,
                            SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo,
                            MessageBoxImage.Question);

                        if (result != MessageBoxResult.Yes)
                            return;
                    }
                }
                string CurrentDB = await new CompanyUsersDB().GetDatabaseName();
                if (!_isCompanyIsExclusiveMode)
                {
                    // set single user
                    using (var business = new SqlConnection(GetConnectionString()))
                    {
                        business.Open();
                        // SINGLE_USER WITH ROLLBACK IMMEDIATE rolls back open transactions on
                        // other connections and disconnects them, so the switch takes effect at
                        // once. The name is bracket-quoted with any ']' doubled, so a name "a]b"
                        // becomes "[a]]b]".
                        string query = "ALTER DATABASE [" + CurrentDB.Replace("]", "]]") + "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE";

                        var sComm = new SqlCommand(query, business);
                        sComm.CommandType = CommandType.Text;
                        sComm.CommandText = query;
                        sComm.ExecuteNonQuery();

                        business.Close();
                    }

                    // The flag flips only after ExecuteNonQuery returns, so a failed ALTER leaves
                    // it as it was.
                    _isCompanyIsExclusiveMode = true;
                }
                else
                {
                    using (var business = new SqlConnection(GetConnectionString()))
                    {
                        business.Open();
                        // MULTI_USER opens the database to other connections again.
                        string query = "ALTER DATABASE [" + CurrentDB.Replace("]", "]]") + "] SET MULTI_USER";

                        var sComm = new SqlCommand(query, business);
                        sComm.CommandType = CommandType.Text;
                        sComm.CommandText = query;
                        sComm.ExecuteNonQuery();

                        business.Close();
                    }

                    _isCompanyIsExclusiveMode = false;
                }
            }
            catch (Exception ex)
            {
                // Every failure, from the name lookup through the ALTER, shows the same
                // UnableExclusiveMode warning without the exception detail, and the flag is
                // unchanged.
                MessageBox.Show(SystemVariables.UnableExclusiveMode,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButton.OK,
                    MessageBoxImage.Warning);
            }
        }

        /// <summary>
        /// Opens one favourite shortcut. After the session check, IsPOSOnline(false) moves an
        /// online terminal to the POS server connection and closes other windows; its return value
        /// is ignored. Each case re-checks the right that drives the shortcut's visibility and
        /// returns silently if it is missing. A FavouriteMenu value with no case does nothing.
        /// </summary>
        private void OpenFavouriteFom(FavouriteMenu favouriteMenu)
        {
            try
            {
                if (UserIsTerminated())
                {
                    return;
                }

                IsPOSOnline(false);

                switch (favouriteMenu)
                {
                    case FavouriteMenu.Cashbook:
                        if (!CommonProperties.PL_oCurrentUser.CashBook)
                            return;

                        // WinForms forms are found by type name through
                        // CommonFunction.GetPalladiumWinForm and built with their parameterless
                        // constructor. A null type skips the case silently, and Show is modeless,
                        // so each click opens a new instance.
                        Type cashbookWinform = CommonFunction.GetPalladiumWinForm("frmCashBook");
                        if (cashbookWinform != null)
                        {
                            System.Windows.Forms.Form dtPed = (System.Windows.Forms.Form)Activator.CreateInstance(cashbookWinform);
                            dtPed.TopLevel = true;
                            dtPed.Show();
                        }
                        break;
                    case FavouriteMenu.RecPayJournal:
                        if (!CommonProperties.PL_oCurrentUser.RecPayJournal)
                            return;

                        Type GLCBBCbt = CommonFunction.GetPalladiumWinForm("frmCashBookBatch");
                        if (GLCBBCbt != null)
                        {
                            System.Windows.Forms.Form glCbBc = (System.Windows.Forms.Form)Activator.CreateInstance(GLCBBCbt);
                            glCbBc.TopLevel = true;
                            glCbBc.Show();
                        }
                        break;
                    case FavouriteMenu.Journal:
                        if (!CommonProperties.PL_oCurrentUser.Journal)
                            return;

                        Type winformType = CommonFunction.GetPalladiumWinForm("frmJournalEntry");
                        if (winformType != null)
                        {
                            System.Windows.Forms.Form journalEntryForm = (System.Windows.Forms.Form)Activator.CreateInstance(winformType);
                            journalEntryForm.TopLevel = true;
                            journalEntryForm.Show();
                        }
                        break;
                    case FavouriteMenu.AP_Inv:
                        if (!CommonProperties.PL_oCurrentUser.APPurchaseInvoices)
                            return;

                        // Purchase invoices open through a method looked up by exact name on
                        // clWPFOptions; if GetMethod finds no such public method, it returns null
                        // and nothing opens.
                        Type winformWrapperType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (winformWrapperType != null)
                        {
                            object obj = Activator.CreateInstance(winformWrapperType);
                            MethodInfo mi = winformWrapperType.GetMethod("OpenPurchase");
                            if (mi != null)
                            {
                                mi.Invoke(obj, null);
                            }
                        }
                        break;
                    case FavouriteMenu.AP_Pmt:
                        if (!CommonProperties.PL_oCurrentUser.APPayments)
                            return;

                        Type paymentsWinform = CommonFunction.GetPalladiumWinForm("frmPayments");
                        if (paymentsWinform != null)
                        {
                            System.Windows.Forms.Form paymentsForm = (System.Windows.Forms.Form)Activator.CreateInstance(paymentsWinform);
                            paymentsForm.TopLevel = true;
                            paymentsForm.Show();
                        }
                        break;
                    case FavouriteMenu.AR_SI:
                        if (!CommonProperties.PL_oCurrentUser.ARSalesInvoices)
                            return;

                        Type winformWrapperType1 = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (winformWrapperType1 != null)
                        {
                            object obj = Activator.CreateInstance(winformWrapperType1);
                            // The lookup string must match the method name on clWPFOptions
                            // exactly, spelling included.
                            MethodInfo mi = winformWrapperType1.GetMethod("OpenSalesInvocie");
                            if (mi != null)
                            {
                                mi.Invoke(obj, null);
                            }
                        }
                        break;
                    case FavouriteMenu.AR_Rec:
                        if (!CommonProperties.PL_oCurrentUser.ARReceipts)
                            return;

                        Type receiptsWinform = CommonFunction.GetPalladiumWinForm("frmReceipts");
                        if (receiptsWinform != null)
                        {
                            System.Windows.Forms.Form receiptsForm = (System.Windows.Forms.Form)Activator.CreateInstance(receiptsWinform);
                            receiptsForm.TopLevel = true;
                            receiptsForm.Show();
                        }
                        break;
                    case FavouriteMenu.POSCashier:
                        if (!CommonProperties.PL_oCurrentUser.POSCashier)
                            return;

                        // POS Cashier refuses to open while OpenFormsCount reports any counted
                        // window, a counting failure (100) included. The
                        // InvalidUserOperationException carries NoEntryPOS and is shown by the
                        // catch below.
                        if (OpenFormsCount() > 0)
                        {
                            throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.NoEntryPOS);
                        }

                        if (EventOpenMainForm != null)
                        {
                            EventOpenMainForm(MainForm.frmMain_PointOfSale);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Opens frmTaskItem centred on the screen. Unlike the other commands, it has no session
        /// check, and exceptions from creating or showing the form are not caught here.
        /// </summary>
        private void OpenTaskList()
        {
            Type ucTaskWinform = CommonFunction.GetPalladiumWinForm("frmTaskItem");
            if (ucTaskWinform != null)
            {
                System.Windows.Forms.Form ucTaskForm = (System.Windows.Forms.Form)Activator.CreateInstance(ucTaskWinform);
                ucTaskForm.TopLevel = true;
                ucTaskForm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
                ucTaskForm.Show();
            }
        }

        /// <summary>
        /// Returns false in one case only: an offline terminal with isPOS false. For an online
        /// terminal, it points the global connection string and clWPFOptions.SetNewConnectionString
        /// at the terminal's database when isPOS is true, or at the POS server otherwise.
        /// Non-terminals, and offline terminals with isPOS true, return true with nothing changed.
        /// </summary>
        public bool IsPOSOnline(bool isPOS = false)
        {
            try
            {
                if (isPOS == false)
                {
                    if (SystemVariables.IsTerminal && !CommonFunctions.CheckNet())
                    {
                        return false;
                    }
                }

                if (SystemVariables.IsTerminal && CommonFunctions.CheckNet())
                {
                    if (isPOS == true)
                    {
                        string strCon = CommonFunction.POSTerminalConnectionString();
                        // An empty connection string throws with _233_2_40SQLMessage; the catch
                        // below rethrows it unchanged to the caller.
                        if (string.IsNullOrEmpty(strCon))
                            throw new Exception(ExceptionMessage._233_2_40SQLMessage);

                        // The global string and the WinForms side receive the same value, the
                        // latter through a reflected call that is skipped when the type or method
                        // is not found.
                        SystemVariables.PL_CurrentConnectionString = strCon;

                        Type winformWrapperType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (winformWrapperType != null)
                        {
                            object obj = Activator.CreateInstance(winformWrapperType);
                            MethodInfo mi = winformWrapperType.GetMethod("SetNewConnectionString");
                            if (mi != null)
                            {
                                mi.Invoke(obj, new object[] { strCon });
                            }
                        }
                    }
                    else
                    {
                        string strCon = CommonFunction.POSServerConnectionString();
                        if (string.IsNullOrEmpty(strCon))
                            throw new Exception(ExceptionMessage._233_2_40SQLMessage);

                        SystemVariables.PL_CurrentConnectionString = strCon;

                        Type winformWrapperType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (winformWrapperType != null)
                        {
                            object obj = Activator.CreateInstance(winformWrapperType);
                            MethodInfo mi = winformWrapperType.GetMethod("SetNewConnectionString");
                            if (mi != null)
                            {
                                mi.Invoke(obj, new object[] { strCon });
                            }
                        }
                        // Only the server branch closes other windows, after both connection
                        // strings have been switched.
                        CloseAllForms();
                    }
                }
                return true;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Raises EventOpenAboutScreen when subscribed; exceptions from the handler go to
        /// ErrorDialog.
        /// </summary>
        private void OpenAboutScreen()
        {
            try
            {
                EventOpenAboutScreen?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Looks up the registration for this install and sets IsSupported from it. The 100 ms
        /// Task.Delay yields first, so the constructor that calls it finishes before the lookup
        /// runs.
        /// </summary>
        public async void GetSupportedDetails()
        {
            try
            {
                await System.Threading.Tasks.Task.Delay(100);
                SyreRexWPF syreRexWPF = new SyreRexWPF();
                string instkey = "";
                // An empty install key becomes the literal "Evaluation Version", and dashes are
                // then removed, so "AB-CD-EF" becomes "ABCDEF". A null key throws on Length and
                // ends in the catch with IsSupported false.
                if (mSysVariables.PL_InstallKey.Length > 0)
                {
                    instkey = mSysVariables.PL_InstallKey;
                }
                else
                {
                    instkey = "Evaluation Version";
                }

                dtRegistrationDetails = syreRexWPF.GetRegisteredUserDetails(instkey.Replace("-", string.Empty));


                if (dtRegistrationDetails != null && dtRegistrationDetails.Rows.Count > 0)
                {
                    // Convert.ToBoolean on the text accepts "True" or "False" in any letter case;
                    // any other text throws and the catch sets false. A null or empty result table
                    // also gives false.
                    IsSupported = Convert.ToBoolean(dtRegistrationDetails.Rows[0]["bitSupported"].ToString());
                }
                else
                {
                    IsSupported = false;
                }

                RaisePropertyChanged("IsSupported");
            }
            catch (Exception ex)
            {
                try
                {
                    // Any failure leaves IsSupported false, and nothing is shown to the user.
                    IsSupported = false;
                }
                catch (Exception)
                {
                }
            }
        }
        #endregion
    }
}
