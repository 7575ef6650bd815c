/*
 * A WPF view model for the bank-feed setup screen. It lists stored bank configurations with a text
 * filter and an active filter, and drives an add/edit form that picks a country and a bank. The
 * form links or re-verifies that bank through YodleeIntegrationViewModel to get its accounts, then
 * saves each mapped account and imports its transactions. Country and bank lists load
 * asynchronously from BankConfigurationDB, and generation counters let only the newest load write
 * its result. A catalogue refresh runs through a single-flight helper; closing the form cancels
 * it, and a verify that starts while a stored list exists hands it off. The newest verify owns a
 * token source kept under a lock, so a later verify or a close cancels the one before.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.BusinessService.Business.BankManager;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Business.BankManager;
using Palladium.Entities;
using Palladium.Entities.Yodlee;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.YodleeIntegrationService;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Shared;
using System.Configuration;

namespace Palladium.ViewModels.Business.BankManager
{

    /// <summary>
    /// the ui
    /// </summary>
    public class BankConfigurationsViewModel : BaseViewModel
    {
        /// <summary>
        /// Shown on the loading panel when a verify begins; the progress callback passed to the
        /// link calls replaces it as linking proceeds.
        /// </summary>
        internal const string ContactingYodleeMessage = "Contacting Yodlee.";
        #region Private Declarations

        /// <summary>
        /// The database repository.
        /// </summary>
        private BankConfigurationDB _bankConfigurationDB;

        /// <summary>
        /// Imports Yodlee statement transactions.
        /// </summary>
        private readonly YodleeStatementImportService _yodleeStatementImportService;

        /// <summary>
        /// Guards the active link operation.
        /// </summary>
        private readonly object _activeLinkOperationGate = new object();
        /// <summary>
        /// Runs at most one catalogue refresh at a time. RefreshBanks starts it, and
        /// CancelCatalogRefresh, reached from the close and verify paths, cancels it and returns
        /// its task.
        /// </summary>
        private readonly BankConfigurationsViewModel.CancellableSingleFlightOperation
            _catalogRefreshOperation = new BankConfigurationsViewModel.CancellableSingleFlightOperation();
        /// <summary>
        /// Token source of the newest verify. It is read and replaced only under
        /// _activeLinkOperationGate. A new verify cancels the previous one and closing the form
        /// cancels it; the verify's finally clears the field only if it still holds its own source.
        /// </summary>
        private CancellationTokenSource _activeLinkOperation;
        /// <summary>
        /// Why the running catalogue refresh was cancelled, kept as an int so Interlocked and
        /// Volatile can act on it. RefreshBankCatalogAsync reads it in a catch filter and resets it
        /// to None in its finally.
        /// </summary>
        private int _catalogRefreshCancellationReason =
            (int)CatalogRefreshCancellationReason.None;

        /// <summary>
        /// Selected bank configurations.
        /// </summary>
        private ObservableCollection<BankConfigurationEntity> _selectedBankConfigurations;

        /// <summary>
        /// All bank configurations.
        /// </summary>
        private ObservableCollection<BankConfigurationEntity> _bankConfigurations;

        /// <summary>
        /// All bankaccounts.
        /// </summary>
        private ObservableCollection<BankConfigurationEntity> _bankAccounts;

        /// <summary>
        /// The bank list.
        /// </summary>
        private ObservableCollection<BankEntity> _bankList;

        /// <summary>
        /// The country list.
        /// </summary>
        private ObservableCollection<BankEntity> _countryList;

        /// <summary>
        /// The selected bank configuration
        /// </summary>
        private BankConfigurationEntity _selectedBankConfiguration;

        /// <summary>
        /// The selected bank configuration
        /// </summary>
        private BankConfigurationEntity _bankAccount;

        /// <summary>
        /// The bank configuration opt entity
        /// </summary>
        private OptFieldsEntity _bankConfigurationOptEntity;


        /// <summary>
        /// Selected Bank
        /// </summary>
        private BankEntity _selectedBank;

        /// <summary>
        /// Selected Country
        /// </summary>
        private BankEntity _selectedCountry;

        /// <summary>
        /// The bankname
        /// </summary>
        private string _bankName;

        /// <summary>
        /// The profilenumber
        /// </summary>
        private string _profileNumber;

        /// <summary>
        /// The pin
        /// </summary>
        private string _pin;

        /// <summary>
        /// Search field
        /// </summary>
        private string _searchText;

        /// <summary>
        /// Last Statement Date
        /// </summary>
        private DateTime _lastStatementDate;

        /// <summary>
        /// is cancel
        /// </summary>
        private bool _isCancel;

        /// <summary>
        /// This property will allow the user to choose whether bank processing should automatic when new transactions are available.
        /// </summary>
        private bool _autoSync;

        /// <summary>
        /// The InActive account
        /// </summary>
        private bool _inActive;

        /// <summary>
        /// Is checkbox active
        /// </summary>
        private bool _chkIsActive;

        /// <summary>
        /// Is Ok
        /// </summary>
        private bool _isOk;

        /// <summary>
        /// Starts true and the constructor sets it true again; nothing in this class sets it false.
        /// </summary>
        private bool _isBankListEnabled = true;

        /// <summary>
        /// Loading panel visibility
        /// </summary>
        private bool _showLoadingPanel;

        /// <summary>
        /// Loading Panel content
        /// </summary>
        private string _loadingPanelContent = "Loading...";

        /// <summary>
        /// Bank login panel visibility
        /// </summary>
        private bool _isBankLoginPanelEnabled;

        /// <summary>
        /// Bank configuration panel visibility
        /// </summary>
        private bool _isBankConfigurationPanelEnabled;

        /// <summary>
        /// Is OK button enabled
        /// </summary>
        private bool _isEnabledOK;

        /// <summary>
        /// isBank Details Panel Enabled
        /// </summary>
        private bool _isBankDetaisPanelEnabled;

        /// <summary>
        /// if reconfiguration button is clickd
        /// </summary>
        private bool _isReConfiguration;

        /// <summary>
        /// if edit screen 
        /// </summary>
        private bool _isEditMode;
        /// <summary>
        /// yodleeList
        /// </summary>
        private ObservableCollection<BankConfigurationEntity> _yodleeUser;
        /// <summary>
        /// Incremented for each country-list load. A load applies its result only if no newer load
        /// started meanwhile, so a slow database read cannot overwrite a newer country list.
        /// </summary>
        private int _countryListBindingGeneration;
        /// <summary>
        /// Same rule for bank-list loads. A country load also increments it, because every country
        /// load ends by reloading the bank list.
        /// </summary>
        private int _bankListBindingGeneration;
        /// <summary>
        /// Bound through CanRefreshBankCatalog; false while RefreshBankCatalogAsync runs.
        /// </summary>
        private bool _canRefreshBankCatalog = true;
        /// <summary>
        /// Set by BindBankListAsync from the bank count and read, together with the list itself, by
        /// HasStoredCatalog.
        /// </summary>
        private bool _isStoredCatalogAvailable;
        /// <summary>
        /// False from the start of a refresh until the refreshed list has been bound. While it is
        /// false, BindBankListAsync writes its own stored-list status message.
        /// </summary>
        private bool _isMiddlewareCatalogReady;
        /// <summary>
        /// Written by BindBankListAsync and by RefreshBankCatalogAsync, and the later write wins. A
        /// refresh therefore sets its final message only after rebinding the lists.
        /// </summary>
        private string _catalogStatusMessage;

        #endregion Private Declarations

        #region Public Properties

        /// <summary>
        /// Gets or sets the AllBankConfigurations
        /// </summary>
        public ObservableCollection<BankConfigurationEntity> AllBankConfigurations
        {
            get
            {
                return _bankConfigurations;
            }

            set
            {
                _bankConfigurations = value;
                RaisePropertyChanged(() => AllBankConfigurations);
            }
        }

        /// <summary>
        /// Gets or sets the bank list.
        /// </summary>
        public ObservableCollection<BankEntity> BankList
        {
            get { return _bankList; }
            set
            {
                _bankList = value;
                RaisePropertyChanged(() => BankList);
            }
        }

        /// <summary>
        /// Gets or sets the list of countries.
        /// </summary>
        public ObservableCollection<BankEntity> CountryList
        {
            get { return _countryList; }
            set
            {
                _countryList = value;
                RaisePropertyChanged(() => CountryList);
            }
        }

        /// <summary>
        /// Gets or sets the selected bank configurations.
        /// </summary>
        /// <value>
        /// The selected bank configurations.
        /// </value>
        public ObservableCollection<BankConfigurationEntity> SelectedBankConfigurations
        {
            get { return _selectedBankConfigurations; }
            set
            {
                _selectedBankConfigurations = value;
                RaisePropertyChanged(() => SelectedBankConfigurations);
            }
        }

        /// <summary>
        /// Gets or sets the bank account.
        /// </summary>
        /// <value>
        /// The bank account.
        /// </value>
        public ObservableCollection<BankConfigurationEntity> BankAccounts
        {
            get { return _bankAccounts; }
            set
            {
                _bankAccounts = value;
                RaisePropertyChanged(() => BankAccounts);
            }
        }

        /// <summary>
        /// Provider catalogue refresh is explicit, cannot be reentered, and disables
        /// the control until its operation completes.
        /// </summary>
        public bool CanRefreshBankCatalog
        {
            get { return _canRefreshBankCatalog; }
            private set
            {
                _canRefreshBankCatalog = value;
                RaisePropertyChanged(() => CanRefreshBankCatalog);
            }
        }

        /// <summary>
        /// Gets or sets the selected bank.
        /// </summary>
        /// <value>
        /// The selected bank.
        /// </value>
        public BankEntity SelectedBank
        {
            get
            {
                return _selectedBank;
            }
            set
            {
                _selectedBank = value;
                RaisePropertyChanged(() => SelectedBank);
                // Re-evaluates the login panel on every assignment, including null and the empty
                // placeholder set when a new-configuration form opens.
                HideLoginControls();
            }
        }

        //to hide the login and configuration controls if not after selecting any bank from popup
        private void HideLoginControls()
        {
            try
            {
                // The panel opens only for a bank that has both an id and a name. An empty
                // BankEntity keeps it closed whenever those properties are null.
                if (SelectedBank != null && SelectedBank.BankId != null && SelectedBank.BankName != null)
                {
                    IsBankLoginPanelEnabled = true;

                }
                else
                {
                    IsBankLoginPanelEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Gets or sets the selected country.
        /// </summary>
        /// <value>
        /// The selected country.
        /// </value>
        public BankEntity SelectedCountry
        {
            get
            {
                return _selectedCountry;
            }
            set
            {
                _selectedCountry = value;
                RaisePropertyChanged(() => SelectedCountry);
                // Starts a bank-list load for the new country without awaiting it. The call takes
                // a fresh generation, so any earlier load still in flight discards its result.
                // Callers that need the list, such as AddBankConfiguration, await a further
                // BindBankList call.
                BindBankList();
            }
        }


        /// <summary>
        /// Gets or sets the OptEntity Configuration
        /// </summary>
        public OptFieldsEntity BankConfigurationOptEntity
        {
            get
            {
                return _bankConfigurationOptEntity;
            }

            set
            {
                _bankConfigurationOptEntity = value;
                RaisePropertyChanged(() => BankConfigurationOptEntity);
            }
        }


        /// <summary>
        /// Gets or sets the selected bank configuration.
        /// </summary>
        /// <value>
        /// The selected bank configuration.
        /// </value>
        public BankConfigurationEntity SelectedBankConfiguration
        {
            get { return _selectedBankConfiguration; }
            set
            {
                _selectedBankConfiguration = value;
                RaisePropertyChanged(() => SelectedBankConfiguration);
            }
        }

        /// <summary>
        /// Gets or sets the bank account.
        /// </summary>
        /// <value>
        /// The bank account.
        /// </value>
        public BankConfigurationEntity BankAccount
        {
            get { return _bankAccount; }
            set
            {
                _bankAccount = value;
                RaisePropertyChanged(() => BankAccount);
            }
        }

        /// <summary>
        /// Gets or sets the Searchtext
        /// </summary>
        /// <value>
        /// The search text.
        /// </value>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // SearchRow rebuilds the filtered list from the new text before SearchText's own
                // change notification is raised.
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        /// <summary>
        /// Gets or sets the bank profile number.
        /// </summary>
        public string ProfileNumber
        {
            get { return _profileNumber; }
            set
            {
                _profileNumber = value;
                RaisePropertyChanged(() => ProfileNumber);
            }
        }

        /// <summary>
        /// Gets or sets the Pin
        /// </summary>
        public string Pin
        {
            get { return _pin; }
            set
            {
                _pin = value;
                RaisePropertyChanged(() => Pin);
            }
        }
        /// <summary>
        /// Gets or sets the bank name.
        /// </summary>
        public string BankName
        {
            get { return _bankName; }
            set
            {
                _bankName = value;
                RaisePropertyChanged(() => BankName);
            }
        }

        /// <summary>
        /// Gets or sets the last statement date.
        /// </summary>
        public DateTime LastStatementDate
        {
            get { return _lastStatementDate; }
            set
            {
                _lastStatementDate = value;
                RaisePropertyChanged(() => LastStatementDate);
            }
        }

        /// <summary>
        /// IsCancel
        /// </summary>
        public bool IsCancel
        {
            get
            {
                return _isCancel;
            }

            set
            {
                _isCancel = value;
                RaisePropertyChanged(() => IsCancel);
            }
        }

        /// <summary>
        /// This property will allow the user to choose whether bank processing should automatic when new transactions are available.
        /// </summary>
        public bool AutoSync
        {
            get { return _autoSync; }
            set
            {
                _autoSync = value;
                RaisePropertyChanged(() => AutoSync);
            }
        }

        /// <summary>
        ///In Active checkbox.
        /// </summary>
        public bool InActive
        {
            get { return _inActive; }
            set
            {
                _inActive = value;
                RaisePropertyChanged(() => InActive);
                // Changing the flag counts as an edit, so OK becomes enabled once any account rows
                // are loaded. Nothing here disables it again.
                if (BankAccounts != null && BankAccounts.Count > 0)
                {
                    IsEnabledOK = true;
                }
            }
        }

        /// <summary>
        /// True if the checkbox is true
        /// </summary>
        public bool ChkIsActive
        {
            get
            {
                return _chkIsActive;
            }

            set
            {
                _chkIsActive = value;
                RaisePropertyChanged(() => ChkIsActive);
            }
        }

        /// <summary>
        /// true if it is ok
        /// </summary>
        public bool IsOk
        {
            get
            {
                return _isOk;
            }

            set
            {
                _isOk = value;
                RaisePropertyChanged(() => IsOk);
            }
        }

        /// <summary>
        /// true if Bank List Enabled
        /// </summary>
        public bool IsBankListEnabled
        {
            get
            {
                return _isBankListEnabled;
            }

            set
            {
                _isBankListEnabled = value;
                RaisePropertyChanged(() => IsBankListEnabled);
            }
        }

        /// <summary>
        /// true if bank login panel is Enabled
        /// </summary>
        public bool IsBankLoginPanelEnabled
        {
            get
            {
                return _isBankLoginPanelEnabled;
            }

            set
            {
                _isBankLoginPanelEnabled = value;
                RaisePropertyChanged(() => IsBankLoginPanelEnabled);
            }
        }

        /// <summary>
        /// true if loading panel is Enabled
        /// </summary>
        public bool ShowLoadingPanel
        {
            get
            {
                return _showLoadingPanel;
            }

            set
            {
                _showLoadingPanel = value;
                RaisePropertyChanged("ShowLoadingPanel");
            }
        }
        /// <summary>
        /// sets the loading panel Content
        /// </summary>
        public string LoadingPanelContent
        {
            get
            {
                return _loadingPanelContent;
            }

            set
            {
                // Null or empty content falls back to the default text, so the panel never shows a
                // blank message.
                if (!string.IsNullOrEmpty(value))
                {
                    _loadingPanelContent = value;
                }
                else
                {
                    _loadingPanelContent = "Loading...";

                }
                RaisePropertyChanged("LoadingPanelContent");
            }
        }


        /// <summary>
        /// true if Bank config panel is Enabled
        /// </summary>
        public bool IsBankConfigurationPanelEnabled
        {
            get
            {
                return _isBankConfigurationPanelEnabled;
            }

            set
            {
                _isBankConfigurationPanelEnabled = value;
                RaisePropertyChanged(() => IsBankConfigurationPanelEnabled);
            }
        }

        /// <summary>
        /// true if OK button is enabled
        /// </summary>
        public bool IsEnabledOK
        {
            get
            {
                return _isEnabledOK;
            }

            set
            {
                _isEnabledOK = value;
                RaisePropertyChanged(() => IsEnabledOK);
            }
        }

        /// <summary>
        /// true if BankDetaisPanelEnabled
        /// </summary>
        public bool IsBankDetaisPanelEnabled
        {
            get
            {
                return _isBankDetaisPanelEnabled;
            }

            set
            {
                _isBankDetaisPanelEnabled = value;
                RaisePropertyChanged(() => IsBankDetaisPanelEnabled);
            }
        }
        /// <summary>
        /// Is Reconfiguration
        /// </summary>
        public bool IsReConfiguration
        {
            get
            {
                return _isReConfiguration;
            }

            set
            {
                _isReConfiguration = value;
                RaisePropertyChanged(() => IsReConfiguration);
            }
        }

        /// <summary>
        /// Is edit mode
        /// </summary>
        public bool IsEditMode
        {
            get
            {
                return _isEditMode;
            }

            set
            {
                _isEditMode = value;
                RaisePropertyChanged(() => IsEditMode);
            }
        }

        /// <summary>
        /// Whether the locally stored catalogue currently exposes banks.
        /// </summary>
        public bool IsStoredCatalogAvailable
        {
            get
            {
                return _isStoredCatalogAvailable;
            }

            set
            {
                _isStoredCatalogAvailable = value;
                RaisePropertyChanged(() => IsStoredCatalogAvailable);
            }
        }

        /// <summary>
        /// Whether the middleware provider refresh has completed.
        /// </summary>
        public bool IsMiddlewareCatalogReady
        {
            get
            {
                return _isMiddlewareCatalogReady;
            }

            set
            {
                _isMiddlewareCatalogReady = value;
                RaisePropertyChanged(() => IsMiddlewareCatalogReady);
            }
        }

        /// <summary>
        /// Operator-visible status for the bank catalogue.
        /// </summary>
        public string CatalogStatusMessage
        {
            get
            {
                return _catalogStatusMessage;
            }

            set
            {
                _catalogStatusMessage = value;
                RaisePropertyChanged(() => CatalogStatusMessage);
            }
        }

        #endregion Public Properties

        #region Public Commands

        /// <summary>
        /// Gets or sets the filter command.
        /// </summary>
        /// <value>
        /// The filter command.
        /// </value>
        public RelayCommand FilterCommand { get; set; }

        /// <summary>
        /// Gets or sets the delete bankconfiguration command.
        /// </summary>
        /// <value>
        /// The delete bankconfiguration command.
        /// </value>
        public RelayCommand DeleteBankConfigurationCommand { get; set; }

        /// <summary>
        /// Gets or sets the new bank configuration command.
        /// </summary>
        /// <value>
        /// The new bank configuration command.
        /// </value>
        public RelayCommand<bool> NewBankConfigurationCommand { get; set; }

        /// <summary>
        /// Gets or sets the update Bankconfiguration command.
        /// </summary>
        /// <value>
        /// The update Bankconfiguration command.
        /// </value>
        public RelayCommand UpdateBankConfigurationCommand { get; set; }

        /// <summary>
        /// Gets or sets the save Bankconfiguration command.
        /// </summary>
        /// <value>
        /// The save Bankconfiguration command.
        /// </value>
        public RelayCommand SaveBankConfigurationCommand { get; set; }

        /// <summary>
        /// Gets or sets the close configuration form command.
        /// </summary>
        /// <value>
        /// The close configuration form command.
        /// </value>
        public RelayCommand CloseAddEditBankConfigurationFormCommand { get; set; }

        /// <summary>
        /// Gets or sets the bank List command.
        /// </summary>
        /// <value>
        /// The BankList command.
        /// </value>
        public RelayCommand<bool> BankListCommand { get; set; }

        /// <summary>
        /// Gets or sets the pick bank command.
        /// </summary>
        /// <value>
        /// The pick bank command.
        /// </value>
        public RelayCommand PickBankCommand { get; set; }

        /// <summary>
        /// Gets or sets the refresh bank command.
        /// </summary>
        /// <value>
        /// The refresh bank command.
        /// </value>
        public RelayCommand RefreshBankCommand { get; set; }

        /// <summary>
        /// Veriy login credentails and collects the bank accounts
        /// </summary>
        public RelayCommand VerifyBankConfigurationCommand { get; set; }

        /// <summary>
        /// reconfigure button click
        /// </summary>
        public RelayCommand ReConfigureCommand { get; set; }


        #endregion Public Commands

        #region Public Events


        /// <summary>
        /// Raised by AddBankConfiguration once the form state is prepared, with true for edit.
        /// </summary>
        public event dlgtOpenAddEditAssetForm eventOpenAddEditBankConfigurationForm;
        public delegate void dlgtOpenAddEditAssetForm(bool isEdit);


        /// <summary>
        /// Raised after a successful save or update, and by the close command.
        /// </summary>
        public event dlgtCloseAddEditAssetForm eventCloseAddEditBankConfigurationForm;
        public delegate void dlgtCloseAddEditAssetForm();

        //open the Account Picker
        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;
        /// <summary>
        /// Receives the picker view model built by PickBankClick.
        /// </summary>
        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);

        #endregion Public Events

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="BankConfigurationsViewModel"/> class.
        /// </summary>
        public BankConfigurationsViewModel()
        {
            try
            {
                // The repository and the import service are created first because the bind calls
                // below use them.
                _bankConfigurationDB = new BankConfigurationDB();

                _yodleeStatementImportService = new YodleeStatementImportService();
                // The collections exist before any filter or account path reads them. SearchRow,
                // for example, calls IndexOf on SelectedBankConfigurations.
                SelectedBankConfigurations = new ObservableCollection<BankConfigurationEntity>();

                BankAccounts = new ObservableCollection<BankConfigurationEntity>();

                BankList = new ObservableCollection<BankEntity>();
                CountryList = new ObservableCollection<BankEntity>();
                // Assigning these placeholders runs both setters. SelectedBank updates the login
                // panel, and SelectedCountry starts a bank-list load that returns at once when the
                // placeholder's country code is empty.
                SelectedBank = new BankEntity();
                SelectedCountry = new BankEntity();

                // Each command is built without a can-execute test, so each one can always
                // execute.
                DeleteBankConfigurationCommand = new RelayCommand(DeleteBankConfiguationClick);
                NewBankConfigurationCommand = new RelayCommand<bool>(AddBankConfiguration);
                SaveBankConfigurationCommand = new RelayCommand(SaveBankConfigurationDetails);
                RefreshBankCommand = new RelayCommand(RefreshBanks);
                VerifyBankConfigurationCommand = new RelayCommand(VerifyBankConfiguration);
                UpdateBankConfigurationCommand = new RelayCommand(UpdateBankConfigurationDetails);
                CloseAddEditBankConfigurationFormCommand = new RelayCommand(CloseAddEditBankConfigurationForm);
                FilterCommand = new RelayCommand(FilterActiveRecord);
                PickBankCommand = new RelayCommand(PickBankClick);
                ReConfigureCommand = new RelayCommand(ReConfigureClick);
                // The statement date defaults to today with no time part.
                LastStatementDate = DateTime.Now.Date;
                // BindCountryList and GetBankConfigurationList are async void. Both start here and
                // finish later, so the constructor returns before either list is filled, and their
                // errors surface through ErrorDialog rather than in this catch.
                BindCountryList();

                GetBankConfigurationList();


                // Fresh screen state: bank list on, account panel and OK off.
                IsBankListEnabled = true;
                IsBankConfigurationPanelEnabled = false;
                IsEnabledOK = false;

                var value = SelectedBank.Id;

                // Opens the login panel only if the placeholder bank already has a name.
                // HideLoginControls, run by the SelectedBank setter above, uses a stricter test
                // that needs both id and name.
                if (SelectedBank.BankName != null)
                {
                    IsBankLoginPanelEnabled = true;
                }
                else
                {
                    IsBankLoginPanelEnabled = false;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        #endregion Constructor

        #region Reconfigure click
        /// <summary>
        /// Sets the view for bank credentials check is reconfiguration or not
        /// </summary>
        private void ReConfigureClick()
        {
            try
            {
                // this is to change the  veiw to same as at the time of configuration
                IsReConfiguration = false;
                // Clearing IsReConfiguration while IsEditMode stays true sends the next verify
                // down the re-verify path in VerifyBankConfiguration instead of the new-link path.
                IsBankLoginPanelEnabled = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        #region PickBank

        /// <summary>
        /// Picks the bank.
        /// </summary>
        private void PickBankClick()
        {
            try
            {
                // The picker view model is built before checking for a listener and is only handed
                // to EventOpenAccountPickerForm; with no subscriber nothing is shown.
                var vm = new Palladium.ViewModels.ControlPanel.AccountPickerViewModel(Palladium.Common.Enums.AcctToFind.Banks, false, false, "", "",
                             NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.No);
                if (EventOpenAccountPickerForm != null)
                {
                    EventOpenAccountPickerForm(vm);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        #endregion PickBank

        #region User Defined Methods

        /// <summary>
        /// Updates the bank configuration details.
        /// </summary>
        private async void UpdateBankConfigurationDetails()
        {
            try
            {
                // Only active rows are checked, and each needs a GL account and a first import
                // date; inactive rows may lack both. On failure nothing is written and the loading
                // panel never appears.
                if (BankAccounts != null && BankAccounts.Where(b => !b.InactiveAccount).Any(b => string.IsNullOrEmpty(b.PalladiumBankAccount) || !b.FirstImportDate.HasValue))
                {
                    MessageBox.Show("Please insert GL Account and First Import Date for all the Active bank accounts.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }

                // From here any exception ends in the catch, which hides the panel and sets IsOk
                // false. The loop stops at the first failing account, after the save and sync
                // calls for earlier accounts have already run.
                ShowLoadingPanel = true;

                foreach (var objAccount in BankAccounts)
                {
                    // Rows without a GL account are skipped entirely. That covers the inactive
                    // rows a verify adds with an empty GL account.
                    if (!string.IsNullOrEmpty(objAccount.PalladiumBankAccount))
                    {
                        // A new integration view model is created for each account;
                        // SaveBankConfigurationDetails shares one across its loop.
                        YodleeIntegrationViewModel yodleeIntegrationViewModel = new YodleeIntegrationViewModel();

                        BankConfigurationEntity bankConfiguartionEntity = new BankConfigurationEntity();
                        // Bank name, bank id and the configuration-level inactive flag come from
                        // the form, not the row, so every saved row gets the same values for them.
                        bankConfiguartionEntity.BankName = SelectedBank.BankName;
                        bankConfiguartionEntity.IsInactive = InActive; //Added for In Active Account Edit 
                        bankConfiguartionEntity.Id = objAccount.Id;
                        // BankId is a string here. Convert.ToInt32 turns null into 0 and throws on
                        // non-numeric text, which the catch then reports.
                        bankConfiguartionEntity.IdBank = Convert.ToInt32(SelectedBank.BankId);
                        bankConfiguartionEntity.AccountId = Convert.ToString(objAccount.AccountId);
                        bankConfiguartionEntity.AccountNumber = Convert.ToString(objAccount.AccountNumber);
                        bankConfiguartionEntity.PalladiumBankAccount = Convert.ToString(objAccount.PalladiumBankAccount);

                        // The date is copied unless the row is inactive and undated, so an undated
                        // inactive row keeps the entity's default LastStatementDate. Active rows
                        // passed validation and always have a date here.
                        if (!(objAccount.InactiveAccount == true && objAccount.FirstImportDate == null))
                            bankConfiguartionEntity.LastStatementDate = Convert.ToDateTime(objAccount.FirstImportDate);

                        bankConfiguartionEntity.InactiveAccount = Convert.ToBoolean(objAccount.InactiveAccount);//Added for In Active Account Edit
                        bankConfiguartionEntity.ProviderAccountId = Convert.ToString(objAccount.ProviderAccountId);

                        // Rows with an Id of 0 or less, such as those a verify adds, are inserted.
                        // Rows loaded from the database keep their positive Id and are updated.
                        if (ShouldInsertBankConfiguration(bankConfiguartionEntity.Id))
                        {
                            await _bankConfigurationDB.SaveBankConfiguration(bankConfiguartionEntity);
                        }
                        else
                        {
                            await _bankConfigurationDB.UpdateBankConfiguration(bankConfiguartionEntity);
                        }


                        // Only active rows are synchronised, and each sync is awaited before the
                        // next row is written.
                        if (!objAccount.InactiveAccount)
                            await SynchronizeActiveAccountAsync(yodleeIntegrationViewModel, objAccount);
                    }
                }

                // The reload starts only after every row has finished. GetBankConfigurationList is
                // not awaited, so the close event can fire before the grid is refreshed.
                GetBankConfigurationList();
                if (eventCloseAddEditBankConfigurationForm != null)
                {
                    eventCloseAddEditBankConfigurationForm();
                }

                IsOk = true;
                ShowLoadingPanel = false;
            }
            catch (Exception ex)
            {
                IsOk = false;
                ShowLoadingPanel = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Adds the bank configuration.
        /// </summary>
        /// <param name="isEdit">if set to <c>true</c> [is edit].</param>
        private async void AddBankConfiguration(bool isEdit)
        {
            try
            {
                // Each opening starts with an empty account grid and a blank current account, so
                // rows from an earlier form do not carry over.
                BankAccounts = new ObservableCollection<BankConfigurationEntity>();
                BankAccount = new BankConfigurationEntity();

                if (isEdit)
                {
                     // Edit mode opens in reconfiguration state, so a verify here takes the
                     // new-link path until ReConfigureClick clears the flag.
                     IsReConfiguration = true;
                     IsEditMode = true; //to change the screen if edit
                     if (SelectedBankConfiguration != null)
                     {
                         //Edit Bank Configuration

                         BankName = SelectedBankConfiguration.BankName;
                         // Credentials are never prefilled and must be entered again.
                         ProfileNumber = "";
                         Pin = "";
                         // The InActive setter enables OK only when accounts exist, and the grid
                         // was just emptied, so here it only copies the flag.
                         InActive = Convert.ToBoolean(SelectedBankConfiguration.IsInactive);
                         // The bank list for this country loads asynchronously after
                         // SelectedCountry is set. It is awaited here so the BankList lookup below
                         // reads this country's list.
                         var countryId = (CountryList.Where(x => x.CountryISOCode == SelectedBankConfiguration.CountryISOCode)).FirstOrDefault();
                         SelectedCountry = countryId;
                         await BindBankList();
                         // BankId strings are compared with the stored numeric IdBank turned into
                         // text. With no match SelectedBank becomes null and the login panel
                         // closes.
                         var listIds = BankList.Where(x => x.BankId == Convert.ToString(SelectedBankConfiguration.IdBank)); //to set selected bank in grid from the bank list
                         var listIds1 = listIds.FirstOrDefault();
                         SelectedBank = listIds1;
                         // Not awaited: the stored accounts replace BankAccounts whenever the
                         // query returns, which may be after the form has opened.
                         BindAccountListFromDB(SelectedBankConfiguration.IdBank);
                   }
                }
                else
                {
                    IsReConfiguration = false;
                    IsEditMode = false;// to change the view
                    // First() throws when no country in the current CountryList is marked home,
                    // for instance before the country load has finished. The catch then shows the
                    // error and the form is not opened. Setting the country also starts its
                    // bank-list load.
                    SelectedCountry = (CountryList.ToList().Where(x => x.IsHome == true)).First();
                    LastStatementDate = DateTime.Now.Date;
                    BankName = "";
                    ProfileNumber = "";
                    Pin = "";
                    InActive = false;
                    // A blank bank closes the login panel until a bank is picked.
                    SelectedBank = new BankEntity();
                }

                // Raised after the awaits above, so in edit mode the form opens with this
                // country's bank list already bound.
                if (eventOpenAddEditBankConfigurationForm != null)
                {
                    eventOpenAddEditBankConfigurationForm(isEdit);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Filter the active records
        /// </summary>
        public void FilterActiveRecord()
        {
            // Each call flips the show-inactive switch and reloads the list; SearchRow then hides
            // inactive rows while the switch is off.
            ChkIsActive = !ChkIsActive;
            GetBankConfigurationList();
        }


        /// <summary>
        /// Binds the bank list.
        /// </summary>
        public async Task BindBankList()
        {
            // Taking a new generation first makes any load already in flight drop its result.
            // Example: loads for countries A and then B take generations 3 and 4. If A's query
            // returns last, 3 no longer equals 4 and BankList keeps B's banks.
            var generation = Interlocked.Increment(ref _bankListBindingGeneration);
            await BindBankListAsync(generation);
        }

        private async Task BindBankListAsync(int generation)
        {
            try
            {
                var selectedCountryIsoCode = SelectedCountry?.CountryISOCode;
                // With no country code, as on the placeholder country, nothing is loaded and the
                // current BankList stays.
                if (string.IsNullOrWhiteSpace(selectedCountryIsoCode))
                {
                    return;
                }

                var bankList = await _bankConfigurationDB.GetBankList(selectedCountryIsoCode);
                // The generation is read after the await, so it sees any load that started while
                // the query ran.
                if (!ShouldApplyCatalogLoad(generation, Volatile.Read(ref _bankListBindingGeneration)))
                {
                    return;
                }

                // Banks are sorted by name, ignoring case, under the current culture.
                BankList = new ObservableCollection<BankEntity>(
                    bankList.OrderBy(bank => bank.BankName, StringComparer.CurrentCultureIgnoreCase));
                IsStoredCatalogAvailable = BankList.Count > 0;
                // Until a refresh has completed, the status message reflects only the stored list.
                // Once IsMiddlewareCatalogReady is true, RefreshBankCatalogAsync owns the message.
                if (!IsMiddlewareCatalogReady)
                {
                    CatalogStatusMessage = IsStoredCatalogAvailable
                        ? "Showing the stored bank list."
                        : "No stored banks are available. Use Refresh Banks to try again.";
                }
            }
            catch (Exception ex)
            {
                // Errors are shown and swallowed here, so awaiting callers carry on as if the load
                // had finished.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Binds the account list retrieved from the DB based in bankid.
        /// </summary>
        /// <param name="bankID"></param>
        public async void BindAccountListFromDB(int bankID)
        {
            try
            {
                // Async void, so callers cannot await it. The grid is replaced whenever the query
                // returns, discarding any rows already in BankAccounts.
                var list = await _bankConfigurationDB.GetBankAccountList(bankID);
                BankAccounts = new ObservableCollection<BankConfigurationEntity>(list);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Binds the country list.
        /// </summary>
        public async void BindCountryList()
        {
            try
            {
                // Wraps the country load so its errors are shown. BindCountryListAsync has no
                // handler of its own and passes its exceptions to its caller.
                var generation = Interlocked.Increment(ref _countryListBindingGeneration);
                await BindCountryListAsync(generation);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async Task BindCountryListAsync(int generation)
        {
                var supportedBanks = new ObservableCollection<BankEntity>(await _bankConfigurationDB.GetCountryList());
                // A stale country load returns here, and the bank-list reload below is skipped
                // with it.
                if (!ShouldApplyCatalogLoad(generation, Volatile.Read(ref _countryListBindingGeneration)))
                {
                    return;
                }

                CountryList = supportedBanks;
                // The backing field is set directly so the SelectedCountry setter does not start
                // its own bank-list load. The change is raised by hand and the bank list is loaded
                // once, below. With no home country the selection becomes null.
                _selectedCountry = CountryList.FirstOrDefault(x => x.IsHome == true); //initialize selected country
                RaisePropertyChanged(() => SelectedCountry);

                // Incrementing the bank generation here also makes any bank load started earlier,
                // for example by a country pick, discard its result.
                var bankBindingGeneration = Interlocked.Increment(ref _bankListBindingGeneration);
                await BindBankListAsync(bankBindingGeneration);
        }

        /// <summary>
        /// True only for the newest request. Requested 5 with latest 5 applies; requested 5 with
        /// latest 6 is stale.
        /// </summary>
        internal static bool ShouldApplyCatalogLoad(int requestedGeneration, int latestGeneration)
        {
            return requestedGeneration == latestGeneration;
        }

        /// <summary>
        /// An Id of 0 or less means the row was never stored: 0 inserts, 12 updates.
        /// </summary>
        internal static bool ShouldInsertBankConfiguration(int configurationId)
        {
            return configurationId <= 0;
        }

        /// <summary>
        /// Imports one active account's transactions. It asks for a count over the window, fetches
        /// pages of 500, maps every row and hands them all to the import service in a single
        /// request.
        /// </summary>
        private async Task SynchronizeActiveAccountAsync(
            YodleeIntegrationViewModel integration,
            BankConfigurationEntity account)
        {
            // The window runs from the row's first import date to now. The same syncTo is used for
            // the count and for every page, so all pages cover one window.
            DateTime syncFrom = Convert.ToDateTime(account.FirstImportDate);
            DateTime syncTo = DateTime.Now;

            TransactionsCountModel count = await integration
                .ProcessFetchYodleeBankStatementCount(
                    Convert.ToString(SelectedBank.BankId),
                    Convert.ToString(account.AccountId),
                    syncFrom,
                    syncTo);

            // A null count means no pages are fetched and nothing is imported for this account.
            if (count == null)
            {
                return;
            }

            int expectedTransactionCount = Convert.ToInt32(count.transaction.TOTAL.count);
            // A count outside 0 to 50000 throws, which ends the whole save or update loop through
            // its catch.
            if (expectedTransactionCount < 0 || expectedTransactionCount > 50000)
            {
                throw new InvalidOperationException("Yodlee returned an unsupported transaction count.");
            }

            // Capacity is preset to the expected count. Every row the pages return is kept,
            // whether that comes to fewer or more rows.
            var transactionsToImport = new List<YodleeStatementTransaction>(expectedTransactionCount);
            // CreateTransactionPageSkips supplies the skip offsets for this count and a page size
            // of 500. Pages are fetched one after another, with no cancellation token.
            foreach (int skip in YodleeIntegrationViewModel.CreateTransactionPageSkips(
                expectedTransactionCount,
                500))
            {
                TransactionsModel transactions = await integration
                    .ProcessFetchYodleeTransactionPage(
                        Convert.ToString(account.AccountId),
                        syncFrom,
                        syncTo,
                        skip.ToString(),
                        500.ToString(),
                        CancellationToken.None);

                // A null page or a null transaction array adds nothing, and the loop moves on.
                if (transactions != null && transactions.transaction != null)
                    transactionsToImport.AddRange(
                        transactions.transaction.Select(YodleeStatementTransactionMapper.Map));
            }

            // The request carries the configuration id, both account numbers and the window.
            // RetrievedAt is taken only after all pages have arrived.
            await _yodleeStatementImportService.ImportTransactionsAsync(
                new YodleeStatementImportRequest
                {
                    ConfigurationId = account.Id,
                    YodleeAccountNumber = Convert.ToString(account.AccountNumber),
                    PalladiumAccountNumber = Convert.ToString(account.PalladiumBankAccount),
                    WindowFrom = syncFrom,
                    WindowTo = syncTo,
                    RetrievedAt = DateTime.Now,
                    Transactions = transactionsToImport
                },
                CancellationToken.None);
        }


        /// <summary>
        /// Closes the add bank configuration form.
        /// </summary>
        private void CloseAddEditBankConfigurationForm()
        {
            try
            {
                // A running verify and a running catalogue refresh are told to stop before the
                // form's close event is raised.
                CancelActiveLinkOperation();
                if (eventCloseAddEditBankConfigurationForm != null)
                {
                    eventCloseAddEditBankConfigurationForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Cancels the currently issued linking operation, if any, and any running
        /// bank catalogue refresh.
        /// </summary>
        public void CancelActiveLinkOperation()
        {
            lock (_activeLinkOperationGate)
            {
                // Only cancels; the verify's own finally clears the field and disposes the source.
                _activeLinkOperation?.Cancel();
            }

            // The User reason makes RefreshBankCatalogAsync report the cancellation and rethrow
            // instead of falling back to the stored list.
            CancelCatalogRefresh(CatalogRefreshCancellationReason.User);
        }
        // to delete the data according to id

        /// <summary>
        /// Deletes the Bank configuration.
        /// </summary>
        public async void DeleteBankConfiguationClick()
        {
            try
            {
                if (SelectedBankConfiguration != null)
                {
                    // Answering No returns before the delete, but the finally still reloads the
                    // list.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    await _bankConfigurationDB.DeleteBankConfiguration(SelectedBankConfiguration.Id);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs on every exit: with no selection, after No, after a delete and after a
                // failure.
                GetBankConfigurationList();
            }
        }


          /// <summary>
        /// Gets all the info about the bank configuration details
        /// </summary>
        public async void GetBankConfigurationList()
        {
            try
            {
            // The full list is replaced, then the current search text and active filter are
            // applied again, keeping the selected position.
            var list = await _bankConfigurationDB.GetBankConfigurationList();
                AllBankConfigurations = new ObservableCollection<BankConfigurationEntity>(list);
                SearchRow(SearchText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Binds the bank accounts.
        /// </summary>
        public async void BindBankAccount()
        {
            try
            {
                // Same steps as GetBankConfigurationList: reload every configuration, then reapply
                // the filter.
                var list = await _bankConfigurationDB.GetBankConfigurationList();
                AllBankConfigurations = new ObservableCollection<BankConfigurationEntity>(list);
                SearchRow(SearchText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// search the selected row
        /// </summary>
        /// <param name="searchText">The search text.</param>
        private void SearchRow(string searchText)
        {
            try
            {
                if (AllBankConfigurations != null)
                {
                    // The selected position is taken from the old filtered list before it is
                    // replaced, so the selection follows position, not identity.
                    var previousIndex = SelectedBankConfigurations.IndexOf(_selectedBankConfiguration);
                    if (!string.IsNullOrEmpty(searchText))
                    {
                        // The text and BankName are both lowered, so the match is a
                        // case-insensitive substring test.
                        searchText = searchText.ToLower();
                        SelectedBankConfigurations = new ObservableCollection<BankConfigurationEntity>(AllBankConfigurations.Where(x => x.BankName.ToLower().Contains(searchText)));
                    }
                    else
                    {
                        SelectedBankConfigurations = new ObservableCollection<BankConfigurationEntity>(AllBankConfigurations);
                    }

                    // Inactive configurations are dropped unless the show-inactive switch is on.
                    if (!ChkIsActive)
                    {
                        SelectedBankConfigurations = new ObservableCollection<BankConfigurationEntity>(SelectedBankConfigurations.Where(t => t.IsInactive == false));
                    }

                    if (SelectedBankConfigurations.Any())
                    {
                        // Example: row 5 was selected and the new list has 3 rows, so row 2 is
                        // selected; -1 (nothing selected) becomes row 0. An empty result leaves
                        // SelectedBankConfiguration unchanged.
                        if (previousIndex < 0)
                        {
                            previousIndex = 0;
                        }
                        else if (previousIndex >= SelectedBankConfigurations.Count)
                        {
                            previousIndex = SelectedBankConfigurations.Count - 1;
                        }

                        SelectedBankConfiguration = SelectedBankConfigurations[previousIndex];
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }


        /// <summary>
        /// Saves the bank configuration.
        /// </summary>
        private async void SaveBankConfigurationDetails()
        {
            try
            {
                // Same active-row check as the update path, with nothing written on failure.
                if (BankAccounts != null && BankAccounts.Where(b => !b.InactiveAccount).Any(b => string.IsNullOrEmpty(b.PalladiumBankAccount) || !b.FirstImportDate.HasValue))
                {
                    MessageBox.Show("Please insert GL Account and First Import Date for all the Active bank accounts.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }

                ShowLoadingPanel = true;
                // One integration view model serves every account in this save.
                YodleeIntegrationViewModel yodleeIntegrationViewModel = new YodleeIntegrationViewModel();

                foreach (var objAccount in BankAccounts)
                {
                    // Rows without a GL account are skipped, including the inactive rows a verify
                    // adds.
                    if (!string.IsNullOrEmpty(objAccount.PalladiumBankAccount))
                    {
                        // Inserting Bank Configuration 
                        BankConfigurationEntity bankConfiguartionEntity = new BankConfigurationEntity();
                        bankConfiguartionEntity.BankName = SelectedBank.BankName;
                        bankConfiguartionEntity.IsInactive = InActive;
                        bankConfiguartionEntity.Id = objAccount.Id;
                        bankConfiguartionEntity.IdBank = Convert.ToInt32(SelectedBank.BankId);
                        bankConfiguartionEntity.AccountId = Convert.ToString(objAccount.AccountId);
                        bankConfiguartionEntity.AccountNumber = Convert.ToString(objAccount.AccountNumber);
                        bankConfiguartionEntity.PalladiumBankAccount = Convert.ToString(objAccount.PalladiumBankAccount);
                        if (!(objAccount.InactiveAccount == true && objAccount.FirstImportDate == null))
                            bankConfiguartionEntity.LastStatementDate = Convert.ToDateTime(objAccount.FirstImportDate);
                        bankConfiguartionEntity.InactiveAccount = Convert.ToBoolean(objAccount.InactiveAccount);//Added for In Active Account Edit
                        bankConfiguartionEntity.ProviderAccountId = Convert.ToString(objAccount.ProviderAccountId);

                        // Always an insert, whatever the row's Id. UpdateBankConfigurationDetails
                        // is the path that chooses between insert and update.
                        await _bankConfigurationDB.SaveBankConfiguration(bankConfiguartionEntity);

                        if (!objAccount.InactiveAccount)
                            await SynchronizeActiveAccountAsync(yodleeIntegrationViewModel, objAccount);
                    }
                }

                // Reached only when every row succeeded: the reload starts, the form is closed and
                // IsOk is set. On failure the form stays open.
                GetBankConfigurationList();
                if (eventCloseAddEditBankConfigurationForm != null)
                {
                    eventCloseAddEditBankConfigurationForm();
                }
                IsOk = true;
                ShowLoadingPanel = false;
            }
            catch (Exception ex)
            {
                ShowLoadingPanel = false;
                IsOk = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Verifieds the bank configuration.
        /// </summary>
        private async void VerifyBankConfiguration()
        {
            // Each verify gets its own token source, published below as the active one.
            var linkOperation = new CancellationTokenSource();
            // Checked once and used both for the handoff decision and for the readiness flag
            // passed to the link calls.
            bool hasStoredCatalog = HasStoredCatalog();
            Task catalogRefreshHandoff = Task.FromResult(true);
            // A refresh is cancelled only when a stored list exists to link against. Without one,
            // the refresh keeps running and the link call is told to wait for catalogue readiness
            // instead.
            if (hasStoredCatalog && _catalogRefreshOperation.IsRunning)
            {
                catalogRefreshHandoff = CancelCatalogRefresh(
                    CatalogRefreshCancellationReason.VerifyHandoff);
            }

            lock (_activeLinkOperationGate)
            {
                // Cancelling the previous verify and publishing this one happen under one lock, so
                // a close between the two steps cannot miss the newest source.
                _activeLinkOperation?.Cancel();
                _activeLinkOperation = linkOperation;
            }

            try
            {
                // Waits for the cancelled refresh to finish. A refresh that ended cancelled is
                // ignored, but a cancelled link token ends the verify here.
                await AwaitCatalogRefreshHandoffAsync(
                    catalogRefreshHandoff,
                    linkOperation.Token);

                LoadingPanelContent = ContactingYodleeMessage;
                ShowLoadingPanel = true;

                YodleeIntegrationViewModel yodleeIntegrationViewModel =
                    new YodleeIntegrationViewModel();

                // Re-verify path: edit mode after ReConfigureClick has cleared the reconfiguration
                // flag. It keeps the loaded rows and merges the provider's accounts into them.
                if (!IsReConfiguration && IsEditMode)
                {
                    // The first row's provider account id stands for the whole configuration; it
                    // is null when no rows are loaded.
                    string existingProviderAccountId = BankAccounts
                        .FirstOrDefault()?.ProviderAccountId;
                    // Progress text goes to the loading panel. The last callback hides the panel
                    // while it reports true and shows it again when it reports false.
                    var reLinkResult = await yodleeIntegrationViewModel
                        .ProcessBankReVerifyWithRecoveryAsync(
                            SelectedBank.BankId.ToString(),
                            existingProviderAccountId,
                            message => LoadingPanelContent = message,
                            ShouldWaitForCatalogReadiness(hasStoredCatalog),
                            linkOperation.Token,
                            isActive => ShowLoadingPanel = !isActive);

                    if (!HandleLinkResult(reLinkResult))
                    {
                        return;
                    }

                    // A differing provider account id counts as replaced, including null against
                    // non-null. The new id is then written to every loaded row.
                    MergeReverifiedAccounts(
                        BankAccounts,
                        reLinkResult.Accounts,
                        reLinkResult.ProviderAccountId,
                        !string.Equals(
                            existingProviderAccountId,
                            reLinkResult.ProviderAccountId,
                            StringComparison.Ordinal));
                    SelectFirstAvailableAccount();
                    IsBankConfigurationPanelEnabled = true;
                    // OK is enabled whenever any row exists after the merge.
                    IsEnabledOK = HasAccountsAvailableForSave(BankAccounts);
                    IsOk = true;
                    return;
                }

                // New-link path. Its rows are appended to BankAccounts, which AddBankConfiguration
                // emptied when the form opened.
                var linkResult = await yodleeIntegrationViewModel
                    .ProcessBankLinkWithYodleeAsync(
                        SelectedBank.BankId.ToString(),
                        message => LoadingPanelContent = message,
                        ShouldWaitForCatalogReadiness(hasStoredCatalog),
                        linkOperation.Token,
                        isActive => ShowLoadingPanel = !isActive,
                        true);

                if (!HandleLinkResult(linkResult))
                {
                    return;
                }

                var accounts = linkResult.Accounts?.account;
                if (accounts == null || accounts.Count == 0)
                {
                    MessageBox.Show("Bank account not found.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    IsOk = false;
                    return;
                }

                IsBankConfigurationPanelEnabled = true;
                // Null entries are skipped. New rows start inactive with Id 0 and no GL account,
                // so save skips them until a GL account is entered, and update then inserts them.
                foreach (var account in accounts.Where(account => account != null))
                {
                    BankAccounts.Add(new BankConfigurationEntity
                    {
                        Id = 0,
                        AccountId = Convert.ToString(account.id),
                        AccountNumber = account.accountNumber,
                        PalladiumBankAccount = "",
                        InactiveAccount = true,
                        ProviderAccountId = linkResult.ProviderAccountId
                    });
                }
                SelectFirstAvailableAccount();
                IsOk = true;
            }
            catch (OperationCanceledException) when (linkOperation.IsCancellationRequested)
            {
                // Cancellation of this verify, by a newer verify or by closing the form, ends
                // quietly. Any other cancellation falls to the next catch and is shown.
                IsOk = false;
            }
            catch (Exception ex)
            {
                IsOk = false;
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Also runs after each early return above.
                ShowLoadingPanel = false;
                lock (_activeLinkOperationGate)
                {
                    // A newer verify may already own the field, so it is cleared only if it still
                    // holds this verify's source; the source itself is always disposed.
                    if (ReferenceEquals(_activeLinkOperation, linkOperation))
                    {
                        _activeLinkOperation = null;
                    }
                }

                linkOperation.Dispose();
            }
        }

        /// <summary>
        /// Loads Integration Banks. Explicit and single-flight; an operator can cancel,
        /// and its result cannot replace a newer screen generation.
        /// </summary>
        private async void RefreshBanks()
        {
            try
            {
                // A second call while a refresh runs awaits the same task instead of starting
                // another.
                await _catalogRefreshOperation.RunAsync(RefreshBankCatalogAsync);
            }
            catch (OperationCanceledException)
            {
                // The reason-specific ViewModel status was handled in RefreshBankCatalogAsync.
            }
            catch (Exception ex)
            {
                // Other failures are only logged, because RefreshBankCatalogAsync has already
                // shown its own errors.
                ErrorDialog.LogError(ex);
            }
        }

        private async Task RefreshBankCatalogAsync(CancellationToken cancellationToken)
        {
            // Decided once at the start. It picks every message below and whether the fetch waits
            // for provider readiness.
            bool hasStoredCatalog = HasStoredCatalog();
            ShowLoadingPanel = true;
            IsOk = false;
            // The refresh control stays disabled, and the catalogue stays marked not ready, until
            // the finally below.
            CanRefreshBankCatalog = false;
            IsMiddlewareCatalogReady = false;
            CatalogStatusMessage = hasStoredCatalog
                ? "Showing the stored bank list while Yodlee is contacted."
                : "Waiting for Yodlee to provide the bank list.";
            LoadingPanelContent = hasStoredCatalog
                  ? $"Loading Integration Banks.{Environment.NewLine}The stored bank list remains available while Yodlee is contacted."
                  : $"Loading Integration Banks.{Environment.NewLine}Waiting for Yodlee to provide the bank list.";

            try
            {
                var yodleeIntegrationViewModel = new YodleeIntegrationViewModel();
                // The progress callback rewrites the panel text from the fetched and total bank
                // counts on each report.
                await yodleeIntegrationViewModel.ProcessFetchYodleeBank(
                    (fetchedBankCount, totalBankCount) =>
                        LoadingPanelContent = CreateBankLoadingMessage(
                            fetchedBankCount,
                            totalBankCount),
                    cancellationToken,
                    ShouldWaitForCatalogReadiness(hasStoredCatalog));

                // After the fetch the country list is rebound, which rebinds the bank list too.
                // IsMiddlewareCatalogReady is still false during that bind, so it writes its
                // stored-list message, and the refreshed message two lines below replaces it.
                int generation = Interlocked.Increment(ref _countryListBindingGeneration);
                await BindCountryListAsync(generation);
                IsMiddlewareCatalogReady = true;
                CatalogStatusMessage = "The stored bank list has been refreshed from Yodlee.";
                IsOk = true;
            }
            catch (OperationCanceledException)
                when (IsExplicitCatalogCancellation(GetCatalogRefreshCancellationReason()))
            {
                // Only a close, with reason User, reaches here. The status says cancelled and the
                // exception is rethrown, so the single-flight task ends cancelled. The filter
                // reads the reason before the finally resets it.
                CatalogStatusMessage = hasStoredCatalog
                    ? "Refresh cancelled. Showing the stored bank list."
                    : "Bank catalogue loading was cancelled.";
                throw;
            }
            catch (OperationCanceledException)
            {
                // Any other cancellation, including a verify handoff, rebinds the stored list and
                // returns normally, so the handoff wait in VerifyBankConfiguration completes
                // without error.
                await ReloadStoredCatalogAsync();
                CatalogStatusMessage = hasStoredCatalog
                    ? "Yodlee is not ready. Showing the stored bank list; try again later."
                    : "Yodlee is not ready and no stored bank list is available.";
                return;
            }
            catch (Exception ex)
            {
                // A failed fetch is shown wrapped, with the original exception type's name in the
                // message. The stored list is then rebound and the method returns normally.
                ErrorDialog.ShowDialog(new InvalidOperationException(
                    "Yodlee provider catalogue refresh failed (" + ex.GetType().Name + "). The stored catalogue was retained.", ex),
                    false);
                await ReloadStoredCatalogAsync();
                CatalogStatusMessage = hasStoredCatalog
                    ? "Yodlee is not ready. Showing the stored bank list; try Refresh Banks again later."
                    : "Yodlee is not ready and no stored bank list is available.";
                return;
            }
            finally
            {
                ShowLoadingPanel = false;
                CanRefreshBankCatalog = true;
                // Resetting the reason to None means the next refresh starts with no reason left
                // over.
                Interlocked.Exchange(ref _catalogRefreshCancellationReason,
                    (int)CatalogRefreshCancellationReason.None);
            }
        }

        private bool HandleLinkResult(YodleeBankLinkResult result)
        {
            // Null, not-started and cancelled results end the verify silently with IsOk false.
            if (result == null
                || result.Outcome == YodleeBankLinkOutcome.NotStarted
                || result.Outcome == YodleeBankLinkOutcome.Cancelled)
            {
                IsOk = false;
                return false;
            }

            // Pending shows the message both on the panel and in a message box, then stops the
            // verify.
            if (result.Outcome == YodleeBankLinkOutcome.Pending)
            {
                LoadingPanelContent = result.Message;
                MessageBox.Show(
                    result.Message,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButton.OK,
                    MessageBoxImage.Asterisk);
                IsOk = false;
                return false;
            }

            // Only Completed continues. Any other outcome returns false without changing IsOk.
            return result.Outcome == YodleeBankLinkOutcome.Completed;
        }

        private void SelectFirstAvailableAccount()
        {
            if (BankAccounts == null || BankAccounts.Count == 0)
            {
                return;
            }

            // Keeps the current account if it is still in the list; otherwise the first row
            // becomes current.
            var previousIndex = BankAccounts.IndexOf(_bankAccount);
            if (previousIndex < 0)
            {
                previousIndex = 0;
            }
            else if (previousIndex >= BankAccounts.Count)
            {
                previousIndex = BankAccounts.Count - 1;
            }
            BankAccount = BankAccounts[previousIndex];
        }

        private async Task ReloadStoredCatalogAsync()
        {
            // A fresh generation makes this rebind win over any older country load.
            int generation = Interlocked.Increment(ref _countryListBindingGeneration);
            await BindCountryListAsync(generation);
        }

        private bool HasStoredCatalog()
        {
            // Both the flag and a non-empty BankList must hold.
            return IsStoredCatalogAvailable && BankList != null && BankList.Count > 0;
        }

        private Task CancelCatalogRefresh(
            CatalogRefreshCancellationReason cancellationReason)
        {
            // With nothing running, the reason is cleared and a completed task is returned, so
            // callers can always await the result.
            if (!_catalogRefreshOperation.IsRunning)
            {
                Interlocked.Exchange(ref _catalogRefreshCancellationReason,
                    (int)CatalogRefreshCancellationReason.None);
                return Task.FromResult(true);
            }

            // The reason is stored before cancelling, so the refresh's catch filter sees it.
            Interlocked.Exchange(ref _catalogRefreshCancellationReason,
                (int)cancellationReason);
            return _catalogRefreshOperation.CancelAndWaitAsync();
        }

        private CatalogRefreshCancellationReason GetCatalogRefreshCancellationReason()
        {
            return (CatalogRefreshCancellationReason) Volatile.Read(
                ref _catalogRefreshCancellationReason);
        }

        internal static bool ShouldWaitForCatalogReadiness(bool hasStoredCatalog)
        {
            // Wait for the provider only when no stored list exists to fall back on: no stored
            // list gives true.
            return !hasStoredCatalog;
        }

        internal static bool HasAccountsAvailableForSave(
            IEnumerable<BankConfigurationEntity> bankAccounts)
        {
            // True for any non-empty sequence, whatever the rows' GL accounts or active flags;
            // null or empty gives false.
            return bankAccounts != null && bankAccounts.Any();
        }

        /// <summary>
        /// Merges re-verified accounts into the loaded rows in place. Each fetched account claims
        /// at most one existing row, first by account id and then by account number; unmatched ones
        /// are appended as new inactive rows. Existing rows that nothing claims are left in the
        /// list.
        /// </summary>
        internal static void MergeReverifiedAccounts(
            ICollection<BankConfigurationEntity> bankAccounts,
            AccountListModel verifiedAccounts,
            string providerAccountId,
            bool providerAccountWasReplaced)
        {
            if (bankAccounts == null)
            {
                throw new ArgumentNullException(nameof(bankAccounts));
            }

            // A missing account list, or a replacement provider account without an id, throws
            // before any row changes.
            if (verifiedAccounts?.account == null)
            {
                throw new InvalidOperationException(
                    "Yodlee did not return a valid account list.");
            }

            if (providerAccountWasReplaced && string.IsNullOrWhiteSpace(providerAccountId))
            {
                throw new InvalidOperationException(
                    "Yodlee did not return a valid replacement provider account.");
            }

            // Null entries are dropped, and accounts sharing an id keep only the first occurrence.
            var fetchedAccounts = verifiedAccounts.account
                .Where(account => account != null)
                .GroupBy(account => account.id)
                .Select(group => group.First())
                .ToList();

            // An empty list after that filtering also throws before any change.
            if (fetchedAccounts.Count == 0)
            {
                throw new InvalidOperationException(
                    "Yodlee did not return any bank accounts.");
            }

            // A snapshot of the non-null rows present before the merge. Rows appended below are
            // not in it, so they cannot be matched by later fetched accounts.
            var existingAccounts = bankAccounts
                .Where(account => account != null)
                .ToList();
            var matchedAccounts = new HashSet<BankConfigurationEntity>();
            // On replacement every existing row takes the new provider id, whether it is matched
            // or not.
            if (providerAccountWasReplaced)
            {
                foreach (var account in existingAccounts)
                {
                    account.ProviderAccountId = providerAccountId;
                }
            }

            foreach (var fetchedAccount in fetchedAccounts)
            {
                string fetchedAccountId = fetchedAccount.id.ToString(
                    CultureInfo.InvariantCulture);

                // Example: rows A (id "10", number "111") and B (id "20", number "222"). Fetched
                // id 30 with number "222" misses by id, matches B by number, and B's id becomes
                // "30". Fetched id 40 with number "333" matches nothing and is appended. A stays
                // as it was.
                BankConfigurationEntity match = existingAccounts.FirstOrDefault(account =>
                    !matchedAccounts.Contains(account) &&
                    string.Equals(account.AccountId, fetchedAccountId, StringComparison.Ordinal));

                // Number matching is skipped for blank account numbers, so a blank number never
                // pairs two accounts.
                if (match == null && !string.IsNullOrWhiteSpace(fetchedAccount.accountNumber))
                {
                    match = existingAccounts.FirstOrDefault(account =>
                        !matchedAccounts.Contains(account) &&
                        string.Equals(account.AccountNumber, fetchedAccount.accountNumber,
                            StringComparison.Ordinal));
                }

                // A matched row is recorded so that a later fetched account cannot claim it too.
                if (match != null)
                {
                    matchedAccounts.Add(match);
                    match.AccountId = fetchedAccountId;
                    match.ProviderAccountId = providerAccountId;
                }
                else
                {
                    bankAccounts.Add(new BankConfigurationEntity
                    {
                        Id = 0,
                        AccountId = fetchedAccountId,
                        AccountNumber = fetchedAccount.accountNumber,
                        PalladiumBankAccount = "",
                        InactiveAccount = true,
                        ProviderAccountId = providerAccountId
                    });
                }
            }
        }

        internal static bool IsExplicitCatalogCancellation(
            CatalogRefreshCancellationReason cancellationReason)
        {
            // Only a User cancellation counts as explicit; VerifyHandoff and None take the
            // fallback path.
            return cancellationReason == CatalogRefreshCancellationReason.User;
        }

        internal static async Task AwaitCatalogRefreshHandoffAsync(
            Task catalogRefreshHandoff,
            CancellationToken linkCancellationToken)
        {
            try
            {
                // A cancellation coming from the refresh is swallowed while the link token is
                // live. The link token is checked afterwards, so a verify cancelled during the
                // wait throws even if the refresh ended normally.
                await catalogRefreshHandoff;
            }
            catch (OperationCanceledException) when (!linkCancellationToken.IsCancellationRequested)
            {
                // An explicit middleware-refresh cancellation is a no-op handoff.
            }

            linkCancellationToken.ThrowIfCancellationRequested();
        }

        internal static string CreateBankLoadingMessage(
            int fetchedBankCount,
            int totalBankCount)
        {
            // Example: 120 and 900 give three lines, the second reading "Fetching banks 120/900".
            return "Loading Integration Banks." + Environment.NewLine +
                "Fetching banks " + fetchedBankCount + "/" + totalBankCount +
                Environment.NewLine + "This may take 2-3 Minutes. Please be Patient!";
        }

        /// <summary>
        /// Recorded by CancelCatalogRefresh and read by RefreshBankCatalogAsync to decide how a
        /// cancellation ends: User rethrows, and any other reason falls back to the stored list.
        /// </summary>
        internal enum CatalogRefreshCancellationReason
        {
            None = 0,
            User = 1,
            VerifyHandoff = 2
        }

        /// <summary>
        /// Runs one asynchronous operation at a time, each with its own cancellation source.
        /// Calling RunAsync while one is running returns the running task, and CancelAndWaitAsync
        /// cancels it and hands that task back. Each run reports through a TaskCompletionSource, so
        /// its task ends completed, cancelled or faulted.
        /// </summary>
        internal sealed class CancellableSingleFlightOperation
        {
            /// <summary>
            /// Guards _cancellation and _activeTask for every member.
            /// </summary>
            private readonly object _gate = new object();
            /// <summary>
            /// Source of the latest run. It is kept after the run ends and disposed only when the
            /// next run starts.
            /// </summary>
            private CancellationTokenSource _cancellation;
            /// <summary>
            /// Task of the running operation, or null once its run has finished.
            /// </summary>
            private Task _activeTask;

            internal bool IsRunning
            {
                get
                {
                    lock (_gate)
                    {
                        // Both tests are needed because a run completes its task before its
                        // finally clears the field.
                        return _activeTask != null && !_activeTask.IsCompleted;
                    }
                }
            }

            internal Task RunAsync(Func<CancellationToken, Task> operation)
            {
                if (operation == null)
                {
                    throw new ArgumentNullException(nameof(operation));
                }

                lock (_gate)
                {
                    // Re-entry joins the running operation instead of starting a second one.
                    if (_activeTask != null && !_activeTask.IsCompleted)
                    {
                        return _activeTask;
                    }

                    _cancellation?.Dispose();
                    _cancellation = new CancellationTokenSource();
                    // The returned task comes from this completion source rather than from the
                    // operation. It ends cancelled on OperationCanceledException and faulted with
                    // the operation's exception otherwise.
                    var completion = new TaskCompletionSource<bool>();
                    _activeTask = completion.Task;
                    // Started without awaiting while the lock is held. The operation runs
                    // synchronously up to its first await, and Monitor locks can be re-entered on
                    // the same thread.
                    ExecuteAsync(operation, _cancellation, completion);
                    return _activeTask;
                }
            }

            internal Task CancelAndWaitAsync()
            {
                lock (_gate)
                {
                    // Cancels the current source and returns the running task, or a completed task
                    // if nothing is running.
                    Task task = _activeTask ?? Task.FromResult(true);
                    _cancellation?.Cancel();
                    return task;
                }
            }

            /// <summary>
            /// Async void, but every exception is caught and moved to the completion source, so
            /// none escapes to the caller's context.
            /// </summary>
            private async void ExecuteAsync(
                Func<CancellationToken, Task> operation,
                CancellationTokenSource cancellation,
                TaskCompletionSource<bool> completion)
            {
                try
                {
                    await operation(cancellation.Token);
                    completion.TrySetResult(true);
                }
                catch (OperationCanceledException)
                {
                    completion.TrySetCanceled();
                }
                catch (Exception ex)
                {
                    completion.TrySetException(ex);
                }
                finally
                {
                    lock (_gate)
                    {
                        // Clears the field only if it still belongs to this run, so a newer run's
                        // task is never cleared.
                        if (ReferenceEquals(_activeTask, completion.Task))
                        {
                            _activeTask = null;
                        }
                    }
                }
            }
        }

        #endregion User Defined Methods
    }
}
