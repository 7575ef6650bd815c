/*
 * Runs ledger and inventory consistency checks for a control-panel screen and exposes each result
 * as a bindable property. The constructor wires the commands and starts GetData. GetData loads
 * accounts, inventory summaries and variance lists through one shared DataIntegrityDB instance,
 * formats balances as "#,##0.00" strings and compares each ledger balance with its subledger
 * counterpart. It clears IsAllInBalance whenever a pair differs or a check fails. FixInventory
 * posts corrective entries for the loaded inventory summary, ReInstallSP reruns database scripts
 * on a worker thread, and the location grid is expanded on demand by indexing into rows that were
 * already loaded.
 */
#region Using

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Resources;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Shared;

using NorreLio.Palladium.Common.Database;
using NorreLio.Palladium.Common.Settings;
using DevExpress.Data;

using System.Threading;
using System.Windows.Controls;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.HelperClasses;
using System.Data.Common;
#endregion

namespace Palladium.ViewModels.ControlPanel
{
    public class DataIntegrityViewModel : BaseViewModel
    {
        #region Private Members

        private bool _showInvFix;
        private bool _isAllInBalance;
        private bool _isSeparateDepositAccount;
        private bool _isSeparatePrePayAccount;
        private string _checkUnbalancedInv;
        private string _checkNegativeValues;
        private string _checkServiceValues;
        private string _checkOrphanedValues;
        private string _checkInvTrackingData;

        private string _totalDebits;
        private string _totalCredits;

        private string _ARBalance;
        private string _APBalance;
        private string _depositeBalance;
        private string _prePayBalance;
        private string _invBalance;
        private string _invBalanceOnHand;

        private string _openRecInv;
        private string _salesDeposite;
        private string _openPayInv;
        private string _purchasePrepayments;

        private string _lblInvBal;
        private string _lblInvBalOnHand;

        /// <summary>
        /// Single data-access object, created in the constructor and used by every load, fix and
        /// script call in this class.
        /// </summary>
        private DataIntegrityDB _dataIntegrityDB;
        /// <summary>
        /// Chart of accounts with balances; GetData replaces it on each run, and the totals,
        /// linked-account balances and opening-balance variances are all derived from it.
        /// </summary>
        private ObservableCollection<AccountEntity> accountList = new ObservableCollection<AccountEntity>();

        ObservableCollection<InvSummaryEntity> _inventorySummary;
        ObservableCollection<InvSummaryEntity> _accountSummary;
        ObservableCollection<AccountWithLY> _accountWithLYBal;
        ObservableCollection<AccountWithLY> _accountWithLYOpenBal;
        /// <summary>
        /// The three collections that GetData counts when deciding IsAllInBalance; any row in any
        /// of them marks the books as out of balance.
        /// </summary>
        ObservableCollection<AccountWithLY> _accountWithJournalVariance = new ObservableCollection<AccountWithLY>();

        ObservableCollection<SerialTrackingEntity> _duplicateStatusMoveEntity = new ObservableCollection<SerialTrackingEntity>();
        ObservableCollection<SerialTrackingEntity> _locationVarianceEntity = new ObservableCollection<SerialTrackingEntity>();
        ObservableCollection<SerialTrackingEntity> _quantityVarianceEntity = new ObservableCollection<SerialTrackingEntity>();
        /// <summary>
        /// Per-item inventory totals, used only by the negative-value and service-value checks;
        /// nothing binds to them directly.
        /// </summary>
        ObservableCollection<InvEntity> _invEntities;
        ObservableCollection<InvExtBinEntity> _invExtBinEntities = new ObservableCollection<InvExtBinEntity>();
        InvExtBinEntity _selectedInvExtBinEntityItem;
        InvExtBinEntity _selectedInvBinLocationsEntityItem;
        ObservableCollection<InvExtBinEntity> _invExtBinEntityList;
        #endregion

        #region Public Properties

        /// <summary>
        /// Balances are stored as already formatted strings, and GetData compares these strings to
        /// decide whether pairs match, so values that round to the same two decimals count as
        /// equal.
        /// </summary>
        public string TotalDebits
        {
            get { return _totalDebits; }
            set
            {
                _totalDebits = value;
                RaisePropertyChanged(() => TotalDebits);
            }
        }
        public string TotalCredits
        {
            get { return _totalCredits; }
            set
            {
                _totalCredits = value;
                RaisePropertyChanged(() => TotalCredits);
            }
        }
        public string ARBalance
        {
            get { return _ARBalance; }
            set
            {
                _ARBalance = value;
                RaisePropertyChanged(() => ARBalance);
            }
        }
        public string DepositeBalance
        {
            get { return _depositeBalance; }
            set
            {
                _depositeBalance = value;
                RaisePropertyChanged(() => DepositeBalance);
            }
        }
        public string APBalance
        {
            get { return _APBalance; }
            set
            {
                _APBalance = value;
                RaisePropertyChanged(() => APBalance);
            }
        }
        public string PrePayBalance
        {
            get { return _prePayBalance; }
            set
            {
                _prePayBalance = value;
                RaisePropertyChanged(() => PrePayBalance);
            }
        }
        public string InvBal
        {
            get { return _invBalance; }
            set
            {
                _invBalance = value;
                RaisePropertyChanged(() => InvBal);
            }
        }

        public string InvBalOnHand
        {
            get { return _invBalanceOnHand; }
            set
            {
                _invBalanceOnHand = value;
                RaisePropertyChanged(() => InvBalOnHand);
            }
        }

        /// <summary>
        /// True only when integrated stock is on, some inventory summary row has a nonzero
        /// variance, and the two inventory totals format to the same string; the view uses it to
        /// offer the inventory fix.
        /// </summary>
        public bool ShowInvFix
        {
            get { return _showInvFix; }
            set
            {
                _showInvFix = value;
                RaisePropertyChanged(() => ShowInvFix);
            }
        }

        /// <summary>
        /// Derived in GetData from the deposit-linked account: true when that account is not also
        /// the AR-linked account. When it is true, GetData reports the sales deposit total
        /// separately and compares it as its own pair.
        /// </summary>
        public bool IsSeparateDepositAccount
        {
            get { return _isSeparateDepositAccount; }
            set
            {
                _isSeparateDepositAccount = value;
                RaisePropertyChanged(() => IsSeparateDepositAccount);
            }
        }

        public bool IsSeparatePrePayAccount
        {
            get { return _isSeparatePrePayAccount; }
            set
            {
                _isSeparatePrePayAccount = value;
                RaisePropertyChanged(() => IsSeparatePrePayAccount);
            }
        }

        /// <summary>
        /// Starts true on each GetData run; any failing pair or check below sets it false, and
        /// nothing sets it back to true later in the same run.
        /// </summary>
        public bool IsAllInBalance
        {
            get { return _isAllInBalance; }
            set
            {
                _isAllInBalance = value;
                RaisePropertyChanged(() => IsAllInBalance);
            }
        }

        public string OpenRecInv
        {
            get { return _openRecInv; }
            set
            {
                _openRecInv = value;
                RaisePropertyChanged(() => OpenRecInv);
            }
        }

        public string SalesDeposite
        {
            get { return _salesDeposite; }
            set
            {
                _salesDeposite = value;
                RaisePropertyChanged(() => SalesDeposite);
            }
        }

        public string OpenPayInv
        {
            get { return _openPayInv; }
            set
            {
                _openPayInv = value;
                RaisePropertyChanged(() => OpenPayInv);
            }
        }

        public string PurchasePayments
        {
            get { return _purchasePrepayments; }
            set
            {
                _purchasePrepayments = value;
                RaisePropertyChanged(() => PurchasePayments);
            }
        }

        public string LblInvBal
        {
            get { return _lblInvBal; }
            set
            {
                _lblInvBal = value;
                RaisePropertyChanged(() => LblInvBal);
            }
        }

        public string LblInvBalOnHand
        {
            get { return _lblInvBalOnHand; }
            set
            {
                _lblInvBalOnHand = value;
                RaisePropertyChanged(() => LblInvBalOnHand);
            }
        }
        public ObservableCollection<InvSummaryEntity> InventorySummaryEntities
        {
            get { return _inventorySummary; }
            set
            {
                _inventorySummary = value;
                RaisePropertyChanged(() => InventorySummaryEntities);
            }
        }

        public ObservableCollection<InvSummaryEntity> AccountSummary
        {
            get { return _accountSummary; }
            set
            {
                _accountSummary = value;
                RaisePropertyChanged(() => AccountSummary);
            }
        }
        public ObservableCollection<AccountWithLY> AccountWithLYBal
        {
            get { return _accountWithLYBal; }
            set
            {
                _accountWithLYBal = value;
                RaisePropertyChanged(() => AccountWithLYBal);
            }
        }
        public ObservableCollection<AccountWithLY> AccountWithLYOpenBal
        {
            get { return _accountWithLYOpenBal; }
            set
            {
                _accountWithLYOpenBal = value;
                RaisePropertyChanged(() => AccountWithLYOpenBal);
            }
        }
        public ObservableCollection<AccountWithLY> AccountWithJournalVariance
        {
            get { return _accountWithJournalVariance; }
            set
            {
                _accountWithJournalVariance = value;
                RaisePropertyChanged(() => AccountWithJournalVariance);
            }
        }

        public ObservableCollection<SerialTrackingEntity> DuplicateStatusMoveEntity
        {
            get { return _duplicateStatusMoveEntity; }
            set
            {
                _duplicateStatusMoveEntity = value;
                RaisePropertyChanged(() => DuplicateStatusMoveEntity);
            }
        }
        public ObservableCollection<SerialTrackingEntity> LocationVarianceEntity
        {
            get { return _locationVarianceEntity; }
            set
            {
                _locationVarianceEntity = value;
                RaisePropertyChanged(() => LocationVarianceEntity);
            }
        }
        public ObservableCollection<SerialTrackingEntity> QuantityVarianceEntity
        {
            get { return _quantityVarianceEntity; }
            set
            {
                _quantityVarianceEntity = value;
                RaisePropertyChanged(() => QuantityVarianceEntity);
            }
        }
        /// <summary>
        /// Each Check property holds one of the SystemVariables status strings (passed, failed, not
        /// applicable or matched) rather than a boolean.
        /// </summary>
        public string CheckUnbalancedInv
        {
            get { return _checkUnbalancedInv; }
            set
            {
                _checkUnbalancedInv = value;
                RaisePropertyChanged(() => CheckUnbalancedInv);
            }
        }
        public string CheckNegativeValues
        {
            get { return _checkNegativeValues; }
            set
            {
                _checkNegativeValues = value;
                RaisePropertyChanged(() => CheckNegativeValues);
            }
        }
        public string CheckServiceValues
        {
            get { return _checkServiceValues; }
            set
            {
                _checkServiceValues = value;
                RaisePropertyChanged(() => CheckServiceValues);
            }
        }
        public string CheckOrphanedValues
        {
            get { return _checkOrphanedValues; }
            set
            {
                _checkOrphanedValues = value;
                RaisePropertyChanged(() => CheckOrphanedValues);
            }
        }
        public string CheckInvTrackingData
        {
            get { return _checkInvTrackingData; }
            set
            {
                _checkInvTrackingData = value;
                RaisePropertyChanged(() => CheckInvTrackingData);
            }
        }
        /// <summary>
        /// Top level of the location grid. Each row's InvExtBinEntityList holds its bins, and each
        /// bin's InvExtBinEntityList1 holds its items; both are filled lazily by the two Set
        /// methods.
        /// </summary>
        public ObservableCollection<InvExtBinEntity> InvExtBinEntities
        {
            get { return _invExtBinEntities; }
            set
            {
                _invExtBinEntities = value;
                RaisePropertyChanged(() => InvExtBinEntities);
            }
        }

        public InvExtBinEntity SelectedInvExtBinEntityItem
        {
            get { return _selectedInvExtBinEntityItem; }
            set
            {
                _selectedInvExtBinEntityItem = value;
                RaisePropertyChanged(() => SelectedInvExtBinEntityItem);
            }
        }

        public InvExtBinEntity SelectedInvBinLocationsEntityItem
        {
            get { return _selectedInvBinLocationsEntityItem; }
            set
            {
                _selectedInvBinLocationsEntityItem = value;
                RaisePropertyChanged(() => SelectedInvBinLocationsEntityItem);
            }
        }
        public ObservableCollection<InvExtBinEntity> InvExtBinEntityList
        {
            get { return _invExtBinEntityList; }
            set
            {
                _invExtBinEntityList = value;
                RaisePropertyChanged(() => InvExtBinEntityList);
            }
        }
        public RelayCommand InvFixCommand { get; set; }

        public RelayCommand InstallSPCommand { get; set; }

        public RelayCommand CloseCommand { get; set; }

        /// <summary>
        /// Raised by CloseCommand so the hosting window can close itself without the view model
        /// referring to it.
        /// </summary>
        public delegate void dlgtCloseForm();

        public event dlgtCloseForm eventCloseForm;

        public RelayCommand DOClickCommand { get; set; }

        public RelayCommand CSClickCommand { get; set; }

        public RelayCommand ENClickCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Wires the three active commands, then starts the full integrity load. GetData is async
        /// void and is not awaited, so the constructor returns before any data has arrived.
        /// </summary>
        public DataIntegrityViewModel()
        {
            _dataIntegrityDB = new DataIntegrityDB();

            InvFixCommand = new RelayCommand(FixInventory);
            InstallSPCommand = new RelayCommand(ReInstallSP);
            CloseCommand = new RelayCommand(CloseForm);
            GetData();
        }

        #endregion

        #region Methods

        #region Private Methods
      

        /// <summary>
        /// Raises eventCloseForm only when a handler is attached; with no subscriber the close
        /// command does nothing.
        /// </summary>
        private void CloseForm()
        {
            if (this.eventCloseForm != null)
            {
                this.eventCloseForm();
            }
        }

        /// <summary>
        /// Loads every balance and check in a fixed order. The account list comes first because the
        /// totals, the linked-account balances and the separate-account flags all depend on it, and
        /// those flags then choose which subledger queries run. Any exception stops the remaining
        /// steps and is shown in an error dialog, which leaves properties set so far at their new
        /// values.
        /// </summary>
        private async void GetData()
        {
            try
            {
                // The inventory captions follow the stock mode: the periodic labels are used when
                // stock is not integrated.
                LblInvBal = SystemVariables.PL_NonIntegratedStock ? SystemVariables.invBalPeriodic : SystemVariables.invBal;
                LblInvBalOnHand = SystemVariables.PL_NonIntegratedStock ? SystemVariables.invBalOnHandPeriodic : SystemVariables.invBalOnHand;
                accountList = new ObservableCollection<AccountEntity>(await _dataIntegrityDB.GetAccountList());
                // Debits are the sum of account types 1 and 5. Credits are types 2 and 4, plus
                // type 3 accounts that are not linked to current earnings. Both are summed as raw
                // balances and then formatted, so the two strings match when the sums agree to two
                // decimals.
                TotalDebits = accountList.Where(a => a.AccType == 1 || a.AccType == 5).Sum(a => a.Balance).ToString("#,##0.00");
                TotalCredits = accountList.Where(a => a.AccType == 2 || a.AccType == 4 || (a.AccType == 3 && !a.LinkCEarnings)).Sum(a => a.Balance).ToString("#,##0.00");
                // Takes the first AR-linked account. If there is none, FirstOrDefault yields zero
                // and the value shows "0.00".
                ARBalance = accountList.Where(a => a.LinkAR).Select(a => a.Balance).FirstOrDefault().ToString("#,##0.00");

                AccountEntity objDepositAccount;
                objDepositAccount = accountList.Where(a => a.LinkDeposit).FirstOrDefault();
                if (objDepositAccount != null)
                {
                    // A deposit account that is also the AR account is not tracked separately, so
                    // DepositeBalance stays unset and later shows "-".
                    IsSeparateDepositAccount = !objDepositAccount.LinkAR;
                    if (IsSeparateDepositAccount)
                    {
                        if (objDepositAccount.AccType == 1)
                        {
                            // The sign is flipped when the deposit account has type 1; for
                            // example, a balance of 500 becomes "-500.00", so it can be compared
                            // with the sales-deposit total.
                            DepositeBalance = (objDepositAccount.Balance * -1).ToString("#,##0.00");
                        }
                        else
                        {
                            DepositeBalance = objDepositAccount.Balance.ToString("#,##0.00");
                        }
                    }
                }
                // Covers the cases with no deposit-linked account or a shared AR account, so the
                // view shows "-" instead of a blank.
                if (string.IsNullOrEmpty(DepositeBalance))
                {
                    DepositeBalance = "-";
                }

                // Same lookup as ARBalance, applied to the AP-linked account; with none it shows
                // "0.00".
                APBalance = accountList.Where(a => a.LinkAP).Select(a => a.Balance).FirstOrDefault().ToString("#,##0.00");

                AccountEntity objPrePayAccount;
                objPrePayAccount = accountList.Where(a => a.LinkPrePay).FirstOrDefault();
                if (objPrePayAccount != null)
                {
                    // A prepayment account that is also the AP account is not shown separately and
                    // falls through to "-".
                    IsSeparatePrePayAccount = !objPrePayAccount.LinkAP;
                    if (IsSeparatePrePayAccount)
                    {
                        // The sign rule is the reverse of the deposit account's: a type 1
                        // prepayment account keeps its sign, and any other type is negated.
                        if (objPrePayAccount.AccType == 1)
                        {
                            PrePayBalance = objPrePayAccount.Balance.ToString("#,##0.00");
                        }
                        else
                        {
                            PrePayBalance = (objPrePayAccount.Balance * -1).ToString("#,##0.00");
                        }
                    }
                }
                if (string.IsNullOrEmpty(PrePayBalance))
                {
                    PrePayBalance = "-";
                }
                InventorySummaryEntities = new ObservableCollection<InvSummaryEntity>(await _dataIntegrityDB.GetAccountSummary());

                // Null balances count as zero, so a summary row with missing values leaves the
                // total unchanged and does not empty it.
                InvBal = InventorySummaryEntities.Sum(i => i.AccBal ?? 0).ToString("#,##0.00");
                InvBalOnHand = InventorySummaryEntities.Sum(i => i.InvBal ?? 0).ToString("#,##0.00");

                if (InventorySummaryEntities.Any())
                {
                    // Offers the fix only when at least one row has a variance and stock is
                    // integrated. ShowInvFix is then true only if the two formatted totals are
                    // equal; otherwise it keeps its earlier value.
                    if ((InventorySummaryEntities.Where(i => i.Variance != 0.00M).Count() > 0) && !SystemVariables.PL_NonIntegratedStock)
                    {
                        ShowInvFix = InvBal == InvBalOnHand;
                    }
                }

                decimal openRecInvLY;
                // The open-receivables query depends on whether deposits live in their own
                // account. When they share the AR account, only one figure is loaded and
                // SalesDeposite shows "-".
                if (!IsSeparateDepositAccount)
                {
                    openRecInvLY = await _dataIntegrityDB.GetOpenRecInv();
                    OpenRecInv = openRecInvLY.ToString("#,##0.00");
                    SalesDeposite = "-";
                }
                else
                {
                    // With a separate deposit account, the receivables figure and the
                    // sales-deposit figure come from two distinct queries, and each is later
                    // paired with its own ledger balance.
                    openRecInvLY = await _dataIntegrityDB.GetOpenRecInvSeparate();
                    OpenRecInv = openRecInvLY.ToString("#,##0.00");
                    openRecInvLY = await _dataIntegrityDB.GetSalesDeposite();
                    SalesDeposite = openRecInvLY.ToString("#,##0.00");
                }

                decimal openPayInvLY;
                // Mirrors the receivables branch for payables and purchase prepayments.
                if (!IsSeparatePrePayAccount)
                {
                    openPayInvLY = await _dataIntegrityDB.GetOpenPayInv();
                    OpenPayInv = openPayInvLY.ToString("#,##0.00");
                    PurchasePayments = "-";
                }
                else
                {
                    openPayInvLY = await _dataIntegrityDB.GetOpenPayInvSeparate();
                    OpenPayInv = openPayInvLY.ToString("#,##0.00");
                    openPayInvLY = await _dataIntegrityDB.GetPurchasePrepayments();
                    PurchasePayments = openPayInvLY.ToString("#,##0.00");
                }

                AccountWithLYBal = new ObservableCollection<AccountWithLY>(await _dataIntegrityDB.GetAccountWithLYBal());

                // Rebuilt empty on every run, so accounts found on an earlier run do not carry
                // over.
                AccountWithLYOpenBal = new ObservableCollection<AccountWithLY>();
                // The comparison is skipped entirely unless at least one account has a nonzero
                // LYOpenBalance.
                if (accountList.Where(a => a.LYOpenBalance != 0.00M).Any())
                {
                    // Lists accounts whose opening balance differs from last year's closing
                    // balance, excluding classes 27 and 28 and any account of type 4 or higher.
                    foreach (AccountEntity acc in accountList.Where(a => a.OpenBalance != a.LYEndBalance
                                                                    && a.AccClass != 27 &&
                                                                    a.AccClass != 28 &&
                                                                    a.AccType < 4))
                    {
                        // Variance is OpenBalance minus LYEndBalance; an opening balance of
                        // 1,000.00 against a closing balance of 950.00 gives 50.00.
                        AccountWithLYOpenBal.Add(new AccountWithLY()
                        {
                            GLNumber = acc.GLNumber,
                            Desc = acc.Description,
                            OpenBalance = acc.OpenBalance,
                            LYEndBalance = acc.LYEndBalance,
                            Variance = acc.OpenBalance - acc.LYEndBalance
                        });
                    }
                }

                AccountWithJournalVariance = new ObservableCollection<AccountWithLY>(await _dataIntegrityDB.GetAccountWithJournalVariance());

                // Must be reset before the checks below, because each check can only clear it.
                IsAllInBalance = true;

                if (AccountWithLYBal.Count() + AccountWithLYOpenBal.Count() + AccountWithJournalVariance.Count() > 0)
                {
                    IsAllInBalance = false;
                }
                // These comparisons use the formatted strings, so a sum of 1234.567 and one of
                // 1234.571 both read "1,234.57" and pass.
                if (TotalDebits != TotalCredits)
                {
                    IsAllInBalance = false;
                }
                if (ARBalance != OpenRecInv)
                {
                    IsAllInBalance = false;
                }
                // The deposit and prepayment pairs are compared only when their accounts are
                // separate; otherwise both sides are "-" or unset, and they are not checked.
                if (IsSeparateDepositAccount)
                {
                    if (DepositeBalance != SalesDeposite)
                    {
                        IsAllInBalance = false;
                    }
                }
                if (APBalance != OpenPayInv)
                {
                    IsAllInBalance = false;
                }
                if (IsSeparatePrePayAccount)
                {
                    if (PrePayBalance != PurchasePayments)
                    {
                        IsAllInBalance = false;
                    }
                }
                // Inventory totals are compared only under integrated stock; in periodic mode they
                // are expected to differ.
                if (InvBal != InvBalOnHand && !SystemVariables.PL_NonIntegratedStock)
                {
                    IsAllInBalance = false;
                }

                _invEntities = new ObservableCollection<InvEntity>(await _dataIntegrityDB.GetInvEntity());
                // When this flag is true, the negative-value and orphaned-value checks are
                // reported as not applicable instead of being run.
                bool isNegInvMovingAvg = await _dataIntegrityDB.GetNegInvMovingAvg();

                // Any unbalanced inventory count from the database fails the check; a count of
                // zero passes.
                if (await _dataIntegrityDB.GetUnbalancedInvCount() > 0)
                {
                    CheckUnbalancedInv = SystemVariables.StatusFailed;
                    IsAllInBalance = false;
                }
                else
                {
                    CheckUnbalancedInv = SystemVariables.StatusPassed;
                }

                if (isNegInvMovingAvg)
                {
                    CheckNegativeValues = SystemVariables.StatusNA;
                }
                else if (_invEntities.Where(i => i.SumValue < 0 && i.Type == 1).Any())
                {
                    CheckNegativeValues = SystemVariables.StatusFailed;
                    IsAllInBalance = false;
                }
                else
                {
                    CheckNegativeValues = SystemVariables.StatusPassed;
                }

                // Fails when any item whose type is neither 1 nor 11 carries a nonzero summed
                // value.
                if (_invEntities.Where(i => i.Type != 1 && i.Type != 11 && i.SumValue != 0).Any())
                {
                    CheckServiceValues = SystemVariables.StatusFailed;
                    IsAllInBalance = false;
                }
                else
                {
                    CheckServiceValues = SystemVariables.StatusPassed;
                }

                if (isNegInvMovingAvg)
                {
                    CheckOrphanedValues = SystemVariables.StatusNA;
                }
                else if (await _dataIntegrityDB.GetOrphanedValuesCount() > 0)
                {
                    CheckOrphanedValues = SystemVariables.StatusFailed;
                    IsAllInBalance = false;
                }
                else
                {
                    CheckOrphanedValues = SystemVariables.StatusPassed;
                }

                // Tracking data is not checked under non-integrated stock. A clean result reports
                // "matched" rather than "passed".
                if (SystemVariables.PL_NonIntegratedStock)
                {
                    CheckInvTrackingData = SystemVariables.StatusNA;
                }
                else if (await _dataIntegrityDB.GetInvTrackingDataCount() > 0)
                {
                    CheckInvTrackingData = SystemVariables.StatusFailed;
                    IsAllInBalance = false;
                }
                else
                {
                    CheckInvTrackingData = SystemVariables.StatusMatched;
                }

                // These three serial-tracking lists are shown for review but do not affect
                // IsAllInBalance.
                DuplicateStatusMoveEntity = new ObservableCollection<SerialTrackingEntity>(await _dataIntegrityDB.GetDuplicateStatusMove());
                LocationVarianceEntity = new ObservableCollection<SerialTrackingEntity>(await _dataIntegrityDB.GetLocationVariance());
                QuantityVarianceEntity = new ObservableCollection<SerialTrackingEntity>(await _dataIntegrityDB.GetQuantityVariance());

                // Not awaited; the location grid fills after GetData returns, and its errors are
                // caught inside RefreshLocations.
                RefreshLocations();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Asks for confirmation first; any answer other than Yes leaves the data untouched.
        /// </summary>
        private async void FixInventory()
        {
            if (MessageBox.Show(SystemVariables.InvFixWarning, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
            {
                return;
            }
            try
            {
                // Linked accounts are resolved twice: once as of the session date for the
                // transaction entries, and once as of the start of the current year for the
                // earnings accounts.
                LinkedAccount linkedAccTrans = new LinkedAccount(mSysVariables.dteSessionDate);
                LinkedAccount linkedAccCY = new LinkedAccount(mSysVariables.dteCurrentYearBegan);

                GLEntryHelperEntity oGLEntryHelper = new GLEntryHelperEntity()
                {
                    CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    InventoryFix = SystemVariables.InventoryFix,
                    CurrentUser = CommonProperties.PL_oCurrentUser.UserName,

                    LinkedAcctTrans_CurrencyExchange = linkedAccTrans.CurrencyExchange,
                    LinkedAcctTrans_CurrentEarnings = linkedAccTrans.CurrentEarnings,
                    LinkedAcctTrans_DeliveryAdvice = linkedAccTrans.DeliveryAdvice,

                    LinkedAcctCY_CurrentEarnings = linkedAccCY.CurrentEarnings,
                    LinkedAcctCY_RetainedEarnings = linkedAccCY.RetainedEarnings
                };
                // Sends the whole inventory summary from the last GetData run, so the fix acts on
                // what the screen showed, not on a fresh read.
                await _dataIntegrityDB.FixInventory(InventorySummaryEntities.ToList(), oGLEntryHelper);
                // Reloads the checks after the fix only in VPN mode; in any other mode the
                // displayed results stay as they were.
                if (mSysVariables.PL_VPNModeOn)
                {
                    GetData();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens a connection, then runs the view, function and stored-procedure scripts, in that
        /// order, on a separate thread. The calling thread waits on a ManualResetEvent until that
        /// thread signals. A failure to get the connection string shows an error and returns before
        /// the progress bar appears.
        /// </summary>
        private async void ReInstallSP()
        {
            ManualResetEvent syncEvent = new ManualResetEvent(false);
            SqlConnection connection;
            try
            {
                String connectionString = await _dataIntegrityDB.GetConnection();
                connection = new SqlConnection(connectionString);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            try
            {
                ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, SystemVariables.RunningScriptsMessage);
                connection.Open();
                // Captures any exception from the worker thread so it can be rethrown here, where
                // the catch below closes the progress bar and shows it.
                Exception syncEx = null;
                var thread = new Thread(
                                    () =>
                                    {
                                        try
                                        {
                                            Thread.Sleep(100);
                                            clDBOpts oclDB = new clDBOpts(ref connection, clDBOpts.PalladiumApplication.VPNServer);
                                            oclDB.RunScriptViews();
                                            oclDB.RunScriptFunctions();
                                            oclDB.RunScriptSPs();
                                            // The event is set on both the success and failure
                                            // paths; without that, WaitOne would never return.
                                            syncEvent.Set();
                                        }
                                        catch (Exception ex)
                                        {
                                            syncEx = ex;
                                            syncEvent.Set();
                                        }
                                    });
                thread.Start();
                // Blocks the calling thread until the scripts finish; Reset returns the event to
                // unsignalled.
                syncEvent.WaitOne();
                syncEvent.Reset();

                if (syncEx != null)
                {
                    throw syncEx;
                }

                ProgressBarHelper.CloseProgressBar();
                MessageBox.Show(SystemVariables.DBScriptExeSucessfulMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs whether or not the scripts succeeded, and closes the connection only if it
                // is not already closed.
                if (connection.State != ConnectionState.Closed)
                {
                    connection.Close();
                }
            }
        }

        /// <summary>
        /// Replaces the whole top-level location collection, so any bins or items loaded by the Set
        /// methods are discarded and must be expanded again.
        /// </summary>
        private async void RefreshLocations()
        {
            try
            {
                /////Create data model from list of locations
                InvExtBinEntities = new ObservableCollection<InvExtBinEntity>(await _dataIntegrityDB.GetCheckIntegrityLocations());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the bins of one location into the top-level row at rowId. rowId must be a valid
        /// index into InvExtBinEntities, or the indexer throws before any query runs.
        /// </summary>
        public async void SetBinLocationsEntities(String locationName, int rowId)
        {
            InvExtBinEntity oInvExtBinEntity;

            /////Create data model from list of bin locactions
            oInvExtBinEntity = InvExtBinEntities[rowId];
            oInvExtBinEntity.InvExtBinEntityList = new ObservableCollection<InvExtBinEntity>(await _dataIntegrityDB.GetCheckIntegrityBinLocations(locationName)).ToList();
        }

        /// <summary>
        /// Loads the items of one bin into the bin row found by parentRowId and rowId. The bin list
        /// at that parent must already have been filled by SetBinLocationsEntities.
        /// </summary>
        public async void SetBinLocationItemsEntities(Int64 binId, int rowId, int parentRowId, String locationName)
        {
            InvExtBinEntity oInvExtBinEntity;
            ObservableCollection<InvExtBinEntity> invExtBinEntityList;

            /////Create data model from list of locations' bin locactions' items
            invExtBinEntityList = new ObservableCollection<InvExtBinEntity>(InvExtBinEntities.Where(t => t.LocName == locationName));
            // The passed parentRowId is replaced by the ParentId of the first location named
            // locationName, so at least one row with that name must exist. A ParentId of 3 becomes
            // index 2; a ParentId of 0 stays 0.
            parentRowId = Convert.ToInt32(invExtBinEntityList[0].ParentId);
            if (parentRowId > 0)
            {
                parentRowId = parentRowId - 1;
            }
            oInvExtBinEntity = InvExtBinEntities[parentRowId].InvExtBinEntityList[rowId];
            oInvExtBinEntity.InvExtBinEntityList1 = new ObservableCollection<InvExtBinEntity>(await _dataIntegrityDB.GetCheckIntegrityBinLocationsItems(binId)).ToList();
        }
        #region Grid Properties
        private Dictionary<string, string> BuildDataMap(string table, string key, string value)
        {
            Dictionary<string, string> result = new Dictionary<string, string>();
            return result;
        }

        private void Grid_SetupColumns()
        {
        }

        #endregion
        #endregion
        #region AutoMapper
        private void SetupColumns()
        {
        }
        #endregion
        #endregion
    }
}
