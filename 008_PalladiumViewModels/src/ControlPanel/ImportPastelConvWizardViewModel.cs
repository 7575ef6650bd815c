/*
 * Holds the bindable state of a multi-step import wizard: a step counter, a yes/no flag and a
 * status string for each import section, enable flags for buttons, progress-bar numbers, date
 * limits for the year, and the selected accounts and terms. Each public property wraps a private
 * auto-property of the same type and raises a change notification on every set. The notification
 * fires even when the new value equals the old one, so a bound view refreshes on any assignment.
 * Commands and events are declared as members that other code assigns or subscribes to. Four
 * database objects sit in private fields, so only this class can reach them.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight;
using Palladium.Common;
using Palladium.DataAccess;
using System.Windows.Controls;
using System.Windows.Markup;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Views;
using Microsoft.Practices.ServiceLocation;
using Newtonsoft.Json;
using Palladium.CustomControls;
using Palladium.Entities.Inventory;
using Palladium.ViewModels.Inventory;
using WinForms = System.Windows.Forms;
using System.Windows.Ink;
using Palladium.ViewModels.HelperClasses;
using Palladium.Reports;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel:BaseViewModel
    {
        #region ImportPastelConvWizardViewModel properties

        /// <summary>
        /// RelayCommand properties with public setters and no initializer, so each is null until
        /// code assigns it and a binding read before then finds nothing to execute. Each name here
        /// pairs with a section flag further down, such as GLAccountsChangedCommand with WizGLAcc
        /// and CustomersChangedCommand with WizImportCust.
        /// </summary>
        public RelayCommand GLAccountsChangedCommand { get; set; }
        public RelayCommand CustomersChangedCommand { get; set; }
        public RelayCommand VendorsChangedCommand { get; set; }
        public RelayCommand InventoryChangedCommand { get; set; }
        public RelayCommand SalesPersonsChangedCommand { get; set; }
        public RelayCommand CustomerInvoicesChangedCommand { get; set; }
        public RelayCommand VendorInvoicesChangedCommand { get; set; }
        public RelayCommand GLTransactionsChangedCommand { get; set; }

        /// <summary>
        /// Navigation, skip, cancel and import commands for the wizard pages. Like the commands
        /// above, they are null until assigned.
        /// </summary>
        public RelayCommand MasterfilesChangedCommand { get; set; }
        public RelayCommand OpenItemsChangedCommand { get; set; }
        public RelayCommand PreviousButtonClickCommand { get; set; }
        public RelayCommand NextButtonClickCommand { get; set; }
        /// <summary>
        /// SalesTaxChnagedCommand is spelled as it stands, and any binding path or assignment must
        /// use that exact name or it will not connect.
        /// </summary>
        public RelayCommand SalesTaxChnagedCommand { get; set; }
        public RelayCommand PurchaseContAccChangedCommand { get; set; }
        public RelayCommand SalesContAccChangedCommand { get; set; }
        public RelayCommand AssignASCommand { get; set; }
        public RelayCommand ImportMasterFileCommand { get; set; }
        public RelayCommand GLTransHistSelectionChangedCommand { get; set; }
        public RelayCommand YearDateValueChangedCommand { get; set; }
        public RelayCommand ImportGLHistoryCommand { get; set; }
        public RelayCommand ImportCustonerInvHistoryCommand { get; set; }
        public RelayCommand ImportVendorInvHistoryCommand { get; set; }
        public RelayCommand ImportOpenItemsCommand { get; set; }
        public RelayCommand SkipButtonClickCommand { get; set; }
        public RelayCommand CancelButtonClickCommand { get; set; }
        public RelayCommand PickAccountsCommand { get; set; }
        public RelayCommand TaxCodeChangeCommand { get; set; }
        public RelayCommand TaxPurchasesCodeChangeCommand { get; set; }
        /// <summary>
        /// Grid commands come in pairs, one named for a cell value change and one for a row or
        /// column change. Here there is a general pair and pairs for MapTaxCode, UtilitySetInv,
        /// UtilitySetService and Projects, so a new grid would follow the same two-command pattern.
        /// </summary>
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand MapTaxCodeCellValueChangedCommand { get; set; }
        public RelayCommand MapTaxCodeRowColChangeCommand { get; set; }
        public RelayCommand UtilitySetInvCellValueChangedCommand { get; set; }
        public RelayCommand UtilitySetInvRowColChangeCommand { get; set; }
        public RelayCommand UtilitySetServiceCellValueChangedCommand { get; set; }
        public RelayCommand UtilitySetServiceRowColChangeCommand { get; set; }
        public RelayCommand ProjectsCellValueChangedCommand { get; set; }
        public RelayCommand ProjectsRowColChangeCommand { get; set; }
        #region Wizard terms & codes
        /// <summary>
        /// Created when declared, so these collections are never null when first read and a bound
        /// list starts empty rather than unset. ObservableCollection raises CollectionChanged on
        /// each add, remove or clear, so contents should be changed in place; swapping the field
        /// for a new instance gives no notification here.
        /// </summary>
        private ObservableCollection<UtilityProjectsEntity> _utilityProjectsEntities = new ObservableCollection<UtilityProjectsEntity>();
        /// <summary>
        /// Has the same element type as the field above but is a separate instance, so adding to
        /// one does not change the other.
        /// </summary>
        private ObservableCollection<UtilityProjectsEntity> _utilityProjectsEntitiesList = new ObservableCollection<UtilityProjectsEntity>();
        private ObservableCollection<UtilityPervCostCodesEntity> _utilityPervCostCodesEntities = new ObservableCollection<UtilityPervCostCodesEntity>();
        /// <summary>
        /// Plain string lists built the same way, also empty rather than null at start.
        /// </summary>
        private ObservableCollection<String> _journalsList = new ObservableCollection<String>();
        private ObservableCollection<String> _taxStatusList = new ObservableCollection<String>();
        /// <summary>
        /// Starts as null, the default for string, until assigned.
        /// </summary>
        private String _wizCreateProjectsPanel;
        /// <summary>
        /// Picker and grid commands for centers, terms, inventory items and inventory services.
        /// They are null until assigned, like the commands above.
        /// </summary>
        public RelayCommand PickCenterCommand { get; set; }
        public RelayCommand PickTermsCommand { get; set; }
        public RelayCommand UtilityTermsCellValueChangedCommand { get; set; }
        public RelayCommand UtilityTermsRowColChangeCommand { get; set; }
        public RelayCommand InvItemsCellValueChangedCommand { get; set; }
        public RelayCommand InvItemsRowColChangeCommand { get; set; }
        public RelayCommand InvServicesCellValueChangedCommand { get; set; }
        public RelayCommand InvServicesRowColChangeCommand { get; set; }
        /// <summary>
        /// Selected account and terms entities start as null, so any reader must allow for no
        /// selection. The account entity type is written with its full namespace on each of these
        /// fields.
        /// </summary>
        private Palladium.Entities.UtilityAccountEntity _selectedUtilityTaxCodeAccountEntityPurchases;
        private Palladium.Entities.UtilityAccountEntity _selectedUtilityTaxCodeAccountEntitySales;
        private Palladium.Entities.UtilityAccountEntity _selectedUtilityAccountEntity;
        private Palladium.Entities.UtilityTermsEntity _selectedUtilityTermsEntity;
        private Palladium.Entities.UtilityAccountEntity _selectedUtilityAccountEntityAccountsPayable;
        private Palladium.Entities.UtilityAccountEntity _selectedUtilityAccountEntityAccountsReceivable;

        #endregion
        #endregion
        #region Events
        /// <summary>
        /// Events are null while nothing subscribes, so raising one needs a null check or a
        /// null-conditional invoke to avoid a NullReferenceException.
        /// </summary>
        public event dlgtImportPastelConv eventCloseImportPastelConv;

        public event dlgtOpenAccountPickerForm eventOpenAccountPicker;

        /// <summary>
        /// EventGetIndexOfCell and EventGetIndexOfCellMapTaxCode share the delegate type
        /// dlgtGetIndexOfCell, so one handler method with that signature can subscribe to both.
        /// </summary>
        public event dlgtGetIndexOfCell EventGetIndexOfCell;

        public event dlgtFocussedGridCell EventFocussedGridCell;

        public event dlgtGetIndexOfCell EventGetIndexOfCellMapTaxCode;

        /// <summary>
        /// The UtilitySetService and UtilitySetInv index events each have their own delegate type,
        /// unlike the pair that shares dlgtGetIndexOfCell.
        /// </summary>
        public event dlgtGetIndexOfCellUtilitySetService EventGetIndexOfCellUtilitySetService;

        public event dlgtGetIndexOfCellUtilitySetInv EventGetIndexOfCellUtilitySetInv;

        /// <summary>
        /// Center picker, project grid and terms grid events each use a distinct delegate type
        /// named for that control.
        /// </summary>
        public event dlgtOpenCenterPickerForm EventOpenCenterPickerForm;

        public event dlgtFocussedProjectGridCell EventFocussedProjectGridCell;

        public event dlgtGetProjectIndexOfCell EventGetProjectIndexOfCell;

        public event dlgtOpenTermsPickerForm EventOpenTermsPickerForm;

        public event dlgtGetTermstIndexOfCell EventGetTermsIndexOfCell;

        public event dlgtFocussedTermsGridCell EventFocussedTermsGridCell;

        #endregion

        #region Variables
        /// <summary>
        /// Private and null until assigned.
        /// </summary>
        private AcctLegend acctLegend;
        /// <summary>
        /// Public fields rather than properties, so assigning them raises no change notification.
        /// WPF data binding resolves properties and not fields, so a binding path through these
        /// names will not resolve; code reaches them directly.
        /// </summary>
        public CenterPickerViewModel centerPickerViewModel;
        public TermPickerViewModel termPickerViewModel;

        #region ImportPastelConvWizardViewModel variables
        /// <summary>
        /// Private auto-property used as backing storage. It starts at 0, the int default, until
        /// WizardStep is set.
        /// </summary>
        int _wizardStep { get; set; }

        /// <summary>
        /// Current wizard step number. Every set raises the notification, so a view that switches
        /// pages from this value updates even when the same step is set again.
        /// </summary>
        public int WizardStep
        {
            get { return _wizardStep; }
            set { _wizardStep = value; RaisePropertyChanged(() => WizardStep); }
        }

        /// <summary>
        /// Each bool wrapper below starts false, the default for bool, until assigned.
        /// </summary>
        bool _isGLAccClass { get; set; }

        public bool IsGLAccClass
        {
            get { return _isGLAccClass; }
            set { _isGLAccClass = value; RaisePropertyChanged(() => IsGLAccClass); }
        }

        /// <summary>
        /// The Previous and Next enable flags both start false, so anything bound to them begins
        /// disabled until code sets them.
        /// </summary>
        bool _isPreviousButtonEnabled { get; set; }

        public bool IsPreviousButtonEnabled
        {
            get { return _isPreviousButtonEnabled; }
            set { _isPreviousButtonEnabled = value; RaisePropertyChanged(() => IsPreviousButtonEnabled); }
        }

        bool _isWizProjectsChecked { get; set; }

        public bool IsWizProjectsChecked
        {
            get { return _isWizProjectsChecked; }
            set { _isWizProjectsChecked = value; RaisePropertyChanged(() => IsWizProjectsChecked); }
        }

        bool _isNextButtonEnabled { get; set; }

        public bool IsNextButtonEnabled
        {
            get { return _isNextButtonEnabled; }
            set { _isNextButtonEnabled = value; RaisePropertyChanged(() => IsNextButtonEnabled); }
        }
        /// <summary>
        /// From here on, each import section has a bool flag and a matching string named
        /// DataContent. The strings start null, so a bound label shows nothing until text is
        /// assigned.
        /// </summary>
        bool _wizGLAcc { get; set; }

        public bool WizGLAcc
        {
            get { return _wizGLAcc; }
            set { _wizGLAcc = value; RaisePropertyChanged(() => WizGLAcc); }
        }

        string _wizGLDataContent { get; set; }

        public string WizGLDataContent
        {
            get { return _wizGLDataContent; }
            set { _wizGLDataContent = value; RaisePropertyChanged(() => WizGLDataContent); }
        }
        /// <summary>
        /// The projects text has no bool flag next to it; its flag is IsWizProjectsChecked,
        /// declared above.
        /// </summary>
        string _wizProjectsDataContent { get; set; }

        public string WizProjectsDataContent
        {
            get { return _wizProjectsDataContent; }
            set { _wizProjectsDataContent = value; RaisePropertyChanged(() => WizProjectsDataContent); }
        }

        bool _wizTaxCodes { get; set; }

        public bool WizTaxCodes
        {
            get { return _wizTaxCodes; }
            set { _wizTaxCodes = value; RaisePropertyChanged(() => WizTaxCodes); }
        }

        /// <summary>
        /// WizTaxCodeImported is a separate flag from WizTaxCodes, so being chosen and being
        /// imported are tracked apart and each must be set on its own.
        /// </summary>
        bool _wizTaxCodeImported { get; set; }

        public bool WizTaxCodeImported
        {
            get { return _wizTaxCodeImported; }
            set { _wizTaxCodeImported = value; RaisePropertyChanged(() => WizTaxCodeImported); }
        }

        string _wizTaxCodeDataContent { get; set; }

        public string WizTaxCodeDataContent
        {
            get { return _wizTaxCodeDataContent; }
            set { _wizTaxCodeDataContent = value; RaisePropertyChanged(() => WizTaxCodeDataContent); }
        }

        bool _wizTerms { get; set; }

        public bool WizTerms
        {
            get { return _wizTerms; }
            set { _wizTerms = value; RaisePropertyChanged(() => WizTerms); }
        }
        string _wizTermsDataContent { get; set; }

        public string WizTermsDataContent
        {
            get { return _wizTermsDataContent; }
            set { _wizTermsDataContent = value; RaisePropertyChanged(() => WizTermsDataContent); }
        }
        bool _wizAccountSets { get; set; }

        public bool WizAccountSets
        {
            get { return _wizAccountSets; }
            set { _wizAccountSets = value; RaisePropertyChanged(() => WizAccountSets); }
        }
        /// <summary>
        /// Mask text for GL numbers, stored as a plain string with no format check in the setter.
        /// </summary>
        string _gLNumberMask { get; set; }

        public string GLNumberMask
        {
            get { return _gLNumberMask; }
            set { _gLNumberMask = value; RaisePropertyChanged(() => GLNumberMask); }
        }
        /// <summary>
        /// The getter and setter read and write _gLNumberMaskType, and every set raises the
        /// notification like the other wrappers.
        /// </summary>
        public string GLNumberMaskType
        {
            get { return _gLNumberMaskType; }
            set { _gLNumberMaskType = value; RaisePropertyChanged(() => GLNumberMaskType); }
        }

        string _wizAccountSetsDataContent { get; set; }

        public string WizAccountSetsDataContent
        {
            get { return _wizAccountSetsDataContent; }
            set { _wizAccountSetsDataContent = value; RaisePropertyChanged(() => WizAccountSetsDataContent); }
        }

        /// <summary>
        /// Starts false until assigned.
        /// </summary>
        bool _isAssignButtonEnabled { get; set; }

        public bool IsAssignButtonEnabled
        {
            get { return _isAssignButtonEnabled; }
            set { _isAssignButtonEnabled = value; RaisePropertyChanged(() => IsAssignButtonEnabled); }
        }
        /// <summary>
        /// Like the tax codes, currency codes keep an imported flag apart from the selection flag
        /// and its text.
        /// </summary>
        bool _wizCurrencyCodesImported { get; set; }

        public bool WizCurrencyCodesImported
        {
            get { return _wizCurrencyCodesImported; }
            set { _wizCurrencyCodesImported = value; RaisePropertyChanged(() => WizCurrencyCodesImported); }
        }

        bool _wizCurrencyCodes { get; set; }

        public bool WizCurrencyCodes
        {
            get { return _wizCurrencyCodes; }
            set { _wizCurrencyCodes = value; RaisePropertyChanged(() => WizCurrencyCodes); }
        }

        string _wizCurrencyCodesDataContent { get; set; }

        public string WizCurrencyCodesDataContent
        {
            get { return _wizCurrencyCodesDataContent; }
            set { _wizCurrencyCodesDataContent = value; RaisePropertyChanged(() => WizCurrencyCodesDataContent); }
        }

        /// <summary>
        /// Customer, vendor, inventory and salesperson sections follow the same bool and
        /// DataContent pattern.
        /// </summary>
        bool _wizImportCust { get; set; }

        public bool WizImportCust
        {
            get { return _wizImportCust; }
            set { _wizImportCust = value; RaisePropertyChanged(() => WizImportCust); }
        }

        string _wizImportCustDataContent { get; set; }

        public string WizImportCustDataContent
        {
            get { return _wizImportCustDataContent; }
            set { _wizImportCustDataContent = value; RaisePropertyChanged(() => WizImportCustDataContent); }
        }
        bool _wizImportVend { get; set; }

        public bool WizImportVend
        {
            get { return _wizImportVend; }
            set { _wizImportVend = value; RaisePropertyChanged(() => WizImportVend); }
        }
        string _wizImportVendDataContent { get; set; }

        public string WizImportVendDataContent
        {
            get { return _wizImportVendDataContent; }
            set { _wizImportVendDataContent = value; RaisePropertyChanged(() => WizImportVendDataContent); }
        }

        bool _wizImportInv { get; set; }

        public bool WizImportInv
        {
            get { return _wizImportInv; }
            set { _wizImportInv = value; RaisePropertyChanged(() => WizImportInv); }
        }

        string _wizImportInvDataContent { get; set; }

        public string WizImportInvDataContent
        {
            get { return _wizImportInvDataContent; }
            set { _wizImportInvDataContent = value; RaisePropertyChanged(() => WizImportInvDataContent); }
        }

        bool _wizImportSalesPerson { get; set; }

        public bool WizImportSalesPerson
        {
            get { return _wizImportSalesPerson; }
            set { _wizImportSalesPerson = value; RaisePropertyChanged(() => WizImportSalesPerson); }
        }

        string _wizImportSalesPersonDataContent { get; set; }

        public string WizImportSalesPersonDataContent
        {
            get { return _wizImportSalesPersonDataContent; }
            set { _wizImportSalesPersonDataContent = value; RaisePropertyChanged(() => WizImportSalesPersonDataContent); }
        }

        /// <summary>
        /// Flags for the master files, GL transaction history, customer and vendor invoice history
        /// and open items sections. These have no DataContent strings; their text is in the Msg
        /// properties below.
        /// </summary>
        bool _wizMasterfiles { get; set; }

        public bool WizMasterfiles
        {
            get { return _wizMasterfiles; }
            set { _wizMasterfiles = value; RaisePropertyChanged(() => WizMasterfiles); }
        }

        bool _wizGLTranHist { get; set; }

        public bool WizGLTranHist
        {
            get { return _wizGLTranHist; }
            set { _wizGLTranHist = value; RaisePropertyChanged(() => WizGLTranHist); }
        }

        bool _wizCustInvHist { get; set; }

        public bool WizCustInvHist
        {
            get { return _wizCustInvHist; }
            set { _wizCustInvHist = value; RaisePropertyChanged(() => WizCustInvHist); }
        }

        bool _wizVendInvHist { get; set; }

        public bool WizVendInvHist
        {
            get { return _wizVendInvHist; }
            set { _wizVendInvHist = value; RaisePropertyChanged(() => WizVendInvHist); }
        }
        bool _wizOpenItem { get; set; }

        public bool WizOpenItem
        {
            get { return _wizOpenItem; }
            set { _wizOpenItem = value; RaisePropertyChanged(() => WizOpenItem); }
        }

        /// <summary>
        /// Message strings, one for each of those five sections. They start null, so a bound text
        /// shows empty until a message is assigned.
        /// </summary>
        string _msgImportMasterfiles { get; set; }

        public string MsgImportMasterfiles
        {
            get { return _msgImportMasterfiles; }
            set { _msgImportMasterfiles = value; RaisePropertyChanged(() => MsgImportMasterfiles); }
        }

        string _msgImportGLTranHist { get; set; }

        public string MsgImportGLTranHist
        {
            get { return _msgImportGLTranHist; }
            set { _msgImportGLTranHist = value; RaisePropertyChanged(() => MsgImportGLTranHist); }
        }
        string _msgImportCustInvHist { get; set; }

        public string MsgImportCustInvHist
        {
            get { return _msgImportCustInvHist; }
            set { _msgImportCustInvHist = value; RaisePropertyChanged(() => MsgImportCustInvHist); }
        }

        string _msgImportVendInvHist { get; set; }

        public string MsgImportVendInvHist
        {
            get { return _msgImportVendInvHist; }
            set { _msgImportVendInvHist = value; RaisePropertyChanged(() => MsgImportVendInvHist); }
        }
        string _msgImportOpenItems { get; set; }

        public string MsgImportOpenItems
        {
            get { return _msgImportOpenItems; }
            set { _msgImportOpenItems = value; RaisePropertyChanged(() => MsgImportOpenItems); }
        }

        /// <summary>
        /// Free status text, null until set.
        /// </summary>
        string _status { get; set; }

        public string Status
        {
            get { return _status; }
            set { _status = value; RaisePropertyChanged(() => Status); }
        }

        /// <summary>
        /// Progress numbers that both start at 0. The setters do not compare Value with Maximum, so
        /// with a Maximum of 10 a Value of 12 is stored and notified unchanged; any bounds check is
        /// up to the caller.
        /// </summary>
        int _statusBarMaximum { get; set; }

        public int StatusBarMaximum
        {
            get { return _statusBarMaximum; }
            set { _statusBarMaximum = value; RaisePropertyChanged(() => StatusBarMaximum); }
        }

        int _statusBarValue { get; set; }

        public int StatusBarValue
        {
            get { return _statusBarValue; }
            set { _statusBarValue = value; RaisePropertyChanged(() => StatusBarValue); }
        }

        /// <summary>
        /// Cancel button caption held as data, so the same button can show different text at
        /// different steps.
        /// </summary>
        string _cancelButtonContent { get; set; }

        public string CancelButtonContent
        {
            get { return _cancelButtonContent; }
            set { _cancelButtonContent = value; RaisePropertyChanged(() => CancelButtonContent); }
        }

        /// <summary>
        /// Starts false until assigned, like the other enable flags.
        /// </summary>
        bool _isCancelButtonEnabled { get; set; }

        public bool IsCancelButtonEnabled
        {
            get { return _isCancelButtonEnabled; }
            set { _isCancelButtonEnabled = value; RaisePropertyChanged(() => IsCancelButtonEnabled); }
        }

        bool _isMasterFileButtonEnabled { get; set; }

        public bool IsMasterFileButtonEnabled
        {
            get { return _isMasterFileButtonEnabled; }
            set { _isMasterFileButtonEnabled = value; RaisePropertyChanged(() => IsMasterFileButtonEnabled); }
        }

        /// <summary>
        /// A string, not a Visibility value. WPF converts the enum names Visible, Hidden and
        /// Collapsed from text when binding to Visibility, and other text fails that conversion.
        /// </summary>
        string _skipButtonVisibility { get; set; }

        public string SkipButtonVisibility
        {
            get { return _skipButtonVisibility; }
            set { _skipButtonVisibility = value; RaisePropertyChanged(() => SkipButtonVisibility); }
        }
        /// <summary>
        /// Enable flags for the history and open-item import actions. They start false until
        /// assigned.
        /// </summary>
        bool _isImportGLTranHistEnabled { get; set; }

        public bool IsImportGLTranHistEnabled
        {
            get { return _isImportGLTranHistEnabled; }
            set { _isImportGLTranHistEnabled = value; RaisePropertyChanged(() => IsImportGLTranHistEnabled); }
        }

        bool _isCustInvoiceEnabled { get; set; }

        public bool IsCustInvoiceEnabled
        {
            get { return _isCustInvoiceEnabled; }
            set { _isCustInvoiceEnabled = value; RaisePropertyChanged(() => IsCustInvoiceEnabled); }
        }

        bool _isVendorInvoiceEnabled { get; set; }

        public bool IsVendorInvoiceEnabled
        {
            get { return _isVendorInvoiceEnabled; }
            set { _isVendorInvoiceEnabled = value; RaisePropertyChanged(() => IsVendorInvoiceEnabled); }
        }
        bool _isImportOpenItemsEnabled { get; set; }

        public bool IsImportOpenItemsEnabled
        {
            get { return _isImportOpenItemsEnabled; }
            set { _isImportOpenItemsEnabled = value; RaisePropertyChanged(() => IsImportOpenItemsEnabled); }
        }
        /// <summary>
        /// Nullable date limits for the year began and year ends pickers. They are null until
        /// assigned, and HasValue tells an unset limit from a set one.
        /// </summary>
        DateTime? _yearBeganMaxValue { get; set; }

        public DateTime? YearBeganMaxValue
        {
            get { return _yearBeganMaxValue; }
            set { _yearBeganMaxValue = value; RaisePropertyChanged(() => YearBeganMaxValue); }
        }

        DateTime? _yearBeganMinValue { get; set; }

        public DateTime? YearBeganMinValue
        {
            get { return _yearBeganMinValue; }
            set { _yearBeganMinValue = value; RaisePropertyChanged(() => YearBeganMinValue); }
        }

        DateTime? _yearEndsMaxValue { get; set; }

        public DateTime? YearEndsMaxValue
        {
            get { return _yearEndsMaxValue; }
            set { _yearEndsMaxValue = value; RaisePropertyChanged(() => YearEndsMaxValue); }
        }

        DateTime? _yearEndsMinValue { get; set; }

        public DateTime? YearEndsMinValue
        {
            get { return _yearEndsMinValue; }
            set { _yearEndsMinValue = value; RaisePropertyChanged(() => YearEndsMinValue); }
        }

        /// <summary>
        /// Text shown for the year began date, null until assigned.
        /// </summary>
        string _yearBeganContent { get; set; }

        public string YearBeganContent
        {
            get { return _yearBeganContent; }
            set { _yearBeganContent = value; RaisePropertyChanged(() => YearBeganContent); }
        }

        string _yearEndsContent { get; set; }

        #endregion
        #endregion

        #region Data Access layer Objects

        /// <summary>
        /// Private data-access objects, null until created. Each member that uses one depends on it
        /// having been assigned first.
        /// </summary>
        private ImportPastelConvWizardDB _importPastelConvWizarddb;
        private CompanySetupDB _companySetupdb;
        private InvLocImportDB _invLocImportdb;
        private GLEntryDB _glEntrydb;
        #endregion
    }
}
