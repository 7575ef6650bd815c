/*
 * Holds the bindable state of a company options screen: collections of option entities, selected
 * rows, checkbox flags, SMS provider choices, mobile API and ESD toggles, plus the commands and
 * events a view binds to. Most properties follow one pattern: the setter stores the value in a
 * private backing member and then raises a change notification named by an expression lambda.
 * Those setters make no equality check, so assigning the same value notifies again. Two groups of
 * setters do more. IsESDEnabled recomputes IsESDCountryEnabled. The three SMS provider properties
 * act as one exclusive choice stored on SMSControlEntity and also rewrite the credential labels.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq.Expressions;
using System.Windows;
using System.Windows.Input;
using DevExpress.Mvvm;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using System.Windows.Forms;
using Palladium.BusinessService;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        #region Properties

        #region Entities

        /// <summary>
        /// Backing store declared as a private auto-property, so it behaves like a field; only the
        /// public wrapper below raises a notification when the collection is replaced.
        /// </summary>
        private ObservableCollection<AccountNamingConCustomEntity> _accountNamingConvensionData { get; set; }

        /// <summary>
        /// Assigning a new collection raises PropertyChanged so bindings pick up the new instance.
        /// Adding or removing items on the current instance is reported by ObservableCollection's
        /// own CollectionChanged, so no call from this class is needed for that.
        /// </summary>
        public ObservableCollection<AccountNamingConCustomEntity> AccountNamingConvensionData
        {
            get { return _accountNamingConvensionData; }
            set { _accountNamingConvensionData = value; RaisePropertyChanged(() => AccountNamingConvensionData); }
        }
        /// <summary>
        /// Same private auto-property backing pattern as the naming convention collection;
        /// replacing CoOptEntities through the public property is what notifies the view.
        /// </summary>
        private ObservableCollection<CoOptEntity> _coOptEntities { get; set; }

        public ObservableCollection<CoOptEntity> CoOptEntities
        {
            get { return _coOptEntities; }
            set { _coOptEntities = value; RaisePropertyChanged(() => CoOptEntities); }
        }


        /// <summary>
        /// Backing store for BinBagEntities; item changes inside the collection notify on their
        /// own, while swapping the whole collection goes through the setter below.
        /// </summary>
        private ObservableCollection<OptBagSizeEntity> _binBagEntities { get; set; }

        public ObservableCollection<OptBagSizeEntity> BinBagEntities
        {
            get { return _binBagEntities; }
            set { _binBagEntities = value; RaisePropertyChanged(() => BinBagEntities); }
        }

        private OptBagSizeEntity _selectedBinBagItem { get; set; }

        /// <summary>
        /// Holds whichever bag size row a bound control marks as current. It is null until
        /// something assigns it, so code reading it must handle the no-selection case.
        /// </summary>
        public OptBagSizeEntity SelectedBinBagItem
        {
            get { return _selectedBinBagItem; }
            set { _selectedBinBagItem = value; RaisePropertyChanged(() => SelectedBinBagItem); }
        }
        private CRMNotificationEntiry _cRMNotificationEnt;
        /// <summary>
        /// Null until assigned; each set, including setting null, raises a notification, so a bound
        /// form redraws even when the same entity is reassigned.
        /// </summary>
        public CRMNotificationEntiry CRMNotificationEnt
        {
            get { return _cRMNotificationEnt; }
            set { _cRMNotificationEnt = value; RaisePropertyChanged(() => CRMNotificationEnt); }
        }

        #region MobileAPIActivation Properties
        /// <summary>
        /// Unlike the other three flags, this one has no notifying wrapper here, so writing it
        /// directly does not update any binding on its own.
        /// </summary>
        private bool _isMobileAPIActivated;
        private bool _isMobileAPIKeyEnabled;
        private bool _isMobileAPIActivateButtonEnabled;
        private bool _isMobileAPIDeactivateButtonEnabled;
        /// <summary>
        /// No equality guard, so every assignment, even of the current value, raises
        /// PropertyChanged; the activate and deactivate flags below behave the same way.
        /// </summary>
        public bool IsMobileAPIKeyEnabled
        {
            get { return _isMobileAPIKeyEnabled; }
            set { _isMobileAPIKeyEnabled = value; RaisePropertyChanged(() => IsMobileAPIKeyEnabled); }

        }
        public bool IsMobileAPIActivateButtonEnabled
        {
            get { return _isMobileAPIActivateButtonEnabled; }
            set { _isMobileAPIActivateButtonEnabled = value; RaisePropertyChanged(() => IsMobileAPIActivateButtonEnabled); }

        }
        public bool IsMobileAPIDeactivateButtonEnabled
        {
            get { return _isMobileAPIDeactivateButtonEnabled; }
            set { _isMobileAPIDeactivateButtonEnabled = value; RaisePropertyChanged(() => IsMobileAPIDeactivateButtonEnabled); }

        }
        #endregion
        #endregion

        #region Inventory Properties

        #region Checkbox Properties

        public bool IsDAAccuralEnabled
        {
            get { return _isDAAccuralEnabled; }
            set { _isDAAccuralEnabled = value; RaisePropertyChanged(() => IsDAAccuralEnabled); }

        }
        public bool IsAccuralEnabled
        {
            get { return _isAccuralEnabled; }
            set { _isAccuralEnabled = value; RaisePropertyChanged(() => IsAccuralEnabled); }
        }
        private bool _manPromtekBinLocRead;
        public bool ManPromtekBinLocRead
        {
            get { return _manPromtekBinLocRead; }
            set { _manPromtekBinLocRead = value; RaisePropertyChanged(() => ManPromtekBinLocRead); }
        }
        /// <summary>
        /// A plain List rather than an ObservableCollection: a view sees changed entries only when
        /// a new list is assigned through this setter, because adding to or removing from the
        /// existing list raises no notification.
        /// </summary>
        private List<string> _countryCodeList;
        public List<string> CountryCodeList
        {
            get { return _countryCodeList; }
            set { _countryCodeList = value; RaisePropertyChanged(() => CountryCodeList); }
        }
        private string _selectedCountryCode;
        /// <summary>
        /// Stored exactly as given; the setter does not check that the value appears in
        /// CountryCodeList, and it is null until set.
        /// </summary>
        public string SelectedCountryCode
        {
            get { return _selectedCountryCode; }
            set { _selectedCountryCode = value; RaisePropertyChanged(() => SelectedCountryCode); }
        }

        private bool _isEasyRosterDBAuthenticate;

        private bool _isTestConnectionButtonEnabled;
        /// <summary>
        /// Setter is split over several lines but follows the same store-then-notify pattern with
        /// no equality check.
        /// </summary>
        public bool IsTestConnectionButtonEnabled
        {
            get { return _isTestConnectionButtonEnabled; }
            set
            {
                _isTestConnectionButtonEnabled = value; RaisePropertyChanged(() => IsTestConnectionButtonEnabled);
            }
        }

        public bool IsAllowAcctSalesEnabled
        {
            get { return _isAllowAcctSalesEnabled; }
            set { _isAllowAcctSalesEnabled = value; RaisePropertyChanged(() => IsAllowAcctSalesEnabled); }
        }
        #region ESD Update Properties
        /// <summary>
        /// Same plain List behaviour as CountryCodeList: assign a new list to refresh the view,
        /// since in-place edits are not reported.
        /// </summary>
        private List<string> _esdCountryList;
        public List<string> ESDCountryList
        {
            get { return _esdCountryList; }
            set { _esdCountryList = value; RaisePropertyChanged(() => ESDCountryList); }
        }

        private string _selectedESDCountry;
        /// <summary>
        /// Stored as given, with no check against ESDCountryList and no effect on the ESD flags.
        /// </summary>
        public string SelectedESDCountry
        {
            get { return _selectedESDCountry; }
            set
            {
                _selectedESDCountry = value;
                RaisePropertyChanged(() => SelectedESDCountry);
            }
        }
        private bool _isESDEnabled;
        /// <summary>
        /// Setting this also recomputes IsESDCountryEnabled after raising its own notification.
        /// Example: true with a non-blank PL_CountryTelCode gives true; true with a null, empty or
        /// whitespace-only code gives false; false gives false whatever the code holds.
        /// </summary>
        public bool IsESDEnabled
        {
            get { return _isESDEnabled; }
            set
            {
                _isESDEnabled = value;
                RaisePropertyChanged(() => IsESDEnabled);
                // SystemVariables.PL_CountryTelCode is read at the moment of the set. A later
                // change to that code leaves IsESDCountryEnabled as it is until IsESDEnabled is
                // assigned again.
                IsESDCountryEnabled = IsESDEnabled && !string.IsNullOrWhiteSpace(SystemVariables.PL_CountryTelCode);
            }
        }

        private bool _isESDCountryEnabled { get; set; }
        /// <summary>
        /// Can also be assigned directly, but the next write to IsESDEnabled overwrites whatever
        /// was stored here.
        /// </summary>
        public bool IsESDCountryEnabled
        {
            get { return _isESDCountryEnabled; }
            set
            {
                _isESDCountryEnabled = value;
                RaisePropertyChanged(() => IsESDCountryEnabled);
            }
        }

        #endregion
        #region Search Item Description
        private string _searchItemDescriptionText;
        /// <summary>
        /// Only stores the text and notifies; no filtering or search runs from this setter.
        /// </summary>
        public string SearchItemDescriptionText
        {
            get { return _searchItemDescriptionText; }
            set
            {
                _searchItemDescriptionText = value;
                RaisePropertyChanged(() => SearchItemDescriptionText);
            }
        }
        #endregion
        private InvItemDescriptionEntity _selectedItemDescriptionEntity;
        /// <summary>
        /// Null until a row is chosen; no check ties it to either description collection below.
        /// </summary>
        public InvItemDescriptionEntity SelectedItemDescriptionEntity
        {
            get { return _selectedItemDescriptionEntity; }
            set
            {
                _selectedItemDescriptionEntity = value;
                RaisePropertyChanged(() => SelectedItemDescriptionEntity);
            }
        }

        private ObservableCollection<InvItemDescriptionEntity> _itemDescriptionEntities;

        /// <summary>
        /// This collection and ItemDescriptionDropdownEntities hold the same entity type but are
        /// separate instances, so replacing or editing one does not change the other.
        /// </summary>
        public ObservableCollection<InvItemDescriptionEntity> ItemDescriptionEntities
        {
            get { return _itemDescriptionEntities; }
            set
            {
                _itemDescriptionEntities = value;
                RaisePropertyChanged(() => ItemDescriptionEntities);
            }
        }
        private ObservableCollection<InvItemDescriptionEntity> _itemDescriptionDropdownEntities;

        public ObservableCollection<InvItemDescriptionEntity> ItemDescriptionDropdownEntities
        {
            get { return _itemDescriptionDropdownEntities; }
            set
            {
                _itemDescriptionDropdownEntities = value;
                RaisePropertyChanged(() => ItemDescriptionDropdownEntities);
            }
        }

        private string _vendorInvoice;

        private ObservableCollection<OptLineFieldEntity> _optLineFieldEntities;

        /// <summary>
        /// Replacing the collection notifies the view; per-item edits to an OptLineFieldEntity are
        /// reported only if that entity raises its own notifications.
        /// </summary>
        public ObservableCollection<OptLineFieldEntity> OptLineFieldEntities
        {
            get { return _optLineFieldEntities; }
            set { _optLineFieldEntities = value; RaisePropertyChanged(() => OptLineFieldEntities); }
        }

        #region Items Events 
        /// <summary>
        /// Events start with no subscribers. Raising one that nobody has subscribed to throws
        /// NullReferenceException unless the raising code checks for null or uses ?.Invoke. The
        /// delegate types fix each event's signature.
        /// </summary>
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtOpenInvLocationPickerForm EventOpenInvLocationPickerForm;
        public event DlgtOpenBinInvLocationPickerForm EventOpenBinInvLocationPickerForm;
        public event DlgtGridLastRowFocus EventGridLastrowFocus;
        public event DlgtOpenNegStockItemsForm EventOpenNegStockItemsForm;
        public event DlgtOpenItemDescriptionForm EventOpenItemDescriptionForm;
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public event DlgtOpenProgressStatus EvenOpentProgressStatus;
        #endregion

        #region Items Commands
        /// <summary>
        /// Each command is an auto-property that stays null until assigned, and its setter raises
        /// no PropertyChanged. A command must therefore be in place before the view binds, or the
        /// bound control keeps the old value, which may be null and leave it without an action.
        /// </summary>
        public RelayCommand ActivateMobileAPICommand { get; set; }
        public RelayCommand DeactivateMobileAPICommand { get; set; }
        public RelayCommand GLAccountSegmentCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand DeliveryAdviceChangedCommand { get; set; }
        public RelayCommand AutoIssueChangedCommand { get; set; }
        public RelayCommand AutoPrintChangedCommand { get; set; }
        public RelayCommand OpenFileDialogCommand { get; set; }
        public RelayCommand ActivateImportChangedCommand { get; set; }
        public RelayCommand WeightDisplayChangedCommand { get; set; }
        public RelayCommand AllowNegativeInventoryChangedCommand { get; set; }
        public RelayCommand BlankDepartmentChangedCommand { get; set; }
        public RelayCommand BlankCreditNoteChangedCommand { get; set; }
        public RelayCommand BlankAuthReasonChangedCommand { get; set; }
        public RelayCommand BlankSalesPersonChangedCommand { get; set; }
        public RelayCommand SalesInvoiceCheckedCommand { get; set; }
        public RelayCommand SalesOrderCheckedCommand { get; set; }
        public RelayCommand SalesInvoiceCreditCheckedCommand { get; set; }
        public RelayCommand SalesOrderCreditCheckedCommand { get; set; }
        public RelayCommand RecCodeConventionChangedCommand { get; set; }
        public RelayCommand PRecCodeConventionChangedCommand { get; set; }
        public RelayCommand Segment1ChangedCommand { get; set; }
        public RelayCommand PSegment1ChangedCommand { get; set; }
        public RelayCommand PBlankDepartmentChangedCommand { get; set; }
        public RelayCommand POApprovalsChangedCommand { get; set; }
        public RelayCommand PurchCostVarChangedCommand { get; set; }
        public RelayCommand WarnPurchOverChangedCommand { get; set; }
        public RelayCommand PBlankAuthReasonChangedCommand { get; set; }
        public RelayCommand POSBlankAuthReasonChangedCommand { get; set; }
        public RelayCommand EnableSMSChangedCommand { get; set; }
        public RelayCommand ProviderPalNewChangedCommand { get; set; }
        public RelayCommand AutoSMSQuChangedCommand { get; set; }        
        public RelayCommand AutoSMSSOChangedCommand { get; set; }
        public RelayCommand AutoSMSInvChangedCommand { get; set; }
        public RelayCommand SMTPReqChangedCommand { get; set; }
        public RelayCommand POSPriceListChangedCommand { get; set; }
        public RelayCommand ProcessingModeChangedCommand { get; set; }
        public RelayCommand DCRoundingChanged { get; set; }
        public RelayCommand DisablePOSChangedCommand { get; set; }
        public RelayCommand EmbFlagChangedCommand { get; set; }
        /// <summary>
        /// Typed commands receive the binding's CommandParameter as their type argument, a string
        /// here and a bool for the RelayCommand&lt;bool&gt; members below, so the bound parameter
        /// must be of that type.
        /// </summary>
        public RelayCommand<string> OptionFieldTextChangedCommand { get; set; }
        public RelayCommand ClearPayableDataCommand { get; set; }
        public RelayCommand ClearReceivableDataCommand { get; set; }
        public RelayCommand AddDepositSlipDCommand { get; set; }
        public RelayCommand RemoveDepositSlipDCommand { get; set; }
        public RelayCommand<bool> AddDocumentsLineFieldCommand { get; set; }
        public RelayCommand<bool> ARAddDocumentsLineFieldCommand { get; set; }
        public RelayCommand<bool> WAAddDocumentsLineFieldCommand { get; set; }
        public RelayCommand CancelDocumentsLineFieldCommand { get; set; }
        public RelayCommand ARCancelDocumentsLineFieldCommand { get; set; }
        public RelayCommand WACancelDocumentsLineFieldCommand { get; set; }
        public RelayCommand SaveDocumentsLineFieldCommand { get; set; }
        public RelayCommand ARSaveDocumentsLineFieldCommand { get; set; }
        public RelayCommand WASaveDocumentsLineFieldCommand { get; set; }
        public RelayCommand APOptLineFieldDropDownCommand { get; set; }
        public RelayCommand WAOptLineFieldDropDownCommand { get; set; }
        public RelayCommand AROptLineFieldDropDownCommand { get; set; }
        public RelayCommand<bool> AddDocumentsLineListFieldCommand { get; set; }
        public RelayCommand<bool> ARAddDocumentsLineListFieldCommand { get; set; }
        public RelayCommand<bool> WAAddDocumentsLineListFieldCommand { get; set; }
        public RelayCommand CancelDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ARCancelDocumentsLineListFieldCommand { get; set; }
        public RelayCommand WACancelDocumentsLineListFieldCommand { get; set; }
        public RelayCommand SaveDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ARSaveDocumentsLineListFieldCommand { get; set; }
        public RelayCommand WASaveDocumentsLineListFieldCommand { get; set; }
        public RelayCommand DeleteDocumentsLineFieldCommand { get; set; }
        public RelayCommand ARDeleteDocumentsLineFieldCommand { get; set; }
        public RelayCommand WADeleteDocumentsLineFieldCommand { get; set; }
        public RelayCommand DeleteDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ARDeleteDocumentsLineListFieldCommand { get; set; }
        public RelayCommand WADeleteDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ARDelAdvSOChangedCommand { get; set; }
        public RelayCommand TestEmailSettingsCommand { get; set; }
        public RelayCommand ERPSystemChangedCommand { get; set; }
        public RelayCommand SaveCompanyOptionsCommand { get; set; }
        /// <summary>
        /// Takes a bool parameter, so one command can serve close requests that differ only by that
        /// flag.
        /// </summary>
        public RelayCommand<bool> CloseCompanyOptionsCommand { get; set; }
        public RelayCommand ActivatePromtekChkChangedCommand { get; set; }
        public RelayCommand ActivateVectaChkChangedCommand { get; set; }
        public RelayCommand PromtekLocationClickCommand { get; set; }
        public RelayCommand PromtekBinLocationClickCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand NegStockItemCommand { get; set; }
        public RelayCommand ProjDeleteDocumentsLineFieldCommand { get; set; }
        public RelayCommand ProjSaveDocumentsLineFieldCommand { get; set; }
        public RelayCommand ProjCancelDocumentsLineFieldCommand { get; set; }
        public RelayCommand ProjOptLineFieldDropDownCommand { get; set; }
        public RelayCommand<bool> ProjAddDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ProjDeleteDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ProjSaveDocumentsLineListFieldCommand { get; set; }
        public RelayCommand ProjCancelDocumentsLineListFieldCommand { get; set; }
        public RelayCommand<bool> ProjAddDocumentsLineFieldCommand { get; set; }
        public RelayCommand TestSettingsButtonCommand { get; set; }
        public RelayCommand ERDatabaseUpdatecheckedChange { get; set; }
        public RelayCommand EasyRosterChangedCommand { get; set; }
        public RelayCommand OnRequisitionApprovalsCheck { get; set; }
        public RelayCommand ESDRegisterSetupCommand { get; set; }
        #endregion
        #region Item Description Commands
        public RelayCommand DeleteItemDescriptionCommand { get; set; }
        public RelayCommand ItemDescriptionCommand { get; set; }
        #endregion
        public RelayCommand ValidateMobisalesKeyForUserTrackingCommand { get; set; }
        #endregion

        /// <summary>
        /// Same store-then-notify pattern as the other inventory flags, with no equality guard.
        /// </summary>
        public bool IsNegInventory
        {
            get { return _isNegInventory; }
            set { _isNegInventory = value; RaisePropertyChanged(() => IsNegInventory); }
        }
        #region Accounts

        /// <summary>
        /// Keeps a DevExpress tab item, a view control, inside the view model; no property here
        /// exposes it or notifies when it changes.
        /// </summary>
        private DXTabItem _selectedTabPage;

        /// <summary>
        /// Rewritten by the three SMS provider properties whenever one of them is switched on; a
        /// direct assignment also works but is replaced on the next provider switch.
        /// </summary>
        public string SmsUserLabel
        {
            get { return _smsUserLabel; }
            set { _smsUserLabel = value; RaisePropertyChanged(() => SmsUserLabel); }
        }
        public string SmsPasswordLabel
        {
            get { return _smsPasswordLabel; }
            set { _smsPasswordLabel = value; RaisePropertyChanged(() => SmsPasswordLabel); }
        }

        /// <summary>
        /// One of three exclusive options stored on SMSControlEntity, which must be assigned before
        /// any of them is read or set, because both accessors dereference it. The guard skips all
        /// work when the value is unchanged, so repeated binding writes do not re-notify or reset
        /// labels. Switching it off only clears its own flag, which can leave all three off.
        /// </summary>
        public bool IsPalladiumNew
        {
            get { return SMSControlEntity.IsProviderPalNewChecked; }
            set
            {
                if (SMSControlEntity.IsProviderPalNewChecked != value)
                {
                    SMSControlEntity.IsProviderPalNewChecked = value;
                    // Switching this provider on clears the other two flags and relabels the
                    // credential fields as a base URL and an API key.
                    if (value)
                    {
                        SMSControlEntity.IsProviderPalOldChecked = false;
                        SMSControlEntity.IsProviderNoneChecked = false;
                        SmsUserLabel = "SMS Base URL:";
                        SmsPasswordLabel = "SMS API Key:";
                    }
                    RaisePropertyChanged(() => IsPalladiumNew);
                }
            }
        }
        /// <summary>
        /// Same guarded pattern as IsPalladiumNew. Example: with New on, setting this true makes
        /// New and None false and sets the labels to "SMS User:" and "SMS Password:".
        /// </summary>
        public bool IsPalladiumOld
        {
            get { return SMSControlEntity.IsProviderPalOldChecked; }
            set
            {
                if (SMSControlEntity.IsProviderPalOldChecked != value)
                {
                    SMSControlEntity.IsProviderPalOldChecked = value;
                    if (value)
                    {
                        SMSControlEntity.IsProviderPalNewChecked = false;
                        SMSControlEntity.IsProviderNoneChecked = false;
                        SmsUserLabel = "SMS User:";
                        SmsPasswordLabel = "SMS Password:";
                    }
                    RaisePropertyChanged(() => IsPalladiumOld);
                }
            }
        }
        /// <summary>
        /// Uses the same labels as IsPalladiumOld, so choosing None after New also undoes the base
        /// URL and API key wording.
        /// </summary>
        public bool IsPalladiumNone
        {
            get { return SMSControlEntity.IsProviderNoneChecked; }
            set
            {
                if (SMSControlEntity.IsProviderNoneChecked != value)
                {
                    SMSControlEntity.IsProviderNoneChecked = value;
                    // Turning None on clears both Palladium flags, so at most one of the three is
                    // true after any true assignment.
                    if (value)
                    {
                        SMSControlEntity.IsProviderPalNewChecked = false;
                        SMSControlEntity.IsProviderPalOldChecked = false;
                        SmsUserLabel = "SMS User:";
                        SmsPasswordLabel = "SMS Password:";
                    }
                    RaisePropertyChanged(() => IsPalladiumNone);
                }
            }
        }

        #endregion

        #endregion

        #region Others
        #region Items Events
        /// <summary>
        /// Same null-subscriber rule as the item events above applies to both of these events.
        /// </summary>
        public event dlgtCompanyOption eventCloseCompanyOption;
        public event DlgtEventOpenESDRegisterSetupForm EventOpenESDRegisterSetupForm;
        #endregion
        private CompanyOptionsDB _companyOptionsdb;
        private Encryption _encryption;
        /// <summary>
        /// DialogResult resolves to the System.Windows.Forms type here, since that namespace is
        /// imported next to System.Windows.
        /// </summary>
        private DialogResult _dialogResult;
        /// <summary>
        /// A public field rather than a notifying property, so changing it raises no
        /// PropertyChanged and a binding to it will not update; it starts as false.
        /// </summary>
        public bool LaunchLinkedAccount = false;
        #endregion

        #endregion
    }
}
