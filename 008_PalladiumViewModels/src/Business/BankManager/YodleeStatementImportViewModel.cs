/*
 * Drives a WPF screen that reviews downloaded bank transactions on two tabs, pending (index 0) and
 * processed, and moves selected rows between them. The constructor wires the RelayCommands, loads
 * transaction types and the stored opening balance, then sets ActiveTabIndex, whose setter reloads
 * the list for the shown tab. Setting FromDate after construction recomputes the opening balance
 * shown for the chosen window. Sync and Refresh both run SynchronizeTransactionsAsync. It loads
 * the saved configuration checkpoint and re-verifies the bank link when that checkpoint is
 * incomplete. It then refreshes the provider account, downloads transactions in pages of 500,
 * saves them through the import service and reloads the pending list. IsSyncInProgress and
 * _isTransactionMoveInProgress block overlapping runs, and _syncCancellation lets CloseClick
 * cancel a running sync.
 */
using System;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Forms;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService.Business.BankManager;
using Palladium.DataAccess.Repository.Business;
using Palladium.DataAccess.Repository.Business.BankManager;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Entities.Yodlee;
using Palladium.ViewModels.YodleeIntegrationService;
using Palladium.ViewModels;

namespace Palladium.ViewModels.Business.BankManager
{
    public class YodleeStatementImportViewModel : BaseViewModel
    {
        #region "Fileds region"

        /// <summary>
        /// Data access for statement rows, balances, transaction types and the pending/processed
        /// moves; created once in the constructor and shared by every loader.
        /// </summary>
        YodleeStatementImportDB _yodleeStatementImportDB;
        /// <summary>
        /// Persists the downloaded transactions in one ImportTransactionsAsync call per sync and
        /// reports fetched, skipped and imported counts.
        /// </summary>
        readonly YodleeStatementImportService _yodleeStatementImportBatchService;
        ObservableCollection<StatementImportEntity> _transactionListPending;
        ObservableCollection<StatementImportEntity> _transactionLastImportList;
        /// <summary>
        /// Reads and updates the saved bank configuration row that holds the sync checkpoint.
        /// </summary>
        BankConfigurationDB _bankConfigurationDB;
        string _yodleeAccountNumber;
        string _palladiumAccountNumber;
        /// <summary>
        /// Set to true only by OkClick, so closing through CloseClick leaves it false.
        /// </summary>
        bool _isOK;
        string _yodleeAccountId;
        string _bankId;
        bool _showProgressBar;
        string _lastStatementDate;
        /// <summary>
        /// Caption of the select button, which also serves as the toggle state: "Select All" means
        /// the next click checks every row of the current tab.
        /// </summary>
        string _selectAll;
        bool _isChecked;
        string _lastTransactionDate;
        string _lastSyncDate;
        private ObservableCollection<TransactionTypeEntity> _transactionType;
        TransactionTypeEntity _selectedTransactionType;
        bool _isEnabledCheckBox;
        private DateTime _fromDate;
        private DateTime _toDate;
        string _bankBalance;
        int _activeTabIndex;
        ObservableCollection<StatementImportEntity> _transactionListProcessed;
        bool _isEnabledOk;
        bool _isEnabledSwapTransctions;
        string _SwapTransactions;
        decimal _openingBalance;
        decimal _OLDopeningBalance;//picked from DB
        bool _isEnabledOpeningBalance;
        DateTime _firstImportDate;
        bool _isEnabledOpeningBalanceText;
        /// <summary>
        /// False while the constructor runs; FromDate and the tab-change logic test it before doing
        /// their opening-balance work.
        /// </summary>
        bool _isLoaded;
        bool _isEnabledOpeningBalanceLabel;
        decimal _takenBalance;
        bool _isEnabledTakenBalanceLabel;
        bool _isEnabledTakenBalanceText;
        private string _palladiumAccountName;
        private string _providerAccountId;
        private bool _isSyncInProgress;
        /// <summary>
        /// True between the confirmation of a move and its finally block; CanMoveTransactions reads
        /// it so a second move cannot start while the first is awaited.
        /// </summary>
        private bool _isTransactionMoveInProgress;
        /// <summary>
        /// Token source of the sync now running, or null; CloseClick cancels it, and the sync
        /// clears it in its finally block only if it still refers to that run's own source.
        /// </summary>
        private CancellationTokenSource _syncCancellation;
        /// <summary>
        /// Set when a sync finishes without error; the pending loader shows it as LastSyncDate when
        /// it is newer than the last import's retrieved date.
        /// </summary>
        private DateTime? _latestSuccessfulSyncDate;
        /// <summary>
        /// Id of the saved configuration row; starts at 0, is passed to the checkpoint lookup and
        /// the import request, and is replaced by the loaded row's Id.
        /// </summary>
        private int _bankConfigurationId;
        /// <summary>
        /// Provider bank id from the saved configuration; 0 means no row was found, which
        /// HasIncompleteSynchronizationCheckpoint treats as incomplete, and the sync formats it as
        /// the bank id for the count request.
        /// </summary>
        private int _configuredBankId;
        /// <summary>
        /// Last configuration row loaded by LoadSavedConfigurationCheckpointAsync, or null when
        /// none matched; recovery throws when it is null.
        /// </summary>
        private BankConfigurationEntity _savedConfigurationCheckpoint;
        /// <summary>
        /// Immutable pair returned after a completed re-verification;
        /// TryRecoverSynchronizationCheckpointAsync writes both ids to the configuration row and to
        /// the view model.
        /// </summary>
        internal sealed class YodleeRecoveredAccount
        {
            internal YodleeRecoveredAccount(
                string accountId,
                string providerAccountId)
            {
                AccountId = accountId;
                ProviderAccountId = providerAccountId;
            }

            internal string AccountId { get; }
            internal string ProviderAccountId { get; }
        }

        #endregion

        #region "Property region"
        public ObservableCollection<TransactionTypeEntity> TransactionType
        {
            get { return _transactionType; }
            set
            {
                _transactionType = value;
                RaisePropertyChanged(() => TransactionType);
            }
        }
        public TransactionTypeEntity SelectedTransactionType
        {
            get { return _selectedTransactionType; }
            set
            {
                _selectedTransactionType = value;
                RaisePropertyChanged(() => SelectedTransactionType);               
            }
        }
        public ObservableCollection<StatementImportEntity> TransactionListPending
        {
            get { return _transactionListPending; }
            set
            {
                _transactionListPending = value;
                RaisePropertyChanged(() => TransactionListPending);

            }
        }
        public ObservableCollection<StatementImportEntity> TransactionListProcessed
        {
            get { return _transactionListProcessed; }
            set
            {
                _transactionListProcessed = value;
                RaisePropertyChanged(() => TransactionListProcessed);
            }
        }
        public ObservableCollection<StatementImportEntity> TransactionLastImportList
        {
            get { return _transactionLastImportList; }
            set
            {
                _transactionLastImportList = value;
                RaisePropertyChanged(() => TransactionLastImportList);
            }
        }
        public string YodleeAccountNumber
        {
            get { return _yodleeAccountNumber; }
            set
            {
                _yodleeAccountNumber = value;
                RaisePropertyChanged(() => YodleeAccountNumber);
            }
        }
        public string PalladiumAccountNumber
        {
            get { return _palladiumAccountNumber; }
            set
            {
                _palladiumAccountNumber = value;
                RaisePropertyChanged(() => PalladiumAccountNumber);
            }
        }
        public string PalladiumAccountName
        {
            get { return _palladiumAccountName; }
            set
            {
                _palladiumAccountName = value;
                RaisePropertyChanged(() => PalladiumAccountName);
            }
        }
        public string YodleeAccountId
        {
            get { return _yodleeAccountId; }
            set
            {
                _yodleeAccountId = value;
                RaisePropertyChanged(() => YodleeAccountId);
            }
        }
        public string BankId
        {
            get { return _bankId; }
            set
            {
                _bankId = value;
                RaisePropertyChanged(() => BankId);
            }
        }
        public string LastStatementDate
        {
            get { return _lastStatementDate; }
            set
            {
                _lastStatementDate = value;
                RaisePropertyChanged(() => LastStatementDate);
            }
        }
        public string LastTransactionDate
        {
            get { return _lastTransactionDate; }
            set
            {
                _lastTransactionDate = value;
                RaisePropertyChanged(() => LastTransactionDate);
            }
        }
        public string LastSyncDate
        {
            get { return _lastSyncDate; }
            set
            {
                _lastSyncDate = value;
                RaisePropertyChanged(() => LastSyncDate);
            }
        }
        public bool IsOk
        {
            get { return _isOK; }
            set
            {
                _isOK = value;
                RaisePropertyChanged(() => IsOk);
            }
        }
        public bool ShowProgressBar
        {
            get { return _showProgressBar; }
            set
            {
                _showProgressBar = value;
                RaisePropertyChanged(() => ShowProgressBar);
            }
        }
        public bool IsChecked
        {
            get { return _isChecked; }
            set
            {
                _isChecked = value;
                RaisePropertyChanged(() => IsChecked);
            }
        }
        public string SelectAll
        {
            get { return _selectAll; }
            set
            {
                _selectAll = value;
                RaisePropertyChanged(() => SelectAll);
            }
        }
        public bool IsEnabledCheckBox
        {
            get { return _isEnabledCheckBox; }
            set
            {
                _isEnabledCheckBox = value;
                RaisePropertyChanged(() => IsEnabledCheckBox);
            }
        }
        /// <summary>
        /// Outside the constructor, each set recomputes the opening balance for the new window
        /// start. GetOpeningBalance also sets this, and because that method is asynchronous its
        /// assignment may land before or after _isLoaded becomes true.
        /// </summary>
        public DateTime FromDate
        {
            get
            {
                return _fromDate;
            }

            set
            {
                _fromDate = value;
                RaisePropertyChanged("FromDate");
                if (_isLoaded)
                {
                    GetVirtualOpeningBalance();
                }

            }
        }
        public DateTime ToDate
        {
            get
            {
                return _toDate;
            }

            set
            {
                _toDate = value;
                RaisePropertyChanged("ToDate");
            }
        }
        public string BankBalance
        {
            get { return _bankBalance; }
            set
            {
                _bankBalance = value;
                RaisePropertyChanged(() => BankBalance);
            }
        }
        /// <summary>
        /// Every set, including the constructor's initial 0 and a repeat of the same value, runs
        /// YodleeStatmentTabChange, which resets the buttons and reloads that tab's list.
        /// </summary>
        public int ActiveTabIndex
        {
            get
            {
                return _activeTabIndex;
            }
            set
            {
                _activeTabIndex = value;
                RaisePropertyChanged(() => ActiveTabIndex);
                YodleeStatmentTabChange();
            }
        }
        /// <summary>
        /// Also raises IsSyncActionEnabled, because that property is derived from this one.
        /// </summary>
        public bool IsEnabledOk
        {
            get { return _isEnabledOk; }
            set
            {
                _isEnabledOk = value;
                RaisePropertyChanged(() => IsEnabledOk);
                RaisePropertyChanged(() => IsSyncActionEnabled);
            }
        }
        /// <summary>
        /// True only when the OK flag is on, which tab change does only for the pending tab, and no
        /// sync is running.
        /// </summary>
        public bool IsSyncActionEnabled
        {
            get { return IsEnabledOk && !IsSyncInProgress; }
        }
        public bool IsRefreshActionEnabled
        {
            get { return !IsSyncInProgress; }
        }
        /// <summary>
        /// Raises CanExecuteChanged so the command re-queries CanMoveTransactions; the
        /// null-conditional call covers a set made before the command exists.
        /// </summary>
        public bool IsEnabledSwapTransctions
        {
            get { return _isEnabledSwapTransctions; }
            set
            {
                _isEnabledSwapTransctions = value;
                RaisePropertyChanged(() => IsEnabledSwapTransctions);
                SwapTransactionCommand?.RaiseCanExecuteChanged();
            }
        }
        public bool IsEnabledOpeningBalance
        {
            get { return _isEnabledOpeningBalance; }
            set
            {
                _isEnabledOpeningBalance = value;
                RaisePropertyChanged(() => IsEnabledOpeningBalance);
            }
        }
        public string SwapTransactions
        {
            get { return _SwapTransactions; }
            set
            {
                _SwapTransactions = value;
                RaisePropertyChanged(() => SwapTransactions);
            }
        }
        public decimal OpeningBalance
        {
            get { return _openingBalance; }
            set
            {
                _openingBalance = value;
                RaisePropertyChanged(() => OpeningBalance);
            }
        }
        public decimal OLDOpeningBalance
        {
            get { return _OLDopeningBalance; }
            set
            {
                _OLDopeningBalance = value;
                RaisePropertyChanged(() => OLDOpeningBalance);
            }
        }
        /// <summary>
        /// Decides whether the opening-balance save button is enabled. It is disabled when the
        /// typed value equals the stored one, because there is nothing to save. Otherwise it is
        /// enabled only while the window starts at the first import date. For example, with a
        /// stored balance of 100, a typed 120 and FromDate equal to FirstImportDate, the button is
        /// enabled.
        /// </summary>
        public decimal TakenBalance
        {
            get { return _takenBalance; }
            set
            {
                _takenBalance = value;
                RaisePropertyChanged(() => TakenBalance);

                if (OLDOpeningBalance == _takenBalance)
                    IsEnabledOpeningBalance = false;
                else
                {
                    if (FirstImportDate == FromDate)
                        IsEnabledOpeningBalance = true;
                    else
                        IsEnabledOpeningBalance = false;
                }


            }
        }
        public DateTime FirstImportDate
        {
            get
            {
                return _firstImportDate;
            }

            set
            {
                _firstImportDate = value;
                RaisePropertyChanged("FirstImportDate");
            }
        }
        public bool IsEnabledOpeningBalanceText
        {
            get { return _isEnabledOpeningBalanceText; }
            set
            {
                _isEnabledOpeningBalanceText = value;
                RaisePropertyChanged(() => IsEnabledOpeningBalanceText);
            }
        }
        public bool IsEnabledOpeningBalanceLabel
        {
            get { return _isEnabledOpeningBalanceLabel; }
            set
            {
                _isEnabledOpeningBalanceLabel = value;
                RaisePropertyChanged(() => IsEnabledOpeningBalanceLabel);
            }
        }
        public bool IsEnabledTakenBalanceLabel
        {
            get { return _isEnabledTakenBalanceLabel; }
            set
            {
                _isEnabledTakenBalanceLabel = value;
                RaisePropertyChanged(() => IsEnabledTakenBalanceLabel);
            }
        }
        public bool IsEnabledTakenBalanceText
        {
            get { return _isEnabledTakenBalanceText; }
            set
            {
                _isEnabledTakenBalanceText = value;
                RaisePropertyChanged(() => IsEnabledTakenBalanceText);
            }
        }
        /// <summary>
        /// Initial text shown before any sync or move has run.
        /// </summary>
        string _syncStatusMessage = "Ready to synchronize.";

        /// <summary>
        /// Short operator-facing synchronization status shown while bank refresh and import are running.
        /// This publishes only high-level progress and must not contain account identifiers or raw diagnostics.
        /// </summary>
        public string SyncStatusMessage
        {
            get { return _syncStatusMessage; }
            set
            {
                _syncStatusMessage = value;
                RaisePropertyChanged(() => SyncStatusMessage);
            }
        }

        /// <summary>
        /// Prevents repeated synchronization requests while the current refresh is still running.
        /// </summary>
        public bool IsSyncInProgress
        {
            // Returns early when the value does not change, so the notifications fire only on real
            // transitions. The derived flags and both commands' CanExecute are refreshed so Sync
            // and Refresh disable for the whole run.
            get { return _isSyncInProgress; }
            private set
            {
                if (_isSyncInProgress == value)
                    return;

                _isSyncInProgress = value;
                RaisePropertyChanged(() => IsSyncInProgress);
                RaisePropertyChanged(() => IsSyncActionEnabled);
                RaisePropertyChanged(() => IsRefreshActionEnabled);
                SyncTransactionCommand?.RaiseCanExecuteChanged();
                RefreshCommand?.RaiseCanExecuteChanged();
            }
        }

        #endregion

        #region "Command region"
        /// <summary>
        /// Sync and Refresh share CanStartSynchronization and both run the same synchronization
        /// routine.
        /// </summary>
        public RelayCommand SyncTransactionCommand { get; set; }
        public RelayCommand OkCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }
        public RelayCommand RefreshCommand { get; set; }
        public RelayCommand OpeningBalanceCommand { get; set; }
        public RelayCommand SwapTransactionCommand { get; set; }
        #endregion

        #region "Events region"
        /// <summary>
        /// This event handler is to handle the close button for form.
        /// </summary>
        public delegate void dlgtCloseForm();
        /// <summary>
        /// Raised by both OK and Close; the view is expected to close the form in response.
        /// </summary>
        public event dlgtCloseForm eventCloseForm;
        /// <summary>
        /// This event handler is to handle to Refresh  the grid.
        /// </summary>
        public delegate void dlgtRefreshGrid();
        /// <summary>
        /// Raised after SelectAllClick changes the check state of rows so the view can redraw the
        /// grid.
        /// </summary>
        public event dlgtRefreshGrid eventRefreshGrid;
        #endregion

        #region "Constructor Region"
        /// <summary>
        /// Builds collections and commands first, because the later property sets (ActiveTabIndex
        /// in particular) use them.
        /// </summary>
        public YodleeStatementImportViewModel(string YAccountNumber, string PAccountNumber, string PAccountName)
        {
            try
            {
                _isLoaded = false;

                YodleeAccountNumber = YAccountNumber;
                PalladiumAccountNumber = PAccountNumber;
                // The name is stored with a leading " - " so it can be shown directly after the
                // account number.
                PalladiumAccountName = " - " + PAccountName;
                _yodleeStatementImportDB = new YodleeStatementImportDB();
                _yodleeStatementImportBatchService = new YodleeStatementImportService();
                _bankConfigurationDB = new BankConfigurationDB();
                TransactionListPending = new ObservableCollection<StatementImportEntity>();
                TransactionListProcessed = new ObservableCollection<StatementImportEntity>();
                SyncTransactionCommand = new RelayCommand(SyncTransactionClick, CanStartSynchronization);
                SelectAllCommand = new RelayCommand(SelectAllClick);
                RefreshCommand = new RelayCommand(RefreshClick, CanStartSynchronization);
                OkCommand = new RelayCommand(OkClick);
                CloseCommand = new RelayCommand(CloseClick);
                SwapTransactionCommand = new RelayCommand(SwapTransactionClick, CanMoveTransactions);
                OpeningBalanceCommand = new RelayCommand(OpeningBalanceClick);
                // Runs without being awaited; the transaction types arrive after the constructor
                // returns.
                BindTransactionType();

                // OLDOpeningBalance is set before TakenBalance because the TakenBalance setter
                // compares against it; with both at 0 the save button starts disabled.
                OLDOpeningBalance = 0.0M;
                TakenBalance = 0.0M; ;
                OpeningBalance = 0.0M;

                foreach (StatementImportEntity item in TransactionListPending)
                {
                    item.IsChecked = true;
                }
                SelectAll = "Deselect All";
                SwapTransactions = "Move To Processed";
                // Started without being awaited; its continuation sets the balances and dates
                // after the first await, possibly after the constructor finishes.
                GetOpeningBalance();
                // Setting the tab runs the tab-change logic, which enables OK and move for the
                // pending tab and starts loading the pending list.
                ActiveTabIndex = 0;
                IsOk = false;
                IsEnabledTakenBalanceLabel = true;
                IsEnabledTakenBalanceText = true;
                IsEnabledOpeningBalanceText = false;
                IsEnabledOpeningBalanceLabel = false;
                // The save button stays off until the user changes TakenBalance away from the
                // stored value.
                IsEnabledOpeningBalance = false;
                var yodleeIntegrationViewModel = new YodleeIntegrationViewModel();
                yodleeIntegrationViewModel.CheckUserExists();
                // From here on, FromDate changes recompute the opening balance and the processed
                // tab uses the computed OpeningBalance.
                _isLoaded = true;
            }
            catch (Exception ex)
            {
                // Errors are shown rather than rethrown, so the view model is still returned with
                // whatever state was reached.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region "Methods region"


        /// <summary>
        /// Reads the stored opening balance and seeds TakenBalance, OLDOpeningBalance and
        /// OpeningBalance from the first row. It sets FirstImportDate only when still unset, then
        /// sets the window to run from the row's retrieved date to now. With no rows, the balances
        /// stay 0 and the dates stay at their defaults.
        /// </summary>
        private async void GetOpeningBalance()
        {
            try
            {
                var beginningBalanceList = new ObservableCollection<StatementImportEntity>(await _yodleeStatementImportDB.GetOpeningBalance(PalladiumAccountNumber));
                if (beginningBalanceList != null && beginningBalanceList.Count > 0)
                {
                    // TakenBalance is assigned while OLDOpeningBalance still holds the previous
                    // value, so its setter compares against the old stored value.
                    TakenBalance = beginningBalanceList.FirstOrDefault().Amount;
                    OLDOpeningBalance = beginningBalanceList.FirstOrDefault().Amount;
                    OpeningBalance = beginningBalanceList.FirstOrDefault().Amount;
                    if (FirstImportDate == default(DateTime))
                        FirstImportDate = beginningBalanceList.FirstOrDefault().RetrivedDate;
                    // FromDate is set after FirstImportDate; on the first load both hold the
                    // retrieved date, so GetVirtualOpeningBalance (if _isLoaded) takes its
                    // equal-dates branch and restores the stored balance.
                    FromDate = beginningBalanceList.FirstOrDefault().RetrivedDate;
                    ToDate = DateTime.Now;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Saves TakenBalance as the new stored opening balance for the account. It then disables
        /// the save button and updates OLDOpeningBalance so later TakenBalance edits compare
        /// against the saved value. Finally it reloads through the processed loader with an opening
        /// balance of 0.
        /// </summary>
        private async void OpeningBalanceClick()
        {
            try
            {
                await _yodleeStatementImportDB.UpdateYodleeOpeningBalance(TakenBalance, PalladiumAccountNumber);
                IsEnabledOpeningBalance = false;
                OLDOpeningBalance = TakenBalance;
                GetYodleeBankImportStatementProcesed(ActiveTabIndex, FromDate, ToDate, 0.0m);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Chooses between the stored opening balance and one computed for a later window start.
        /// When FromDate differs from FirstImportDate, the balance editors are disabled and
        /// OpeningBalance becomes the RunningBalance of the first row returned for that date. When
        /// the dates match, the editors are enabled and OpeningBalance is restored from
        /// OLDOpeningBalance, with the save button off until TakenBalance changes.
        /// </summary>
        private async void GetVirtualOpeningBalance()
        {
            try
            {
                if (FirstImportDate != FromDate)
                {
                    IsEnabledTakenBalanceLabel = false;
                    IsEnabledTakenBalanceText = false;
                    IsEnabledOpeningBalanceText = false;
                    IsEnabledOpeningBalance = false;
                    IsEnabledOpeningBalanceLabel = false;

                    var beginningBalanceList = new ObservableCollection<StatementImportEntity>(await _yodleeStatementImportDB.GetVirctualOpeningBalance(PalladiumAccountNumber, FromDate));
                    if (beginningBalanceList != null && beginningBalanceList.Count > 0)
                    {
                        // If no row comes back, OpeningBalance keeps its previous value.
                        OpeningBalance = beginningBalanceList.FirstOrDefault().RunningBalance;
                    }
                }
                else
                {
                    IsEnabledTakenBalanceLabel = true;
                    IsEnabledTakenBalanceText = true;
                    IsEnabledOpeningBalanceText = true;
                    IsEnabledOpeningBalanceLabel = true;
                    OpeningBalance = OLDOpeningBalance;
                    IsEnabledOpeningBalance = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Moves the checked rows of the current tab to the other tab after a confirmation, then
        /// reloads the tab it started on. The tab and dates are captured before any await, so the
        /// reload uses the state at the time of the click even if the user switches tabs meanwhile.
        /// </summary>
        private async void SwapTransactionClick()
        {
            if (!CanMoveTransactions())
                return;

            var activeTabIndex = ActiveTabIndex;
            var fromDate = FromDate;
            var toDate = ToDate;
            var checkedTransactions = activeTabIndex == 0
                ? TransactionListPending
                : TransactionListProcessed;
            // Duplicate ids are removed so each row is sent once; the count of distinct ids is
            // what the status messages report.
            var selectedIds = checkedTransactions
                .Where(transaction => transaction.IsChecked)
                .Select(transaction => transaction.Id)
                .Distinct()
                .ToArray();

            if (selectedIds.Length == 0)
            {
                System.Windows.Forms.MessageBox.Show(
                    "Select at least one transaction to move.",
                    System.Windows.Forms.Application.ProductName,
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Asterisk);
                return;
            }

            if (System.Windows.Forms.MessageBox.Show(
                "Are you sure you want to move these Transactions?",
                System.Windows.Forms.Application.ProductName,
                System.Windows.Forms.MessageBoxButtons.YesNo,
                System.Windows.Forms.MessageBoxIcon.Question)
                != System.Windows.Forms.DialogResult.Yes)
            {
                return;
            }

            // The flag and the disabled button together make CanMoveTransactions return false
            // until the finally block runs.
            _isTransactionMoveInProgress = true;
            IsEnabledSwapTransctions = false;
            ShowProgressBar = true;
            SyncStatusMessage = "Moving " + selectedIds.Length + " transaction(s)...";
            var transactionsMoved = false;

            try
            {
                // Thrown inside the try block so it is reported through the dialog and the "could
                // not be moved" status, and the database is not called.
                if (selectedIds.Any(id => id <= 0))
                    throw new InvalidOperationException("One or more selected transactions have no saved identity.");

                // Ids are joined with invariant formatting into a comma list, for example ids 12
                // and 7 become "12,7".
                var ids = string.Join(
                    ",",
                    selectedIds.Select(id => id.ToString(CultureInfo.InvariantCulture)));
                await _yodleeStatementImportDB.UpdateYodleeProcessedPending(ids, PalladiumAccountNumber, activeTabIndex);
                // Marks that the database change succeeded, so a failure in the reload that
                // follows is reported as a reload problem rather than a failed move.
                transactionsMoved = true;

                if (activeTabIndex == 0)
                    await LoadYodleeBankImportStatementPendingAsync(activeTabIndex, fromDate, toDate, 0.0m);
                else
                    await LoadYodleeBankImportStatementProcessedAsync(activeTabIndex, fromDate, toDate, 0.0m);

                SyncStatusMessage = selectedIds.Length + " transaction(s) moved successfully.";
            }
            catch (Exception ex)
            {
                SyncStatusMessage = transactionsMoved
                    ? "The transactions were moved, but the list could not be reloaded. Refresh the current tab."
                    : "The transactions could not be moved. The current selection was retained.";
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isTransactionMoveInProgress = false;
                // Re-enables the move only if the tab now shown is the pending tab, matching what
                // YodleeStatmentTabChange sets.
                IsEnabledSwapTransctions = ActiveTabIndex == 0;
                ShowProgressBar = false;
            }
        }

        /// <summary>
        /// Blocks a move while one is running and whenever the tab has switched the move off.
        /// </summary>
        private bool CanMoveTransactions()
        {
            return !_isTransactionMoveInProgress && IsEnabledSwapTransctions;
        }

        /// <summary>
        /// Fire-and-forget wrapper around the database move: callers cannot await it, and errors
        /// are shown in a dialog instead of reaching them.
        /// </summary>
        public async void UpdateYodleeProcessedPending(string StrIds, string PalladiumAccountNumber, int IsActiveTab)
        {
            try
            {
                await _yodleeStatementImportDB.UpdateYodleeProcessedPending(StrIds, PalladiumAccountNumber, IsActiveTab);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Refresh runs the same full synchronization as Sync; a second click while a run is active
        /// returns at once.
        /// </summary>
        private async void RefreshClick()
        {
            await SynchronizeTransactionsAsync();
        }

        /// <summary>
        /// Toggles the check state of every row in the current tab based on the SelectAll caption,
        /// then flips the caption. On an empty list only the caption changes and IsChecked keeps
        /// its value. The loaders reset the caption to "Select All" after each reload.
        /// </summary>
        private void SelectAllClick()
        {
            try
            {
                if (ActiveTabIndex == 0)
                {
                    if (SelectAll == "Select All")
                    {
                        foreach (StatementImportEntity item in TransactionListPending)
                        {
                            item.IsChecked = true;
                            IsChecked = true;
                        }
                        SelectAll = "Deselect All";
                    }
                    else
                    {
                        foreach (StatementImportEntity item in TransactionListPending)
                        {
                            item.IsChecked = false;
                            IsChecked = false;
                        }
                        SelectAll = "Select All";
                    }
                }
                else
                {
                    if (SelectAll == "Select All")
                    {
                        foreach (StatementImportEntity item in TransactionListProcessed)
                        {
                            item.IsChecked = true;
                            IsChecked = true;
                        }
                        SelectAll = "Deselect All";
                    }
                    else
                    {
                        foreach (StatementImportEntity item in TransactionListProcessed)
                        {
                            item.IsChecked = false;
                            IsChecked = false;
                        }
                        SelectAll = "Select All";
                    }
                }

                eventRefreshGrid?.Invoke();

            }
            catch (Exception ex)
            {
                ShowProgressBar = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Cancels a running sync first; that run then ends through its cancellation path and
        /// releases its token source.
        /// </summary>
        private void CloseClick()
        {
            _syncCancellation?.Cancel();
            eventCloseForm?.Invoke();
        }


        private void OkClick()
        {
            IsOk = true;
            eventCloseForm?.Invoke();
        }

        /// <summary>
        /// Public fire-and-forget wrapper that shows the progress bar and routes load errors to a
        /// dialog. Callers such as tab change and the end of a sync continue before the list has
        /// loaded.
        /// </summary>
        public async void GetYodleeBankImportStatementPending(int activeTabIndex, DateTime fromDate, DateTime toDate, decimal openingBalance)
        {
            ShowProgressBar = true;
            try
            {
                await LoadYodleeBankImportStatementPendingAsync(activeTabIndex, fromDate, toDate, openingBalance);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                ShowProgressBar = false;
            }
        }

        /// <summary>
        /// Loads the pending rows for the window into TransactionListPending, then reads the most
        /// recent import to fill the last statement, transaction and sync dates and the account
        /// ids. Exceptions reach the caller, so the wrappers and SwapTransactionClick decide how to
        /// report them.
        /// </summary>
        private async Task LoadYodleeBankImportStatementPendingAsync(
            int activeTabIndex,
            DateTime fromDate,
            DateTime toDate,
            decimal openingBalance)
        {
            IsEnabledCheckBox = true;
            SelectAll = "Select All";
            StatementImportEntity lastImport;

            var statementRows = await _yodleeStatementImportDB.GetYodleeBankImportStatement(
                YodleeAccountNumber,
                PalladiumAccountNumber,
                activeTabIndex,
                fromDate,
                toDate,
                openingBalance);
            TransactionListPending = new ObservableCollection<StatementImportEntity>(statementRows);

            // statementRows is reused here for the last-import query; the first row of that result
            // is treated as the most recent import.
            statementRows = await _yodleeStatementImportDB.GetYodleeBankLastImportStatement(
                YodleeAccountNumber,
                PalladiumAccountNumber);
            TransactionLastImportList = new ObservableCollection<StatementImportEntity>(statementRows);

            lastImport = TransactionLastImportList?.FirstOrDefault();
            if (lastImport != null)
            {
                // LastStatementDate keeps the full Convert.ToString form because the sync parses
                // it back with Convert.ToDateTime as the start of the download window;
                // LastTransactionDate is display-only in day, abbreviated-month, year form.
                LastStatementDate = Convert.ToString(lastImport.TransactionDate);
                LastTransactionDate = lastImport.TransactionDate?.ToString("dd MMM yyyy");
                // Shows whichever is newer: a sync finished in this session or the retrieved date
                // of the last stored import.
                var lastSyncAt = _latestSuccessfulSyncDate.HasValue
                    && _latestSuccessfulSyncDate.Value > lastImport.RetrivedDate
                        ? _latestSuccessfulSyncDate.Value
                        : lastImport.RetrivedDate;
                LastSyncDate = lastSyncAt.ToString("dd MMM yyyy");
                BankId = Convert.ToString(lastImport.bankId);
                YodleeAccountId = Convert.ToString(lastImport.AccountId);
            }
            else
            {
                // Without any import, the saved configuration supplies the ids and dates; this can
                // throw when more than one configuration matches.
                await LoadSavedConfigurationCheckpointAsync();
                if (_latestSuccessfulSyncDate.HasValue)
                    LastSyncDate = _latestSuccessfulSyncDate.Value.ToString("dd MMM yyyy");
            }
            // Started without being awaited; its own finally hides the progress bar independently
            // of the caller's.
            GetYodleeBankBalance();
        }



        public async void GetYodleeBankImportStatementProcesed(int activeTabIndex, DateTime fromDate, DateTime toDate, decimal openingBalance)
        {
            ShowProgressBar = true;
            try
            {
                await LoadYodleeBankImportStatementProcessedAsync(activeTabIndex, fromDate, toDate, openingBalance);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                ShowProgressBar = false;
            }
        }

        /// <summary>
        /// Only replaces TransactionListProcessed; unlike the pending loader, it does not touch the
        /// last-import dates, ids or bank balance.
        /// </summary>
        private async Task LoadYodleeBankImportStatementProcessedAsync(
            int activeTabIndex,
            DateTime fromDate,
            DateTime toDate,
            decimal openingBalance)
        {
            IsEnabledCheckBox = true;
            SelectAll = "Select All";
            var statementRows = await _yodleeStatementImportDB.GetYodleeBankImportStatement(
                YodleeAccountNumber,
                PalladiumAccountNumber,
                activeTabIndex,
                fromDate,
                toDate,
                openingBalance);
            TransactionListProcessed = new ObservableCollection<StatementImportEntity>(statementRows);

        }

        /// <summary>
        /// Formats the first balance row with its own currency symbol; when there is no row it
        /// shows zero in the home currency.
        /// </summary>
        public async void GetYodleeBankBalance()
        {
            try
            {
                ShowProgressBar = true;
                var bankBalanceList = await _yodleeStatementImportDB.GetYodleeBankBalance(PalladiumAccountNumber);
                var bankBalance = bankBalanceList?.FirstOrDefault();
                if (bankBalance != null)
                {
                    BankBalance = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(bankBalance.BankBalance, bankBalance.CurrencySymbol);
                }
                else
                {
                    BankBalance = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0.0M, SystemVariables.PL_HomeCurrencyCode);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                ShowProgressBar = false;
            }
        }


        /// <summary>
        /// Selects the first transaction type by default; with an empty result the selection
        /// becomes null.
        /// </summary>
        public async void BindTransactionType()
        {
            try
            {
                var transactionTypeList = await _yodleeStatementImportDB.GetTransactionType();
                TransactionType = new ObservableCollection<TransactionTypeEntity>(transactionTypeList);
                SelectedTransactionType = TransactionType.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SyncTransactionClick()
        {
            await SynchronizeTransactionsAsync();
        }

        /// <summary>
        /// This function handles the complete bank synchronization process.
        /// </summary>
        private async Task SynchronizeTransactionsAsync()
        {
            // A re-entrancy guard in addition to CanExecute, because Sync and Refresh both reach
            // this method.
            if (IsSyncInProgress)
                return;

            IsSyncInProgress = true;
            // A fresh token source per run, published in the field so CloseClick can cancel this
            // run.
            var syncCancellation = new CancellationTokenSource();
            _syncCancellation = syncCancellation;
            // Groups this run's diagnostic progress entries under one identifier.
            var syncCorrelationId = System.Guid.NewGuid();
            // transactionsPersisted picks the failure wording about preserved transactions;
            // pendingTransactionCount decides whether the pending notice is shown at the end.
            var transactionsPersisted = false;
            var pendingTransactionCount = 0;
            try
            {

                ShowProgressBar = true;
                SyncStatusMessage = "Preparing bank synchronization...";
                var cancellationToken = syncCancellation.Token;
                // Ids and the start date come from the last imported row when one exists; the
                // checkpoint load below may replace the ids with the saved configuration's values.
                var lastImport = TransactionLastImportList?.FirstOrDefault();
                if (lastImport != null)
                {
                    YodleeAccountId = Convert.ToString(lastImport.AccountId);
                    BankId = Convert.ToString(lastImport.bankId);
                    LastStatementDate = Convert.ToString(lastImport.TransactionDate);
                }

                // Reloads the saved configuration each run, so _providerAccountId,
                // _configuredBankId and the ids reflect the current row; it fills
                // LastStatementDate only when it is still empty.
                await LoadSavedConfigurationCheckpointAsync(cancellationToken);
                // Incomplete means a missing account id, bank id, last statement date or valid
                // provider id. Recovery runs the bank link or re-verify flow, and a false result
                // ends the run with no changes; the finally block still resets the in-progress
                // flag.
                if (HasIncompleteSynchronizationCheckpoint())
                {
                    SyncStatusMessage = "Verifying the saved bank connection...";
                    if (!await TryRecoverSynchronizationCheckpointAsync(cancellationToken))
                    {
                        SyncStatusMessage = "Bank verification is still required before transactions can be synchronized.";
                        ShowProgressBar = false;
                        return;
                    }
                }

                // The window runs from the last statement date to now; the string was produced by
                // Convert.ToString in the same culture, so it parses back here.
                var syncFrom = Convert.ToDateTime(LastStatementDate);
                var syncTo = DateTime.Now;
                var yodleeIntegrationViewModel = new YodleeIntegrationViewModel();
                SyncStatusMessage = "Refreshing the bank connection...";
                // Waits for the provider refresh to settle and forwards its progress text to the
                // status line.
                var refreshResult = await yodleeIntegrationViewModel.RefreshProviderAccountAndWaitAsync(
                    _providerAccountId,
                    cancellationToken,
                    message => SyncStatusMessage = message);

                // Only UserInputRequired, Unknown and Failed are handled here; any other outcome
                // continues to the download. After a successful recovery, the sync continues with
                // the refreshed ids.
                if (refreshResult.Outcome == YodleeProviderRefreshOutcome.UserInputRequired)
                {
                    SyncStatusMessage = "The bank requires verification. Complete the requested login or MFA steps to continue.";
                    if (!await TryRecoverSynchronizationCheckpointAsync(cancellationToken))
                    {
                        SyncStatusMessage = "Bank verification was not completed. No transactions were changed.";
                        ShowProgressBar = false;
                        return;
                    }
                }
                else if (refreshResult.Outcome == YodleeProviderRefreshOutcome.Unknown)
                {
                    // Stops without retrying, so a second refresh is not started while the first
                    // one's result is unknown.
                    SyncStatusMessage = "Palladium could not confirm whether the bank refresh completed. Check again before starting another refresh.";
                    ShowProgressBar = false;
                    return;
                }
                else if (refreshResult.Outcome == YodleeProviderRefreshOutcome.Failed)
                {
                    // Handled by the general catch below, which builds the user message from the
                    // middleware exception when one is in the chain.
                    throw refreshResult.Failure
                        ?? new YodleeMiddlewareException("The bank could not refresh this account.");
                }

                // The count request uses the configured bank id from the checkpoint, not the
                // BankId property, which may have come from the last import row.
                var bankId = _configuredBankId.ToString(CultureInfo.InvariantCulture);
                var synchronizedAccountId = YodleeAccountId;
                SyncStatusMessage = "Retrieving the transaction count...";
                var yodleeTransactionCount = await yodleeIntegrationViewModel.ProcessFetchYodleeBankStatementCount(
                    bankId,
                    synchronizedAccountId,
                    syncFrom,
                    syncTo,
                    cancellationToken);

                // A null count result skips the download and import, yet the run is still recorded
                // as successful and the pending list is reloaded.
                if (yodleeTransactionCount != null)
                {
                    var totalTransactionCount = Convert.ToInt32(yodleeTransactionCount.transaction.TOTAL.count);
                    // Counts outside 0 to 50000 stop the run before anything is downloaded or
                    // saved.
                    if (totalTransactionCount < 0 || totalTransactionCount > 50000)
                        throw new InvalidOperationException("Yodlee returned an unsupported transaction count.");

                    var importedCount = 0;
                    if (totalTransactionCount > 0)
                    {
                        const int pageSize = 500;
                        var transactionsToImport = new List<YodleeStatementTransaction>(totalTransactionCount);
                        // Ceiling division: 1201 transactions with 500 per page give (1201 + 499)
                        // / 500 = 3 pages.
                        var totalPages = (totalTransactionCount + pageSize - 1) / pageSize;
                        var pageNumber = 0;

                        foreach (var skip in YodleeIntegrationViewModel.CreateTransactionPageSkips(
                            totalTransactionCount,
                            pageSize))
                        {
                            SyncStatusMessage = "Downloading transactions (page " + (++pageNumber) + " of " + totalPages + ")...";
                            var page = await yodleeIntegrationViewModel.ProcessFetchYodleeTransactionPage(
                                synchronizedAccountId,
                                syncFrom,
                                syncTo,
                                skip.ToString(),
                                pageSize.ToString(),
                                cancellationToken);

                            // A null page or a page with no transaction list adds nothing; every
                            // returned transaction is mapped before being collected.
                            if (page != null)
                                transactionsToImport.AddRange((page.transaction ?? Enumerable.Empty<Palladium.ViewModels.YodleeIntegrationService.Transaction>())
                                    .Select(YodleeStatementTransactionMapper.Map));
                        }

                        SyncStatusMessage = "Saving transactions for review...";
                        // All pages are saved in one call after the download ends, so a failure
                        // during paging saves nothing.
                        var importResult = await _yodleeStatementImportBatchService.ImportTransactionsAsync(
                            new YodleeStatementImportRequest
                            {
                                ConfigurationId = _bankConfigurationId,
                                YodleeAccountNumber = YodleeAccountNumber,
                                PalladiumAccountNumber = PalladiumAccountNumber,
                                WindowFrom = syncFrom,
                                WindowTo = syncTo,
                                RetrievedAt = DateTime.Now,
                                Transactions = transactionsToImport
                            },
                            cancellationToken);
                        // Set right after the save so that any later failure reports previously
                        // saved transactions as preserved.
                        transactionsPersisted = true;
                        importedCount = importResult.ImportedCount;
                        // The count of transactions skipped for pending status is kept for the
                        // notice shown after the reload starts.
                        pendingTransactionCount = importResult.PendingStatusSkippedCount;
                        WriteTransactionSelectionDiagnostics(syncCorrelationId, importResult);
                        SyncStatusMessage = "Sync completed. " + importedCount + " new transaction(s) saved for review.";
                    }
                    else
                    {
                        SyncStatusMessage = "Sync completed. No new transactions were found.";
                    }

                }

                // Recorded before the reload so the pending loader can show it as the last sync
                // date.
                _latestSuccessfulSyncDate = DateTime.Now;
                ShowProgressBar = false;

                // Started without being awaited, so the pending-transactions notice may appear
                // before the list has reloaded.
                GetYodleeBankImportStatementPending(ActiveTabIndex, FromDate, ToDate, 0);
                if (pendingTransactionCount > 0)
                {
                    System.Windows.Forms.MessageBox.Show(
                        CreatePendingTransactionsMessage(pendingTransactionCount),
                        System.Windows.Forms.Application.ProductName,
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Asterisk);
                }
            }
            catch (OperationCanceledException)
            {
                SyncStatusMessage = "Bank synchronization was cancelled.";
                ShowProgressBar = false;
            }
            catch (Exception ex)
            {
                // The same message goes to the status line and the error dialog, and the failure
                // is also written to the diagnostic log.
                var errorMessage = CreateUserSyncFailureMessage(ex, transactionsPersisted);
                SyncStatusMessage = errorMessage;
                ShowProgressBar = false;
                YodleeMiddlewareDiagnosticLog.WriteWorkflowFailure(
                    YodleeDiagnosticComponent.StatementImport,
                    YodleeDiagnosticOperation.StatementImport,
                    "SyncTransactionClick",
                    "transaction-sync",
                    ex,
                    YodleeDiagnosticDataShape.TransactionRange,
                    outputShape: YodleeDiagnosticDataShape.TransactionCollection);
                ErrorDialog.ShowDialog(
                    ex,
                    Palladium.Common.Shared.ExceptionTitle.InvalidOperationExceptionTitle,
                    errorMessage,
                    Palladium.Common.Shared.ExceptionResolveMessage.InvalidOperationExceptionResolve);
            }
            finally
            {
                // Clears the field only if it still refers to this run's source, then disposes it;
                // resetting IsSyncInProgress re-enables Sync and Refresh.
                if (ReferenceEquals(_syncCancellation, syncCancellation))
                    _syncCancellation = null;
                syncCancellation.Dispose();
                IsSyncInProgress = false;
            }
        }

        private bool CanStartSynchronization()
        {
            return !IsSyncInProgress;
        }

        /// <summary>
        /// Builds the notice for transactions held back because their status is pending, using
        /// singular wording for 1 and plural otherwise (for example "3 transactions are
        /// pending..."). Zero or a negative count is rejected.
        /// </summary>
        internal static string CreatePendingTransactionsMessage(int pendingCount)
        {
            if (pendingCount <= 0)
                throw new ArgumentOutOfRangeException("pendingCount");

            return pendingCount == 1
                ? "1 transaction is pending and will be available when Yodlee updates its status."
                : pendingCount + " transactions are pending and will be available when Yodlee updates their status.";
        }

        /// <summary>
        /// Uses the first middleware exception message found in the chain, trimmed, plus a line
        /// saying whether saved transactions were preserved. Without such a message, it returns a
        /// generic retry text that contains the same preservation sentence.
        /// </summary>
        internal static string CreateUserSyncFailureMessage(
            Exception exception,
            bool transactionsPersisted = false)
        {
            var preservationMessage = transactionsPersisted
                ? "Previously saved transactions were preserved."
                : "No transactions were changed.";
            var middlewareException = FindMiddlewareException(exception);
            if (middlewareException != null && !String.IsNullOrWhiteSpace(middlewareException.Message))
                return middlewareException.Message.TrimEnd() + Environment.NewLine + preservationMessage;

            return "Bank synchronization could not be completed. "
                + preservationMessage
                + " Please retry or re-verify the bank connection.";
        }

        /// <summary>
        /// Checks the exception and up to seven inner exceptions (depth 0 to 7) and returns the
        /// first middleware exception found, or null.
        /// </summary>
        private static YodleeMiddlewareException FindMiddlewareException(Exception exception)
        {
            var current = exception;
            for (var depth = 0; current != null && depth < 8; depth++, current = current.InnerException)
            {
                var middlewareException = current as YodleeMiddlewareException;
                if (middlewareException != null)
                    return middlewareException;
            }

            return null;
        }

        /// <summary>
        /// True when any of the four values a sync needs is missing; a provider id that is not a
        /// positive integer counts as missing.
        /// </summary>
        private bool HasIncompleteSynchronizationCheckpoint()
        {
            return String.IsNullOrWhiteSpace(YodleeAccountId)
                || _configuredBankId <= 0
                || String.IsNullOrWhiteSpace(LastStatementDate)
                || !IsValidProviderAccountIdentifier(_providerAccountId);
        }

        /// <summary>
        /// NumberStyles.None accepts digits only, with no sign, whitespace or separators. For
        /// example "0012" parses as 12 and is valid, while " 12", "-5", "0" and null are rejected.
        /// </summary>
        private static bool IsValidProviderAccountIdentifier(string providerAccountId)
        {
            return Int32.TryParse(
                providerAccountId,
                NumberStyles.None,
                CultureInfo.InvariantCulture,
                out var parsedId)
                && parsedId > 0;
        }

        /// <summary>
        /// Reconnects the saved provider login and confirms the same account before sync resumes.
        /// </summary>
        private async Task<bool> TryRecoverSynchronizationCheckpointAsync(CancellationToken cancellationToken)
        {
            if (_savedConfigurationCheckpoint == null)
                throw new InvalidOperationException(
                    "The saved bank synchronization details are unavailable. Open Bank Configuration and link the account before retrying.");

            if (_savedConfigurationCheckpoint.IdBank <= 0)
                throw new InvalidOperationException(
                    "The saved bank provider is unavailable. Open Bank Configuration and verify the bank selection before retrying.");

            var integrationViewModel = new YodleeIntegrationViewModel();
            var hasProviderConnection = IsValidProviderAccountIdentifier(_savedConfigurationCheckpoint.ProviderAccountId);
            var recoveredAccount = await RecoverSynchronizationCheckpointAsync(
                _savedConfigurationCheckpoint,
                token => (hasProviderConnection
                        ? integrationViewModel.ProcessBankReVerifyWithRecoveryAsync(
                            _savedConfigurationCheckpoint.IdBank.ToString(),
                            _savedConfigurationCheckpoint.ProviderAccountId,
                            message => SyncStatusMessage = message,
                            waitForCatalogReadiness: true,
                            cancellationToken: token,
                            reportUserInputState: isActive => ShowProgressBar = !isActive)
                        : integrationViewModel.ProcessBankLinkWithYodleeAsync(
                            _savedConfigurationCheckpoint.IdBank.ToString(),
                            message => SyncStatusMessage = message,
                            waitForCatalogReadiness: true,
                            cancellationToken: token,
                            reportUserInputState: isActive => ShowProgressBar = !isActive)),
                cancellationToken);

            if (recoveredAccount == null)
                return false;

            // A false result means the row was not updated, and the run stops with an error
            // instead of syncing against ids that were not saved.
            if (!await _bankConfigurationDB.TryUpdateYodleeLinkedAccountAsync(
                _savedConfigurationCheckpoint.Id,
                _savedConfigurationCheckpoint.AccountNumber,
                _savedConfigurationCheckpoint.PalladiumBankAccount,
                recoveredAccount.AccountId,
                recoveredAccount.ProviderAccountId,
                cancellationToken))
            {
                throw new InvalidOperationException(
                    "The saved bank configuration changed while the account was being verified. Reload the statement import and retry.");
            }

            YodleeAccountId = recoveredAccount.AccountId;
            _providerAccountId = recoveredAccount.ProviderAccountId;
            // The reload reads the updated row, which refreshes _configuredBankId, the provider id
            // and YodleeAccountId from what was stored.
            await LoadSavedConfigurationCheckpointAsync(cancellationToken);
            if (HasIncompleteSynchronizationCheckpoint())
                throw new InvalidOperationException(
                    "The bank account was verified, but its saved synchronization checkpoint is still incomplete. Open Bank Configuration and review the account before retrying.");

            return true;
        }

        /// <summary>
        /// Takes the verification as a delegate so the outcome handling can run without a live
        /// connection. Null results, the default outcome, Cancelled and Pending return null. Any
        /// other outcome except Completed throws with the result's message. On Completed, it
        /// returns the matched account id and the provider id, taken from the result or else from
        /// the configuration.
        /// </summary>
        internal static async Task<YodleeRecoveredAccount> RecoverSynchronizationCheckpointAsync(
            BankConfigurationEntity configuration,
            Func<CancellationToken, Task<YodleeBankLinkResult>> reverifyAsync,
            CancellationToken cancellationToken)
        {
            if (configuration == null)
                throw new ArgumentNullException("configuration");
            if (reverifyAsync == null)
                throw new ArgumentNullException("reverifyAsync");

            // Cancellation is checked before and after the callback, so a cancelled run is never
            // treated as a completed verification.
            cancellationToken.ThrowIfCancellationRequested();
            var result = await reverifyAsync(cancellationToken);
            cancellationToken.ThrowIfCancellationRequested();
            if (result == null
                || result.Outcome == default(YodleeBankLinkOutcome)
                || result.Outcome == YodleeBankLinkOutcome.Cancelled
                || result.Outcome == YodleeBankLinkOutcome.Pending)
            {
                return null;
            }

            if (result.Outcome != YodleeBankLinkOutcome.Completed)
            {
                throw new InvalidOperationException(
                    result.Message ?? "Yodlee verification did not complete for the saved account.");
            }

            // Throws unless exactly one returned account matches the saved configuration.
            var matchingAccount = ResolveReverifiedAccount(configuration, result.Accounts);
            var providerAccountId = String.IsNullOrWhiteSpace(result.ProviderAccountId)
                ? configuration.ProviderAccountId
                : result.ProviderAccountId;
            if (String.IsNullOrWhiteSpace(providerAccountId))
            {
                throw new InvalidOperationException(
                    "Yodlee completed account linking without returning a provider connection identifier. Retry Sync before changing the bank configuration.");
            }

            return new YodleeRecoveredAccount(
                matchingAccount.id.ToString(CultureInfo.InvariantCulture),
                providerAccountId);
        }

        /// <summary>
        /// Null entries are dropped; an empty list throws. Matching is by the saved account id
        /// first, then by account number only if the id finds nothing. Take(2) is enough to tell
        /// one match from several. For example, a saved id "501" among accounts 501 and 502 picks
        /// 501, while an empty saved id and two accounts sharing the number throws.
        /// </summary>
        private static Account ResolveReverifiedAccount(
            BankConfigurationEntity configuration,
            AccountListModel verifiedAccounts)
        {
            var accounts = verifiedAccounts?.account
                ?.Where(account => account != null)
                .ToList();
            if (accounts == null || accounts.Count == 0)
                throw new InvalidOperationException("Yodlee did not return any accounts after verification.");

            var matches = !String.IsNullOrWhiteSpace(configuration.AccountId)
                ? accounts
                    .Where(account => String.Equals(
                        account.id.ToString(CultureInfo.InvariantCulture),
                        configuration.AccountId,
                        StringComparison.Ordinal))
                    .Take(2)
                    .ToList()
                : new List<Account>();
            if (matches.Count == 0)
            {
                matches = accounts
                    .Where(account => String.Equals(
                        account.accountNumber,
                        configuration.AccountNumber,
                        StringComparison.Ordinal))
                    .Take(2)
                    .ToList();
            }

            if (matches.Count != 1)
            {
                throw new InvalidOperationException(matches.Count == 0
                    ? "Yodlee did not return the account selected for synchronization."
                    : "Yodlee returned more than one matching account. Open Bank Configuration and select the account explicitly.");
            }

            return matches[0];
        }

        /// <summary>
        /// Writes five progress entries under the run's correlation id: fetched, pending-skipped,
        /// unsupported-skipped and duplicate-skipped counts, then the imported count in the other
        /// value argument. A null result writes nothing.
        /// </summary>
        private static void WriteTransactionSelectionDiagnostics(Guid correlationId, YodleeStatementImportResult result)
        {
            if (result == null)
                return;

            YodleeMiddlewareDiagnosticLog.WriteWorkflowProgress(correlationId, YodleeDiagnosticComponent.StatementImport, YodleeDiagnosticOperation.StatementImport, "SyncTransactionClick", "transactions-fetched", result.FetchedCount, null);
            YodleeMiddlewareDiagnosticLog.WriteWorkflowProgress(correlationId, YodleeDiagnosticComponent.StatementImport, YodleeDiagnosticOperation.StatementImport, "SyncTransactionClick", "pending-status-skipped", result.PendingStatusSkippedCount, null);
            YodleeMiddlewareDiagnosticLog.WriteWorkflowProgress(correlationId, YodleeDiagnosticComponent.StatementImport, YodleeDiagnosticOperation.StatementImport, "SyncTransactionClick", "unsupported-status-skipped", result.UnsupportedStatusSkippedCount, null);
            YodleeMiddlewareDiagnosticLog.WriteWorkflowProgress(correlationId, YodleeDiagnosticComponent.StatementImport, YodleeDiagnosticOperation.StatementImport, "SyncTransactionClick", "duplicate-skipped", result.DuplicateSkippedCount, null);
            YodleeMiddlewareDiagnosticLog.WriteWorkflowProgress(correlationId, YodleeDiagnosticComponent.StatementImport, YodleeDiagnosticOperation.StatementImport, "SyncTransactionClick", "transactions-imported", null, result.ImportedCount);
        }

        /// <summary>
        /// Finds the configuration rows matching the current configuration id and account numbers
        /// and rejects more than one. When none match, the provider id, bank id and account ids are
        /// cleared, so the checkpoint counts as incomplete. When one matches, its ids become
        /// current and later lookups pass its Id.
        /// </summary>
        private async Task LoadSavedConfigurationCheckpointAsync(
            CancellationToken cancellationToken = default(CancellationToken))
        {
            cancellationToken.ThrowIfCancellationRequested();
            var savedConfigurations = await _bankConfigurationDB.FindYodleeSynchronizationCheckpointsAsync(
                _bankConfigurationId,
                YodleeAccountNumber,
                PalladiumAccountNumber,
                cancellationToken);
            cancellationToken.ThrowIfCancellationRequested();
            if (savedConfigurations.Count > 1)
                throw new InvalidOperationException(
                    "More than one saved bank configuration matches this account. Open Bank Configuration and remove the duplicate mapping before synchronizing.");

            var savedConfiguration = savedConfigurations.SingleOrDefault();
            _savedConfigurationCheckpoint = savedConfiguration;

            if (savedConfiguration == null)
            {
                _providerAccountId = null;
                _configuredBankId = 0;
                YodleeAccountId = null;
                BankId = null;
                return;
            }

            _bankConfigurationId = savedConfiguration.Id;
            _configuredBankId = savedConfiguration.IdBank;
            _providerAccountId = savedConfiguration.ProviderAccountId;
            YodleeAccountId = savedConfiguration.AccountId;
            BankId = savedConfiguration.IdBank.ToString(CultureInfo.InvariantCulture);

            // The saved dates fill in only when nothing from the last import was shown, so
            // last-import values take precedence.
            if (String.IsNullOrWhiteSpace(LastStatementDate) && savedConfiguration.LastStatementDate.HasValue)
                LastStatementDate = Convert.ToString(savedConfiguration.LastStatementDate);
            if (String.IsNullOrWhiteSpace(LastTransactionDate) && savedConfiguration.LastStatementDate.HasValue)
                LastTransactionDate = Convert.ToDateTime(savedConfiguration.LastStatementDate).ToString("dd MMM yyyy");
        }

        /// <summary>
        /// No configuration (id 0 or less) means there is nothing to load; a configuration without
        /// a positive bank id is an error rather than a skip.
        /// </summary>
        internal static bool ShouldLoadAccountLevelCheckpoint(int configurationId, int configuredBankId)
        {
            if (configurationId <= 0)
                return false;

            if (configuredBankId <= 0)
                throw new InvalidOperationException("The saved bank configuration has no provider bank identity.");

            return true;
        }

        /// <summary>
        /// Converts a linked-account checkpoint into a configuration entity after checking that it
        /// belongs to the expected configuration and bank; a null checkpoint yields null.
        /// </summary>
        internal static BankConfigurationEntity CreateSavedConfigurationCheckpoint(
            YodleeLinkedAccountCheckpoint checkpoint,
            int expectedConfigurationId,
            int expectedBankId)
        {
            if (checkpoint == null)
                return null;

            if (checkpoint.ConfigurationId != expectedConfigurationId)
                throw new InvalidOperationException("The saved Yodlee account does not match the selected bank configuration.");

            if (checkpoint.BankId != expectedBankId)
                throw new InvalidOperationException("The saved Yodlee account does not belong to the selected provider bank.");

            return new BankConfigurationEntity
            {
                Id = checkpoint.ConfigurationId,
                IdBank = checkpoint.BankId,
                AccountNumber = checkpoint.AccountNumber,
                PalladiumBankAccount = checkpoint.PalladiumAccount,
                AccountId = checkpoint.AccountId,
                ProviderAccountId = checkpoint.ProviderAccountId,
                LastStatementDate = checkpoint.LastStatementDate
            };
        }

        /// <summary>
        /// With configuration id 0, the other overload matches on the two account numbers instead
        /// of an id.
        /// </summary>
        internal static BankConfigurationEntity FindSavedConfigurationForRetry(
            IEnumerable<BankConfigurationEntity> configurations,
            string yodleeAccountNumber,
            string palladiumAccountNumber)
        {
            return FindSavedConfigurationForRetry(
                configurations,
                configurationId: 0,
                yodleeAccountNumber,
                palladiumAccountNumber);
        }

        internal static BankConfigurationEntity FindSavedConfigurationForRetry(
            IEnumerable<BankConfigurationEntity> configurations,
            int configurationId,
            string yodleeAccountNumber,
            string palladiumAccountNumber)
        {
            if (configurations == null)
                return null;

            // A saved row was already chosen from an inherently ambiguous account mapping. Preserve that exact
            // checkpoint instead of applying the two-part predicate a second time with potentially fresher data.
            if (configurationId > 0)
                return configurations.FirstOrDefault(configuration => configuration.Id == configurationId);

            // Both numbers are compared ordinally and case-sensitively; the first match wins and
            // any further matches are ignored.
            return configurations.FirstOrDefault(configuration =>
                string.Equals(configuration.AccountNumber, yodleeAccountNumber, StringComparison.Ordinal)
                && string.Equals(configuration.PalladiumBankAccount, palladiumAccountNumber, StringComparison.Ordinal));
        }

        /// <summary>
        /// Resets the move caption, the OK and move flags, and reloads the list for the new tab.
        /// The processed tab passes the computed OpeningBalance only after construction and when
        /// the window starts later than the first import date; in every other case it passes 0.
        /// </summary>
        private void YodleeStatmentTabChange()
        {
            try
            {
                if (ActiveTabIndex == 0)
                {
                    SwapTransactions = "Move To Processed";
                    IsEnabledOk = true;
                    IsEnabledSwapTransctions = true;
                    GetYodleeBankImportStatementPending(ActiveTabIndex, FromDate, ToDate, 0.0m);
                }
                else
                {
                    SwapTransactions = "Move To Pending";
                    IsEnabledOk = false;
                    IsEnabledSwapTransctions = false;
                    if (_isLoaded)
                    {
                        if (FromDate != FirstImportDate)
                            GetYodleeBankImportStatementProcesed(ActiveTabIndex, FromDate, ToDate, OpeningBalance);
                        else
                            GetYodleeBankImportStatementProcesed(ActiveTabIndex, FromDate, ToDate, 0.0m);
                    }
                    else
                        GetYodleeBankImportStatementProcesed(ActiveTabIndex, FromDate, ToDate, 0.0m);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion


    }
}
