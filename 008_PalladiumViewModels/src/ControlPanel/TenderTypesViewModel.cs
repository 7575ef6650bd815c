/*
 * Backs a WPF screen for listing, filtering, adding, editing and deleting tender types, stored
 * through a TenderTypesDB repository. GetTenderTypes loads and decrypts the rows into TenderTypes.
 * SearchRow then derives the shown SelectedTenderTypes from that list using SearchText and
 * ShowInactive, keeping SelectedTenderType near the same row position. Opening the add/edit form
 * copies either defaults (LoadAddMode) or the selected row (LoadEditMode) into the single
 * TenderType buffer that almost every bound property reads and writes. Saving checks the display
 * order, sends that buffer to the repository and reloads the list, while form opening and closing
 * are signalled to the view through events.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using System.Windows;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Commands are wired to private methods in the constructor. The view model reaches the view
    /// only through bound properties, message boxes and the form events declared below. Several
    /// flag setters cascade into each other to keep the account, cash and integration options
    /// consistent.
    /// </summary>
    public class TenderTypesViewModel : BaseViewModel
    {
        #region Private Variables
        /// <summary>
        /// _tenderType is the edit buffer behind the add/edit form; _selectedTenderType is the row
        /// picked in the list, whose values LoadEditMode copies into the buffer.
        /// </summary>
        private Palladium.Entities.TenderTypesEntity _tenderType, _selectedTenderType;
        private ObservableCollection<Palladium.Entities.TenderTypesEntity> _tenderTypes;
        /// <summary>
        /// Display copy of the PED IDs for the form, rebuilt from PEDIdList in LoadEditMode and
        /// kept in step by AddPEDID and RemovePEDID.
        /// </summary>
        private ObservableCollection<string> _pedIdEntities;
        /// <summary>
        /// The list actually shown: TenderTypes after search and inactive filtering, replaced by a
        /// new collection on every SearchRow call.
        /// </summary>
        private ObservableCollection<Palladium.Entities.TenderTypesEntity> _selectedTenderTypes;
        private string _searchText;
        /// <summary>
        /// _showInactive decides whether SearchRow keeps inactive rows; _showPrevious and _showNext
        /// are recomputed by LoadEditMode for record navigation.
        /// </summary>
        private bool _showInactive, _showPrevious, _showNext;
        /// <summary>
        /// Enable flags are reset to true on each form load, then switched off by LoadEditMode for
        /// fixed or referenced tender types.
        /// </summary>
        private bool _enableDisplayOrder, _enableFind, _enableOnAccount, _enableInactive;
        private bool _isAddMode, _isTenderTypeUsed;
        private string _accountDesc;
        /// <summary>
        /// Display order captured when the form is loaded; it is written back into DisplayOrder
        /// when a save fails.
        /// </summary>
        private int _originalDisplayOrder;
        /// <summary>
        /// _countActual is the loaded row count minus one; CountConfigured and CountAvailable are
        /// derived from it in GetTenderTypes.
        /// </summary>
        private int _countConfigured, _countAvailable, _countActual;
        /// <summary>
        /// The single repository instance used for every load, save, delete and lookup in this
        /// class.
        /// </summary>
        private TenderTypesDB _tenderTypesdb;
        private bool _isNew, _isLoadForm;
        /// <summary>
        /// Upper bound for DisplayOrder checked on save. LoadEditMode raises it to 100 or 101 for
        /// two fixed tender types and resets it to 99 for the others.
        /// </summary>
        private int _maxDisplayOrder = 99;
        /// <summary>
        /// Results of GetSIAndLbCount for "SI" and "LB", each stored minus one.
        /// </summary>
        private long _sICount, _lbCount;
        private string _selectedPEDId = string.Empty;
        private bool _isProcessing;
        private string _pEDId;
        private string _accountCurrency;
        private bool _isCashGuardIntegration;
        /// <summary>
        /// Initialised to the same integration description that LoadAddMode selects, so the picker
        /// starts on that option.
        /// </summary>
        private string selectedEFTIntegrationType = EnumHelper.GetDescriptionAttribute(EFTIntegrationEnum.Innervation);

        #endregion

        #region Properties
        /// <summary>
        /// Like most properties here, this reads and writes the TenderType buffer directly and
        /// raises its own change notification; nothing reaches the database until SaveTenderTypes
        /// runs.
        /// </summary>
        public bool IsFEFTPrintMerchantCopy
        {
            get { return TenderType.IsFEFTPrintMerchantCopy; }
            set
            {
                TenderType.IsFEFTPrintMerchantCopy = value;
                RaisePropertyChanged(() => IsFEFTPrintMerchantCopy);
            }
        }

        public bool IsFEFTMobileNumberRequired
        {
            get { return TenderType.IsFEFTMobileNumberRequired; }
            set
            {
                TenderType.IsFEFTMobileNumberRequired = value;
                RaisePropertyChanged(() => IsFEFTMobileNumberRequired);
            }
        }
        /// <summary>
        /// Holds the text picked from FEFTTransactionsList; after storing and announcing it,
        /// SetTransaction converts it into the number kept on TenderType.
        /// </summary>
        public string FEFTTransaction
        {
            get { return _fEFTTransaction; }
            set
            {
                _fEFTTransaction = value;
                RaisePropertyChanged(() => FEFTTransaction);
                SetTransaction(value);
            }
        }

        /// <summary>
        /// Maps a list entry of the form "n - description" back to its enum value. For "12 - x",
        /// Split('-')[1].Trim() gives "x", which is compared with each FEFTTransactionEnum
        /// description in turn, and the first match writes that member's integer into
        /// TenderType.FEFTTransaction.
        /// </summary>
        private void SetTransaction(string value)
        {
            try
            {
                // An empty selection leaves TenderType.FEFTTransaction untouched, which is why
                // LoadAddMode zeroes it separately after clearing this text.
                if (value == string.Empty || string.IsNullOrEmpty(value)) return;
                // Text without a hyphen has no element 1 and throws IndexOutOfRangeException,
                // which the catch below reports through the error dialog.
                string enumval = value.Split('-')[1].Trim();

                // The branches follow the same order as the numbered list; if no description
                // matches, the stored number keeps its previous value.
                if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Balance))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Balance;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.CashOut))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.CashOut;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.CheckCardType))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.CheckCardType;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Disconnect))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Disconnect;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.GetSubCard))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.GetSubCard;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.InitiateSession))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.InitiateSession;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Login))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Login;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Logoff))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Logoff;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Preauth))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Preauth;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PreauthOffline))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.PreauthOffline;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PreauthOnline))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.PreauthOnline;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Purchase))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Purchase;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PurchaseOffline))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.PurchaseOffline;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PurchaseOnline))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.PurchaseOnline;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Reconcile))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Reconcile;
                }
                else if (enumval == EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Refund))
                {
                    TenderType.FEFTTransaction = (int)FEFTTransactionEnum.Refund;
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Rebuilt by GetFortifiedEFTTransactionType whenever the form is loaded; entries are
        /// numbered from 1 in the same order as the branches in SetTransaction.
        /// </summary>
        public List<string> FEFTTransactionsList
        {
            get { return _fEFTTransactionsList; }
            set
            {
                _fEFTTransactionsList = value;
                RaisePropertyChanged(() => FEFTTransactionsList);
            }
        }

        public string ServerUrl
        {
            get { return TenderType.ServerUrl; }
            set
            {
                TenderType.ServerUrl = value;
                RaisePropertyChanged(() => ServerUrl);
            }
        }

        public string FEFTMerchantId
        {
            get { return TenderType.FEFTMerchantId; }
            set
            {
                TenderType.FEFTMerchantId = value;
                RaisePropertyChanged(() => FEFTMerchantId);
            }
        }

        /// <summary>
        /// Each integration has its own flag on the entity. The picker's visibility properties only
        /// decide which settings are shown, and LoadEditMode derives the picker choice from these
        /// flags.
        /// </summary>
        public bool IsFEFTIntegration
        {
            get { return TenderType.IsFEFTIntegration; }
            set
            {
                TenderType.IsFEFTIntegration = value;
                RaisePropertyChanged(() => IsFEFTIntegration);
            }
        }

        public bool IsMGAIntegration
        {
            get { return TenderType.IsMGAIntegration; }
            set
            {
                TenderType.IsMGAIntegration = value;
                RaisePropertyChanged(() => IsMGAIntegration);
            }
        }

        public string MGAServerUrl
        {
            get { return TenderType.MGAServerUrl; }
            set
            {
                TenderType.MGAServerUrl = value;
                RaisePropertyChanged(() => MGAServerUrl);
            }
        }

        public string MGAUsername
        {
            get { return TenderType.MGAUsername; }
            set
            {
                TenderType.MGAUsername = value;
                RaisePropertyChanged(() => MGAUsername);
            }
        }

        public string MGAPassword
        {
            get { return TenderType.MGAPassword; }
            set
            {
                TenderType.MGAPassword = value;
                RaisePropertyChanged(() => MGAPassword);
            }
        }

        /// <summary>
        /// Rebuilt on every read as one description per EFTIntegrationEnum member, in declaration
        /// order; SelectedEFTIntegrationType is matched against these strings.
        /// </summary>
        public List<string> EFTIntegrations
        {
            get
            {
                return Enum.GetValues(typeof(EFTIntegrationEnum)).Cast<EFTIntegrationEnum>().Select(c => EnumHelper.GetDescriptionAttribute(c)).ToList();
            }
        }
        /// <summary>
        /// The chosen picker text. Only the setter converts it into selectedEFTIntegration, which
        /// in turn drives the three visibility properties.
        /// </summary>
        public string SelectedEFTIntegrationType
        {
            get
            {
                return selectedEFTIntegrationType;
            }
            set
            {
                // Null or empty input is ignored, so the previous choice and its visibility stay
                // in place.
                if (!string.IsNullOrEmpty(Convert.ToString(value)))
                {
                    selectedEFTIntegrationType = value;
                    // Finds the member whose description equals the text. With no match,
                    // FirstOrDefault yields the enum's default value, and the visibility flags
                    // follow that member.
                    selectedEFTIntegration = Enum.GetValues(typeof(EFTIntegrationEnum)).Cast<EFTIntegrationEnum>().FirstOrDefault(v => EnumHelper.GetDescriptionAttribute(v) == Convert.ToString(value));
                    // The visibility properties are computed, so they must be re-announced here;
                    // this property itself raises no change notification.
                    RaisePropertyChanged(() => IsInnervationEFTVisible);
                    RaisePropertyChanged(() => IsFortifiedEFTVisible);
                    RaisePropertyChanged(() => IsMGAEFTVisible);
                }
            }
        }
        /// <summary>
        /// Each of these compares selectedEFTIntegration with one member, so at most one of the
        /// three is true at any time.
        /// </summary>
        public bool IsInnervationEFTVisible
        {
            get { return selectedEFTIntegration == EFTIntegrationEnum.Innervation; }
        }
        public bool IsFortifiedEFTVisible
        {
            get { return selectedEFTIntegration == EFTIntegrationEnum.Fortified; }
        }

        public bool IsMGAEFTVisible
        {
            get { return selectedEFTIntegration == EFTIntegrationEnum.MrGreenAfrica; }
        }
        /// <summary>
        /// Backing enum for the visibility properties; it is set only by the
        /// SelectedEFTIntegrationType setter.
        /// </summary>
        private EFTIntegrationEnum selectedEFTIntegration;
        private List<string> _fEFTTransactionsList;
        private string _fEFTTransaction;
        private bool _isOpenCashDrawer;
        private bool isEFTIntegrationSelected;
        /// <summary>
        /// Set by LoadEditMode to whether the loaded row has any of the three integration flags
        /// turned on.
        /// </summary>
        public bool IsEFTIntegrationSelected
        {
            get
            {
                return isEFTIntegrationSelected;
            }
            set
            {
                isEFTIntegrationSelected = value;
                RaisePropertyChanged(() => IsEFTIntegrationSelected);
            }
        }
        #endregion

        #region Commands

        /// <summary>
        /// Created in the constructor. The bool parameter of OpenAddFormCommand selects edit mode,
        /// and that of SaveCommand selects save-and-add-another.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand OpenAccountPickerCommand { get; set; }
        public RelayCommand<bool> SaveCommand { get; set; }
        public RelayCommand<bool> DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand<string> SearchCommand { get; set; }
        public RelayCommand PreviousCommand { get; set; }
        public RelayCommand NextCommand { get; set; }
        public RelayCommand AddPEDIdCommand { get; set; }
        public RelayCommand RemovePEDIdCommand { get; set; }
        public RelayCommand TestMGACommand { get; set; }
        public RelayCommand TestFEFTCommand { get; set; }
        public RelayCommand OpenCashGuardConfigCommand { get; set; }
        #endregion

        #region Properties

        /// <summary>
        /// The edit buffer. Replacing the instance raises only TenderType's notification, not those
        /// of the wrapper properties that read from it.
        /// </summary>
        public Palladium.Entities.TenderTypesEntity TenderType
        {
            get { return _tenderType; }
            set
            {
                _tenderType = value;
                RaisePropertyChanged(() => TenderType);
            }
        }

        public Palladium.Entities.TenderTypesEntity SelectedTenderType
        {
            get { return _selectedTenderType; }
            set
            {
                _selectedTenderType = value;
                RaisePropertyChanged(() => SelectedTenderType);
            }
        }

        /// <summary>
        /// Full list as loaded and decrypted by GetTenderTypes; SearchRow derives
        /// SelectedTenderTypes from it.
        /// </summary>
        public ObservableCollection<Palladium.Entities.TenderTypesEntity> TenderTypes
        {
            get { return _tenderTypes; }
            set
            {
                _tenderTypes = value;
                RaisePropertyChanged(() => TenderTypes);
            }
        }

        public ObservableCollection<Palladium.Entities.TenderTypesEntity> SelectedTenderTypes
        {
            get { return _selectedTenderTypes; }
            set
            {
                _selectedTenderTypes = value;
                RaisePropertyChanged(() => SelectedTenderTypes);
            }
        }

        public string Name
        {
            get { return TenderType.Name; }
            set
            {
                TenderType.Name = value;
                RaisePropertyChanged(() => Name);
            }
        }

        public string Description
        {
            get { return TenderType.Description; }
            set
            {
                TenderType.Description = value;
                RaisePropertyChanged(() => Description);

            }
        }

        public int DisplayOrder
        {
            get { return TenderType.DisplayOrder; }
            set
            {
                TenderType.DisplayOrder = value;
                RaisePropertyChanged(() => DisplayOrder);
            }
        }

        public string GLNumber
        {
            get { return TenderType.GLNumber; }
            set
            {
                TenderType.GLNumber = value;
                RaisePropertyChanged(() => GLNumber);

            }
        }

        /// <summary>
        /// Marking the tender type as an account clears the GL number, account description and
        /// currency, and disables the finder; unmarking it re-enables the finder.
        /// </summary>
        public bool IsAccount
        {
            get { return TenderType.IsAccount; }
            set
            {
                TenderType.IsAccount = value;
                IsEnableFind = !value;

                if (value)
                {
                    AccountCurrency = AccountDesc = GLNumber = null;
                }

                RaisePropertyChanged(() => IsAccount);
                // Turns off cash and CashGuard integration. The cascade ends here because IsCash
                // and IsCashGuardIntegration only push further changes when set to true.
                if (IsAccount)
                {
                    IsCash = false;
                    IsCashGuardIntegration = false;
                }
            }
        }

        public bool InActive
        {
            get { return TenderType.InActive; }
            set
            {
                TenderType.InActive = value;
                RaisePropertyChanged(() => InActive);
            }
        }

        /// <summary>
        /// Setting this to true forces IsAccount off, and that setter also re-enables the finder;
        /// setting it to false changes nothing else.
        /// </summary>
        public bool IsCash
        {
            get { return TenderType.IsCash; }
            set
            {
                TenderType.IsCash = value;
                RaisePropertyChanged(() => IsCash);
                if (IsCash)
                {
                    IsAccount = false;
                }
            }
        }

        public bool IsSalesInvoice
        {
            get { return TenderType.IsSalesInvoice; }
            set
            {
                TenderType.IsSalesInvoice = value;
                RaisePropertyChanged(() => IsSalesInvoice);
            }
        }

        public bool IsLayBy
        {
            get { return TenderType.IsLayBy; }
            set
            {
                TenderType.IsLayBy = value;
                RaisePropertyChanged(() => IsLayBy);
            }
        }

        public bool IsPOS
        {
            get { return TenderType.IsPOS; }
            set
            {
                TenderType.IsPOS = value;
                RaisePropertyChanged(() => IsPOS);
            }
        }

        /// <summary>
        /// Every change of this flag, including loads, runs CashbookIntegrationChange, which fills
        /// or clears IPAddress and PortNumber.
        /// </summary>
        public bool IsCashbookIntegration
        {
            get { return TenderType.IsCashbookIntegration; }
            set
            {
                TenderType.IsCashbookIntegration = value;
                RaisePropertyChanged(() => IsCashbookIntegration);
                CashbookIntegrationChange();
            }
        }

        public string IPAddress
        {
            get { return TenderType.IPAddress; }
            set
            {
                TenderType.IPAddress = value;
                RaisePropertyChanged(() => IPAddress);

            }
        }

        public int PortNumber
        {
            get { return TenderType.PortNumber; }
            set
            {
                TenderType.PortNumber = value;
                RaisePropertyChanged(() => PortNumber);
            }
        }

        /// <summary>
        /// True while the form adds a new tender type; SaveTenderTypes calls AddTenderType when it
        /// is true and EditTenderType otherwise.
        /// </summary>
        public bool IsAddMode
        {
            get { return _isAddMode; }
            set
            {
                _isAddMode = value;
                RaisePropertyChanged(() => IsAddMode);
            }
        }

        /// <summary>
        /// Set when the repository reports references to the loaded tender type; a referenced
        /// tender type cannot be made inactive.
        /// </summary>
        public bool IsTenderTypeUsed
        {
            get { return _isTenderTypeUsed; }
            set
            {
                _isTenderTypeUsed = value;
                RaisePropertyChanged(() => IsTenderTypeUsed);
            }
        }

        public string AccountDesc
        {
            get { return _accountDesc; }
            set
            {
                _accountDesc = value;
                RaisePropertyChanged(() => AccountDesc);
            }
        }

        public string AccountCurrency
        {
            get { return _accountCurrency; }
            set
            {
                _accountCurrency = value;
                RaisePropertyChanged(() => AccountCurrency);
            }
        }

        public int MaxDisplayOrder
        {
            get { return _maxDisplayOrder; }
            set
            {
                _maxDisplayOrder = value;
                RaisePropertyChanged(() => MaxDisplayOrder);
            }
        }

        public bool ShowPrevious
        {
            get { return _showPrevious; }
            set
            {
                _showPrevious = value;
                RaisePropertyChanged(() => ShowPrevious);
            }
        }

        public bool ShowNext
        {
            get { return _showNext; }
            set
            {
                _showNext = value;
                RaisePropertyChanged(() => ShowNext);
            }
        }

        public bool IsEnableFind
        {
            get { return _enableFind; }
            set
            {
                _enableFind = value;
                RaisePropertyChanged(() => IsEnableFind);
            }
        }

        public bool IsEnableDisplayOrder
        {
            get { return _enableDisplayOrder; }
            set
            {
                _enableDisplayOrder = value;
                RaisePropertyChanged(() => IsEnableDisplayOrder);
            }
        }

        public bool IsEnableOnAccount
        {
            get { return _enableOnAccount; }
            set
            {
                _enableOnAccount = value;
                RaisePropertyChanged(() => IsEnableOnAccount);
            }
        }

        public bool IsEnableInactive
        {
            get { return _enableInactive; }
            set
            {
                _enableInactive = value;
                RaisePropertyChanged(() => IsEnableInactive);
            }
        }

        public bool ShowInactive
        {
            get { return _showInactive; }
            set
            {
                _showInactive = value;
                RaisePropertyChanged(() => ShowInactive);
            }
        }

        /// <summary>
        /// Each assignment re-filters immediately through SearchRow before the new text is
        /// announced.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        public int CountConfigured
        {
            get { return _countConfigured; }
            set
            {
                _countConfigured = value;
                RaisePropertyChanged(() => CountConfigured);
            }
        }

        public int CountAvailable
        {
            get { return _countAvailable; }
            set
            {
                _countAvailable = value;
                RaisePropertyChanged(() => CountAvailable);
            }
        }

        /// <summary>
        /// Save is allowed only with a name and a description, plus a GL number unless the tender
        /// type is an account or its upper-cased name equals
        /// SystemVariables.TenderTypeSplitPayment.
        /// </summary>
        public bool IsValidSave
        {

            get
            {
                if (string.IsNullOrEmpty(Name)) { return false; }
                else if (string.IsNullOrEmpty(Description)) { return false; }
                else if (string.IsNullOrEmpty(GLNumber) && !IsAccount && Name.ToUpper() != SystemVariables.TenderTypeSplitPayment) { return false; }
                else return true;
            }
        }

        /// <summary>
        /// Reading any column's validation message re-raises IsValidSave, so bindings on it re-read
        /// it whenever validation is queried. The message returned is always empty.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged(() => IsValidSave);
                return string.Empty;
            }
        }

        /// <summary>
        /// LoadEditMode checks this flag before IsFEFTIntegration and IsMGAIntegration when
        /// choosing the picker option.
        /// </summary>
        public bool IsEFTIntegration
        {
            get { return TenderType.IsEFTIntegration; }
            set
            {
                TenderType.IsEFTIntegration = value;
                RaisePropertyChanged(() => IsEFTIntegration);
            }
        }

        public string MerchantId
        {
            get { return TenderType.MerchantId; }
            set
            {
                TenderType.MerchantId = value;
                RaisePropertyChanged(() => MerchantId);
            }
        }

        public string TradeRootServer
        {
            get { return TenderType.TradeRootServer; }
            set
            {
                TenderType.TradeRootServer = value;
                RaisePropertyChanged(() => TradeRootServer);
            }
        }

        public int EFTPort
        {
            get { return TenderType.EFTPort; }
            set
            {
                TenderType.EFTPort = value;
                RaisePropertyChanged(() => EFTPort);
            }
        }

        public bool IsPrintMerchantCopy
        {
            get { return TenderType.IsPrintMerchantCopy; }
            set
            {
                TenderType.IsPrintMerchantCopy = value;
                RaisePropertyChanged(() => IsPrintMerchantCopy);
            }
        }

        public int TimeoutPeriod
        {
            get { return TenderType.TimeoutPeriod; }
            set
            {
                TenderType.TimeoutPeriod = value;
                RaisePropertyChanged(() => TimeoutPeriod);
            }
        }

        /// <summary>
        /// Text typed for a new PED ID; AddPEDID consumes it and clears it.
        /// </summary>
        public string PEDId
        {
            get { return _pEDId; }
            set
            {
                _pEDId = value;
                RaisePropertyChanged(() => PEDId);
            }
        }

        /// <summary>
        /// Comma-terminated string of PED IDs as stored on the entity, such as "A,B,";
        /// PEDIdEntities mirrors it as a collection for display.
        /// </summary>
        public string PEDIdList
        {
            get { return TenderType.PEDIdList; }
            set
            {
                TenderType.PEDIdList = value;
                RaisePropertyChanged(() => PEDIdList);
            }
        }

        public ObservableCollection<string> PEDIdEntities
        {
            get { return _pedIdEntities; }
            set
            {
                _pedIdEntities = value;
                RaisePropertyChanged(() => PEDIdEntities);
            }
        }

        /// <summary>
        /// Starts empty; RemovePEDID does nothing while it is blank.
        /// </summary>
        public string SelectedPEDId
        {
            get { return _selectedPEDId; }
            set
            {
                _selectedPEDId = value;
                RaisePropertyChanged(() => SelectedPEDId);

            }
        }

        public bool IsNew
        {
            get { return _isNew; }
            set
            {
                _isNew = value;
                RaisePropertyChanged(() => IsNew);
            }
        }

        public bool IsLoadForm
        {
            get { return _isLoadForm; }
            set
            {
                _isLoadForm = value;
                RaisePropertyChanged(() => IsLoadForm);
            }
        }

        public long SICount
        {
            get { return _sICount; }
            set
            {
                _sICount = value;
                RaisePropertyChanged(() => SICount);
            }
        }

        public long LBCount
        {
            get { return _lbCount; }
            set
            {
                _lbCount = value;
                RaisePropertyChanged(() => LBCount);
            }
        }

        public bool IsProcessing
        {
            get { return _isProcessing; }
            set
            {
                _isProcessing = value;
                RaisePropertyChanged(() => IsProcessing);
            }
        }


        /// <summary>
        /// The entity stores a nullable flag; null reads as false here and also in LoadEditMode.
        /// </summary>
        public bool IsOpenCashDrawer
        {
            get { return TenderType.IsOpenCashDrawer == null ? false : (bool)TenderType.IsOpenCashDrawer; }
            set
            {
                TenderType.IsOpenCashDrawer = value;
                RaisePropertyChanged(() => IsOpenCashDrawer);
            }
        }

        /// <summary>
        /// Turning CashGuard integration on makes the tender type cash and not an account.
        /// IsAccount false re-enables the finder, then IsCash true repeats the IsAccount reset, and
        /// the cascade stops there.
        /// </summary>
        public bool IsCashGuardIntegration
        {
            get { return TenderType.IsCashGuardIntegration; }
            set
            {
                TenderType.IsCashGuardIntegration = value;
                RaisePropertyChanged(() => IsCashGuardIntegration);

                if (TenderType.IsCashGuardIntegration)
                {
                    IsAccount = false;
                    IsCash = true;
                }
            }
        }

        #endregion

        #region Delegates
        /// <summary>
        /// The view subscribes to these events to show or hide its windows; each raise in this
        /// class first checks that a subscriber exists.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public delegate void dlgtCloseAddForm();
        public delegate void dlgtCloseForm();
        public delegate void dlgtOpenAccountPicker();
        #endregion

        #region Events

        public event dlgtOpenAddForm eventOpenAddForm;
        public event dlgtCloseAddForm eventCloseAddForm;
        public event dlgtCloseForm eventCloseForm;
        public event dlgtOpenAccountPicker eventOpenAccountPicker;
        public delegate void dlgtOpenCashGuardConfigForm();
        public event dlgtOpenCashGuardConfigForm EventOpenCashGuardConfigForm;



        #endregion

        #region Constructor

        /// <summary>
        /// Creates the repository, the empty buffer and the collections, wires the commands, then
        /// starts the first load.
        /// </summary>
        public TenderTypesViewModel()
        {
            _tenderTypesdb = new TenderTypesDB();
            TenderType = new Palladium.Entities.TenderTypesEntity();
            TenderTypes = new ObservableCollection<Palladium.Entities.TenderTypesEntity>();
            SelectedTenderTypes = new ObservableCollection<Palladium.Entities.TenderTypesEntity>();
            PEDIdEntities = new ObservableCollection<string>();
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            OpenAccountPickerCommand = new RelayCommand(OpenAccountPicker);
            FilterCommand = new RelayCommand(FilterActiveRecord);
            SearchCommand = new RelayCommand<string>(SearchRow);
            SaveCommand = new RelayCommand<bool>(SaveTenderTypes);
            DeleteCommand = new RelayCommand<bool>(DeleteTenderTypes);
            PreviousCommand = new RelayCommand(GoPrevious);
            NextCommand = new RelayCommand(GoNext);
            AddPEDIdCommand = new RelayCommand(AddPEDID);
            RemovePEDIdCommand = new RelayCommand(RemovePEDID);
            TestMGACommand = new RelayCommand(TestMGA);
            TestFEFTCommand = new RelayCommand(TestFEFT);
            OpenCashGuardConfigCommand = new RelayCommand(OpenCashGuardConfig);
            // PL_VPNModeOn gates the reloads after save and delete, so turning it on here makes
            // those paths refresh the list.
            mSysVariables.PL_VPNModeOn = true;
            // GetTenderTypes is async void, so the constructor returns once its first database
            // call is pending, and the lists fill in later.
            GetTenderTypes();


            if (IsNew)
            {
                IsPOS = true;
                IsLayBy = true;
                IsSalesInvoice = true;
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Open cash guard config form
        /// </summary>
        private void OpenCashGuardConfig()
        {
            try
            {
                // The null-conditional invoke makes this command do nothing when no view has
                // subscribed.
                EventOpenCashGuardConfigForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Open AddForm
        /// </summary>
        /// <param name="isEditForm">Specifies the mode of the form either Add or Edit Mode</param>
        public void OpenAddForm(bool isEditForm)
        {
            try
            {
                // isEditForm false opens the form for a new record.
                IsAddMode = !isEditForm;

                if (isEditForm)
                {
                    // LoadEditMode is async void, so it runs only up to its first await (the
                    // reference count query) before control returns here. The form event below can
                    // therefore fire before the reference check and the FEFT and MGA fields have
                    // been loaded.
                    LoadEditMode();
                }
                else
                {
                    LoadAddMode();
                }

                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close AddForm
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        /// <summary>
        /// Open Account Picker Form using Account Picker Control
        /// </summary>
        public void OpenAccountPicker()
        {
            if (eventOpenAccountPicker != null)
            {
                eventOpenAccountPicker();
            }
        }

        /// <summary>
        /// Get the list of TenderTypes
        /// </summary>
        public async void GetTenderTypes()
        {
            try
            {


                // Loads every row. The whole result replaces TenderTypes, so bindings see a new
                // collection rather than item changes.
                IEnumerable<Palladium.Entities.TenderTypesEntity> _tenderTypes = await _tenderTypesdb.GetTenderTypesList();

                TenderTypes = new ObservableCollection<Palladium.Entities.TenderTypesEntity>(_tenderTypes);
                // Eight stored fields are decrypted in place with
                // SystemVariables.PL_EncryptKeyOwnership before any row reaches the form, so both
                // the list and the buffer hold decrypted values.
                foreach (Palladium.Entities.TenderTypesEntity tenderType in TenderTypes)
                {
                    tenderType.IPAddress = EncryptionHelper.DecryptString(tenderType.IPAddress, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.MerchantId = EncryptionHelper.DecryptString(tenderType.MerchantId, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.TradeRootServer = EncryptionHelper.DecryptString(tenderType.TradeRootServer, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.FEFTMerchantId = EncryptionHelper.DecryptString(tenderType.FEFTMerchantId, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.ServerUrl = EncryptionHelper.DecryptString(tenderType.ServerUrl, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.MGAServerUrl = EncryptionHelper.DecryptString(tenderType.MGAServerUrl, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.MGAUsername = EncryptionHelper.DecryptString(tenderType.MGAUsername, SystemVariables.PL_EncryptKeyOwnership);
                    tenderType.MGAPassword = EncryptionHelper.DecryptString(tenderType.MGAPassword, SystemVariables.PL_EncryptKeyOwnership);
                }

                // Worked example: with 5 rows loaded, _countActual and CountConfigured are 4, and
                // CountAvailable is 12 - 4 = 8.
                _countActual = TenderTypes.Count() - 1;
                CountConfigured = _countActual;
                CountAvailable = 12 - _countActual;

                // The repository is asked for an "SI" count and an "LB" count, and each is stored
                // minus one; a returned 3 becomes 2.
                long _Count = await _tenderTypesdb.GetSIAndLbCount("SI");
                SICount = _Count - 1;

                _Count = await _tenderTypesdb.GetSIAndLbCount("LB");
                LBCount = _Count - 1;

                // Reapplies the current search and inactive filter to the new list, which also
                // restores the selected row position.
                SearchRow(SearchText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks the display order, then adds or updates the TenderType buffer depending on
        /// IsAddMode, reloads the list, and either resets the form for another entry or closes it.
        /// </summary>
        private async void SaveTenderTypes(bool addAnother = false)
        {
            try
            {
                // A display order already used by a row with a different name is rejected, while
                // comparing names lets an edited row keep its own order. For example, saving "X"
                // with order 3 fails if "Y" already has 3.
                if (TenderTypes.Where(t => t.DisplayOrder == DisplayOrder && t.Name != Name).Count() > 0)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.DisplayOrderInUse, DisplayOrder));
                }
                else if (DisplayOrder > MaxDisplayOrder || DisplayOrder < 1)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.DisplayOrderInRange, DisplayOrder, MaxDisplayOrder));
                }

                if (IsAddMode)
                {
                    await _tenderTypesdb.AddTenderType(TenderType);
                }
                else
                {
                    await _tenderTypesdb.EditTenderType(TenderType);
                }

                // GetTenderTypes is started without awaiting, so LoadAddMode or CloseAddForm below
                // run before the reload has finished.
                if (mSysVariables.PL_VPNModeOn)
                {
                    GetTenderTypes();
                }

                if (addAnother)
                {
                    LoadAddMode();
                }
                else
                {
                    CloseAddForm();
                }
            }
            catch (Exception ex)
            {
                // Any failure, whether from the checks or the database, restores the display order
                // captured when the form was loaded and reports the error, and the form stays
                // open.
                DisplayOrder = _originalDisplayOrder;

                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes the selected row after guarding the two fixed tender types, checking whether it
        /// is assigned to POS drawers, and asking for confirmation; it does nothing without a
        /// selection.
        /// </summary>
        private async void DeleteTenderTypes(bool isKeyPressed = false)
        {
            try
            {

                if (SelectedTenderType != null)
                {
                    // Names are compared upper-cased with the SystemVariables constants; for the
                    // cash and split payment rows, only an information message is shown.
                    if (SelectedTenderType.Name.ToUpper() == SystemVariables.TenderTypeCash)
                    {
                        MessageBox.Show(ExceptionMessage.CashDeleteMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return;
                    }
                    else if (SelectedTenderType.Name.ToUpper() == SystemVariables.TenderTypeSplitPayment)
                    {
                        MessageBox.Show(ExceptionMessage.SplitPaymentDeleteMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return;
                    }


                    // A tender type still assigned in POS drawers is refused by throwing, which
                    // the catch below shows as an error.
                    if (await _tenderTypesdb.IsTenderTypeAssignedInPOSDrs(SelectedTenderType.Name))
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.POSDrawerAssignTenderTypeDeleteMessage, SelectedTenderType.Name));
                    }

                    MessageBoxResult result = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (result == MessageBoxResult.No)
                    {
                        return;
                    }

                    // The repository deletes by name, then the list is reloaded without being
                    // awaited.
                    await _tenderTypesdb.DeleteTenderType(SelectedTenderType.Name);

                    if (mSysVariables.PL_VPNModeOn)
                    {
                        GetTenderTypes();
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Flips ShowInactive and reloads from the database; the filter itself is applied by
        /// SearchRow at the end of GetTenderTypes.
        /// </summary>
        private void FilterActiveRecord()
        {
            if (ShowInactive)
            {
                ShowInactive = false;
            }
            else
            {
                ShowInactive = true;
            }

            GetTenderTypes();

        }

        /// <summary>
        /// Rebuilds SelectedTenderTypes from TenderTypes and keeps the selection at the same
        /// position, clamped to the new list; nothing happens before TenderTypes exists.
        /// </summary>
        private void SearchRow(string searchText)
        {
            if (TenderTypes != null)
            {
                // Position of the current selection in the old filtered list, or -1 if it is not
                // there.
                int rowIndex = SelectedTenderTypes.IndexOf(SelectedTenderType);

                if (!string.IsNullOrEmpty(searchText))
                {
                    // The search text is trimmed and lower-cased. Name and description are
                    // lower-cased before comparing, while GLNumber is compared as stored and
                    // skipped when null.
                    searchText = searchText.Trim().ToLower();
                    SelectedTenderTypes = new ObservableCollection<Entities.TenderTypesEntity>(TenderTypes.Where(tenderType => (tenderType.Name.ToLower().Contains(searchText)) || (tenderType.GLNumber != null && tenderType.GLNumber.Contains(searchText)) || (tenderType.Description.ToLower().Contains(searchText))));
                }
                else
                {
                    SelectedTenderTypes = new ObservableCollection<Entities.TenderTypesEntity>(TenderTypes);
                }

                // Inactive rows are dropped after the text search unless ShowInactive is on.
                if (!ShowInactive)
                {
                    SelectedTenderTypes = new ObservableCollection<Entities.TenderTypesEntity>(SelectedTenderTypes.Where(t => t.InActive == false));
                }

                if (SelectedTenderTypes.Any())
                {
                    // Clamps the old position into the new list. If the selected row was at index
                    // 5 and the new list has 3 rows, index 2 is selected, and an unknown old
                    // position selects index 0. If the new list is empty, SelectedTenderType keeps
                    // its old value.
                    if (rowIndex < 0)
                    {
                        rowIndex = 0;
                    }
                    else if (rowIndex >= SelectedTenderTypes.Count)
                    {
                        rowIndex = SelectedTenderTypes.Count - 1;
                    }

                    SelectedTenderType = SelectedTenderTypes[rowIndex];
                }
            }

        }

        /// <summary>
        /// Copies SelectedTenderType into the TenderType buffer and applies the rules for fixed
        /// tender types. It then awaits the reference check and loads the FEFT, MGA and picker
        /// settings; without a selection, only the enable flags and limits are reset.
        /// </summary>
        private async void LoadEditMode()
        {
            // Starts from everything enabled and the normal limit of 99, then narrows these below
            // for special rows.
            IsEnableInactive = IsEnableOnAccount = IsEnableFind = IsEnableDisplayOrder = true;
            IsTenderTypeUsed = false;
            MaxDisplayOrder = 99;

            if (SelectedTenderType != null)
            {
                Name = SelectedTenderType.Name;
                Description = SelectedTenderType.Description;
                GLNumber = SelectedTenderType.GLNumber;
                DisplayOrder = SelectedTenderType.DisplayOrder;
                // Order matters here. IsAccount true clears the GLNumber just copied above, and
                // IsCash or IsCashGuardIntegration true then turn IsAccount off again. The final
                // flags therefore follow the setter cascades rather than each stored value on its
                // own.
                IsAccount = SelectedTenderType.IsAccount;
                InActive = SelectedTenderType.InActive;
                IsCash = SelectedTenderType.IsCash;
                IsCashbookIntegration = SelectedTenderType.IsCashbookIntegration;

                IsCashGuardIntegration = SelectedTenderType.IsCashGuardIntegration;

                // Copied after IsCashbookIntegration, whose setter writes default connection
                // values, so the stored IP address and port replace those defaults.
                IPAddress = SelectedTenderType.IPAddress;
                PortNumber = SelectedTenderType.PortNumber;
                IsSalesInvoice = SelectedTenderType.IsSalesInvoice;
                IsLayBy = SelectedTenderType.IsLayBy;
                IsPOS = SelectedTenderType.IsPOS;
                IsEFTIntegration = SelectedTenderType.IsEFTIntegration;
                MerchantId = SelectedTenderType.MerchantId;
                EFTPort = SelectedTenderType.EFTPort;
                TimeoutPeriod = SelectedTenderType.TimeoutPeriod;
                TradeRootServer = SelectedTenderType.TradeRootServer;
                PEDIdList = SelectedTenderType.PEDIdList;
                IsPrintMerchantCopy = SelectedTenderType.IsPrintMerchantCopy;
                IsOpenCashDrawer = SelectedTenderType.IsOpenCashDrawer == null ? false : (bool)SelectedTenderType.IsOpenCashDrawer;

                if (SelectedTenderType.PEDIdList != null)
                {
                    // A stored list such as "A,B," splits into "A", "B" and an empty entry; the
                    // empty entry stays until AddPEDID removes it.
                    PEDIdEntities = new ObservableCollection<string>(SelectedTenderType.PEDIdList.Split(','));
                }
                else
                {
                    PEDIdEntities = new ObservableCollection<string>();
                }

                // Kept so that a failed save can restore the display order.
                _originalDisplayOrder = DisplayOrder;

                // The account description is only shown for non-account types with a GL number.
                // Because IsAccount true has already cleared GLNumber, accounts skip this and the
                // currency lookup.
                if (!IsAccount && !string.IsNullOrEmpty(GLNumber))
                {
                    AccountDesc = SelectedTenderType.AccountDesc;
                }
                if (!string.IsNullOrEmpty(GLNumber))
                {
                    // GetAccountCurrency blocks on the repository call; the label is the currency
                    // name followed by its symbol in brackets.
                    var currency = GetAccountCurrency(GLNumber);
                    AccountCurrency = (currency.CurrencyName + " (" + currency.CurrencySymbol + ")");
                }

                // Previous is offered except on the first row of the filtered list, and Next
                // except on the last.
                int rowIndex = SelectedTenderTypes.IndexOf(SelectedTenderType);
                ShowPrevious = rowIndex == 0 ? false : true;
                ShowNext = rowIndex == (SelectedTenderTypes.Count - 1) ? false : true;

                IsLoadForm = true;
                IsProcessing = true; //Do not delete

                // Fixed tender types are matched by upper-cased name. Cash cannot be made inactive
                // or switched to an account. Split payment and installment sale also lock the
                // display order and get limits of 100 and 101 respectively, and split payment
                // additionally disables the finder.
                if (SelectedTenderType.Name.ToUpper() == SystemVariables.TenderTypeCash)
                {
                    InActive = false;
                    IsEnableInactive = false;
                    IsEnableOnAccount = false;
                    IsProcessing = false;
                }
                else if (SelectedTenderType.Name.ToUpper() == SystemVariables.TenderTypeSplitPayment)
                {
                    MaxDisplayOrder = 100;
                    IsEnableDisplayOrder = false;
                    InActive = false;
                    IsEnableInactive = false;
                    IsEnableOnAccount = false;
                    IsEnableFind = false;
                    IsProcessing = false;
                }
                else if (SelectedTenderType.Name.ToUpper() == SystemVariables.TenderTypeInstallmentSale)
                {
                    MaxDisplayOrder = 101;
                    IsEnableDisplayOrder = false;
                    InActive = false;
                    IsEnableInactive = false;
                    IsEnableOnAccount = false;
                    IsProcessing = false;
                }

                try
                {
                // Any reference count above zero marks the tender type as used, after which it
                // cannot be made inactive. This await is where control first returns to
                // OpenAddForm.
                if (await _tenderTypesdb.GetTenderTypeReferences(Name) > 0)
                {
                    IsTenderTypeUsed = true;
                }

                if (IsTenderTypeUsed)
                {
                    InActive = false;
                    IsEnableInactive = false;
                }
                IsFEFTIntegration = SelectedTenderType.IsFEFTIntegration;
                ServerUrl = SelectedTenderType.ServerUrl;
                IsFEFTPrintMerchantCopy = SelectedTenderType.IsFEFTPrintMerchantCopy;
                IsFEFTMobileNumberRequired = SelectedTenderType.IsFEFTMobileNumberRequired;
                FEFTMerchantId = SelectedTenderType.FEFTMerchantId;
                // Rebuilds the transaction list before it is indexed below.
                GetFortifiedEFTTransactionType();
                // A stored number n selects entry n-1 of the list, which is numbered from 1, so 12
                // selects index 11, the "12 - ..." entry; zero means none is chosen. Setting
                // FEFTTransaction runs SetTransaction, which writes the matching enum value back
                // into the buffer.
                if (SelectedTenderType.FEFTTransaction != 0)
                {
                    FEFTTransaction = FEFTTransactionsList.ElementAt(SelectedTenderType.FEFTTransaction - 1);
                }

                IsMGAIntegration = SelectedTenderType.IsMGAIntegration;
                MGAServerUrl = SelectedTenderType.MGAServerUrl;
                MGAUsername = SelectedTenderType.MGAUsername;
                MGAPassword = SelectedTenderType.MGAPassword;

                // If several integration flags are stored, the first in EFT, FEFT, MGA order sets
                // the picker. With none set, only IsEFTIntegrationSelected is cleared, and the
                // picker keeps its previous choice.
                if (SelectedTenderType.IsEFTIntegration)
                {
                    SelectedEFTIntegrationType = EnumHelper.GetDescriptionAttribute(EFTIntegrationEnum.Innervation);
                    IsEFTIntegrationSelected = true;

                }
                else if (SelectedTenderType.IsFEFTIntegration)
                {
                    SelectedEFTIntegrationType = EnumHelper.GetDescriptionAttribute(EFTIntegrationEnum.Fortified);
                    IsEFTIntegrationSelected = true;
                }
                else if (SelectedTenderType.IsMGAIntegration)
                {
                    SelectedEFTIntegrationType = EnumHelper.GetDescriptionAttribute(EFTIntegrationEnum.MrGreenAfrica);
                    IsEFTIntegrationSelected = true;
                }
                else
                {
                    IsEFTIntegrationSelected = false;
                }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }


            }

        }

        /// <summary>
        /// Resets the buffer to defaults for a new tender type and proposes the next free display
        /// order.
        /// </summary>
        private void LoadAddMode()
        {
            PEDIdEntities = new ObservableCollection<string>();
            IsEnableInactive = IsEnableOnAccount = IsEnableFind = IsEnableDisplayOrder = true;
            IsTenderTypeUsed = false;
            MaxDisplayOrder = 99;
            Name = string.Empty;
            Description = string.Empty;
            GLNumber = string.Empty;
            IsAccount = false;
            InActive = false;
            AccountDesc = string.Empty;
            AccountCurrency = string.Empty;
            // The next order is one more than the highest order outside split payment. With a
            // highest order of 7 and split payment at 8, this gives 8, which is bumped to 9; a
            // highest order of 99 gives 100, which is capped to 99. With no such rows, Max throws,
            // and the caller's catch reports it.
            int? displayOrder = TenderTypes.Where(t => t.Name.ToUpper() != SystemVariables.TenderTypeSplitPayment).Max(t => t.DisplayOrder) + 1;
            Palladium.Entities.TenderTypesEntity tenderTypeSplitPayment = TenderTypes.Where(t => t.Name.ToUpper() == SystemVariables.TenderTypeSplitPayment).FirstOrDefault();
            if (tenderTypeSplitPayment != null && tenderTypeSplitPayment.DisplayOrder == displayOrder)
            {
                displayOrder = displayOrder + 1;
            }

            if (displayOrder > 99)
            {
                displayOrder = 99;
            }

            DisplayOrder = _originalDisplayOrder = (int)displayOrder;

            // Clearing cashbook integration also clears IPAddress and PortNumber through
            // CashbookIntegrationChange.
            IsCashbookIntegration = false;
            IsCashGuardIntegration = false;
            IsEFTIntegration = false;
            ShowPrevious = false;
            ShowNext = false;
            MerchantId = string.Empty;
            TradeRootServer = string.Empty;
            EFTPort = 0;
            // New tender types start with a timeout period of 10.
            TimeoutPeriod = 10;
            PEDId = string.Empty;
            IsNew = true;
            IsProcessing = true; //Do not delete
            IsPrintMerchantCopy = false;
            // An empty FEFTTransaction makes SetTransaction return early, so the stored
            // transaction number is zeroed explicitly two lines below.
            FEFTTransaction = ServerUrl = FEFTMerchantId = String.Empty;
            IsFEFTIntegration = IsFEFTPrintMerchantCopy = IsFEFTMobileNumberRequired = false;
            TenderType.FEFTTransaction = 0;
            PEDIdList = string.Empty;
            IsMGAIntegration = false;
            MGAServerUrl = MGAUsername = MGAPassword = string.Empty;
            // IsCash false is set after IsAccount false; neither setter cascades when given false.
            IsCash = false;
            IsOpenCashDrawer = false;
            IsSalesInvoice = IsLayBy = IsPOS = false;
            // Refreshes the transaction list and returns the picker to the default integration,
            // which also re-announces the three visibility flags.
            GetFortifiedEFTTransactionType();
            SelectedEFTIntegrationType = EnumHelper.GetDescriptionAttribute(EFTIntegrationEnum.Innervation);
        }

        /// <summary>
        /// Fills FEFTTransactionsList with 16 entries formatted "n - description", with n starting
        /// at 1. SetTransaction parses the text after the hyphen and LoadEditMode picks entry n-1,
        /// so the numbering and order here must stay aligned with both.
        /// </summary>
        private void GetFortifiedEFTTransactionType()
        {
            try
            {
                FEFTTransactionsList = new List<string>();
                FEFTTransactionsList.Add("1 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Balance));
                FEFTTransactionsList.Add("2 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.CashOut));
                FEFTTransactionsList.Add("3 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.CheckCardType));
                FEFTTransactionsList.Add("4 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Disconnect));
                FEFTTransactionsList.Add("5 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.GetSubCard));
                FEFTTransactionsList.Add("6 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.InitiateSession));
                FEFTTransactionsList.Add("7 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Login));
                FEFTTransactionsList.Add("8 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Logoff));
                FEFTTransactionsList.Add("9 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Preauth));
                FEFTTransactionsList.Add("10 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PreauthOffline));
                FEFTTransactionsList.Add("11 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PreauthOnline));
                FEFTTransactionsList.Add("12 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Purchase));
                FEFTTransactionsList.Add("13 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PurchaseOffline));
                FEFTTransactionsList.Add("14 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.PurchaseOnline));
                FEFTTransactionsList.Add("15 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Reconcile));
                FEFTTransactionsList.Add("16 - " + EnumHelper.GetDescriptionAttribute(FEFTTransactionEnum.Refund));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Moves to the row before the current one in the filtered list and reloads the form;
        /// LoadEditMode sets ShowPrevious false at the first row.
        /// </summary>
        private void GoPrevious()
        {
            SelectedTenderType = SelectedTenderTypes.ElementAt(SelectedTenderTypes.IndexOf(SelectedTenderType) - 1);
            LoadEditMode();
        }

        /// <summary>
        /// Moves to the following row the same way; any exception, such as stepping past the last
        /// row, is silently swallowed.
        /// </summary>
        private void GoNext()
        {
            try
            {
                SelectedTenderType = SelectedTenderTypes.ElementAt(SelectedTenderTypes.IndexOf(SelectedTenderType) + 1);
                LoadEditMode();
            }
            catch
            {
            }

        }

        /// <summary>
        /// Called from the IsCashbookIntegration setter. Turning integration on fills in a fixed
        /// default IPAddress and port 2233, and turning it off clears them to empty and 0.
        /// </summary>
        private void CashbookIntegrationChange()
        {
            if (IsCashbookIntegration)
            {
                // Cashbook default Ip Address and Port Number when integration is checked
                IPAddress = "127.0.0.1";
                PortNumber = 2233;
            }
            else
            {
                IPAddress = string.Empty;
                PortNumber = 0;
            }
        }

        /// <summary>
        /// Adds the typed PEDId to both the collection and the comma-terminated PEDIdList, then
        /// clears the input. Blank input does nothing, and a duplicate raises an error message.
        /// </summary>
        public void AddPEDID()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(PEDId))
                {
                    if (PEDIdEntities.Contains(PEDId))
                    {
                        throw new InvalidUserOperationException("The specified PED ID is already exists in the list.");
                    }

                    PEDIdEntities.Add(PEDId);
                    // Drops the empty entry that splitting a comma-terminated list leaves behind
                    // in edit mode; Remove takes out only the first such entry.
                    PEDIdEntities.Remove("");
                    RaisePropertyChanged(() => this.PEDIdEntities);

                    // For example, an empty list plus "A" becomes "A,", and "A," plus "B" becomes
                    // "A,B,".
                    if (!string.IsNullOrWhiteSpace(PEDIdList))
                    {
                        PEDIdList = PEDIdList + PEDId + ",";
                    }
                    else
                    {
                        PEDIdList = PEDId + ",";
                    }

                    PEDId = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected ID and the comma after it from PEDIdList, then removes it from the
        /// collection. For example, removing "A" from "A,B," cuts 2 characters at index 0, leaving
        /// "B,".
        /// </summary>
        public void RemovePEDID()
        {
            if (!string.IsNullOrWhiteSpace(SelectedPEDId))
            {
                PEDIdList = PEDIdList.Remove(PEDIdList.IndexOf(SelectedPEDId), SelectedPEDId.Length + 1);
                PEDIdEntities.Remove(SelectedPEDId);
                RaisePropertyChanged(() => this.PEDIdEntities);
            }
        }

        /// <summary>
        /// Waits synchronously for the repository lookup through Task.Result, so failures arrive
        /// wrapped in AggregateException and are rethrown to the caller.
        /// </summary>
        public CurrencyEntity GetAccountCurrency(string accountNumber)
        {
            try
            {
                return _tenderTypesdb.GetAccountCurrency(accountNumber).Result;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Checks only that the three MGA fields are non-null, then reports whether
        /// MGAServiceHelper can connect with them.
        /// </summary>
        public void TestMGA()
        {
            if (MGAUsername == null || MGAPassword == null || MGAServerUrl == null)
            {
                MessageBox.Show("Please Enter valid Server Url, Username and Password.");
                return;
            }

            MGAServiceHelper _mrGreenService = new MGAServiceHelper();

            if (_mrGreenService.IsMGAConnection(MGAServerUrl, MGAUsername, MGAPassword))
            {
                MessageBox.Show("Connection Successful!", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            else
            {
                MessageBox.Show("Communication Error: Mr Green Server cannot be reached.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        /// <summary>
        /// Requires a server URL and a chosen transaction, although only ServerUrl is passed to the
        /// connection test; the helper is built with an empty tender type list.
        /// </summary>
        public void TestFEFT()
        {
            if (ServerUrl == null || FEFTTransaction == null)
            {
                MessageBox.Show("Please Enter valid Server Url and Transaction Entity.");
                return;
            }

            Palladium.Common.Services.FEFTServiceHelper _fortifiedService = new Common.Services.FEFTServiceHelper(new List<Palladium.Entities.TenderTypesEntity>());

            if (_fortifiedService.IsFEFTConnection(ServerUrl))
            {
                MessageBox.Show("Connection Successful!", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            else
            {
                MessageBox.Show("Communication Error: Fortified Server cannot be reached.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        #endregion
    }
}
