/*
 * Loads one finish-history summary row and a list of inventory clear-history rows as soon as it is
 * constructed. It compares each pair of totals on the summary that should agree; for any pair that
 * differs it turns both displayed values red and clears AllInBalance. The clear command awaits the
 * repository update, switches off the shared PL_HistoryOn flag and then raises eventCloseForm so
 * the view can close. Both loads are async void calls started from the constructor, so their
 * results arrive after construction through property-change notifications. Errors are shown in
 * ErrorDialog rather than thrown to the caller.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using System;
    using System.Collections.ObjectModel;
    using GalaSoft.MvvmLight.Command;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using GalaSoft.MvvmLight;
    using System.Windows;
    using Palladium.Common.Shared;
    using Palladium.Common.Helpers;

    public class HistoryClearViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// Single repository behind all three database calls: the finish-history read, the
        /// inventory clear-history read and the update run by ClearHistory.
        /// </summary>
        HistoryClearDB _historyCleardb;

        public RelayCommand ClearHistoryCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        /// <summary>
        /// Close is signalled through this event instead of touching a window, so only a subscribed
        /// view reacts; with no subscriber CloseForm has no effect.
        /// </summary>
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        private FinishHistoryDisplayEntity _finishHistoryDisplayEntity { get; set; }
        /// <summary>
        /// Replaced as a whole by the first row GetFinishHistoryData reads; the constructor sets an
        /// empty instance first so bindings have an object before the query returns or if it
        /// returns nothing.
        /// </summary>
        public FinishHistoryDisplayEntity FinishHistoryDisplayEntity
        {
            get
            {
                return _finishHistoryDisplayEntity;
            }
            set
            {
                _finishHistoryDisplayEntity = value;
                RaisePropertyChanged(() => FinishHistoryDisplayEntity);
            }
        }

        private ObservableCollection<InvClearHistoryEntity> _invClearHistoryEntities { get; set; }
        /// <summary>
        /// Null until GetInventoryClearHistoryData's await completes; the load assigns a new
        /// collection instead of filling one, so the setter's notification is what refreshes the
        /// list.
        /// </summary>
        public ObservableCollection<InvClearHistoryEntity> InvClearHistoryEntities
        {
            get
            {
                return _invClearHistoryEntities;
            }
            set
            {
                _invClearHistoryEntities = value;
                RaisePropertyChanged(() => InvClearHistoryEntities);
            }
        }

        private bool _allInBalance { get; set; }
        /// <summary>
        /// Starts false and is set true only once a summary row arrives, then set back to false by
        /// any failing check, so no row or a failed query also leaves it false.
        /// </summary>
        public bool AllInBalance
        {
            get
            {
                return _allInBalance;
            }
            set
            {
                _allInBalance = value;
                RaisePropertyChanged(() => AllInBalance);
            }
        }

        /// <summary>
        /// Each foreground holds a colour name as a string, "Black" from the constructor or "Red"
        /// from a failed check, and the two sides of a compared pair are always set together.
        /// </summary>
        private string _totalDebitsForeground { get; set; }
        public string TotalDebitsForeground
        {
            get
            {
                return _totalDebitsForeground;
            }
            set
            {
                _totalDebitsForeground = value;
                RaisePropertyChanged(() => TotalDebitsForeground);
            }
        }

        private string _totalCreditsForeground { get; set; }
        public string TotalCreditsForeground
        {
            get
            {
                return _totalCreditsForeground;
            }
            set
            {
                _totalCreditsForeground = value;
                RaisePropertyChanged(() => TotalCreditsForeground);
            }
        }

        private string _arBalForeground { get; set; }
        public string ARBalForeground
        {
            get
            {
                return _arBalForeground;
            }
            set
            {
                _arBalForeground = value;
                RaisePropertyChanged(() => ARBalForeground);
            }
        }

        private string _depositBalanceForeground { get; set; }
        public string DepositBalanceForeground
        {
            get
            {
                return _depositBalanceForeground;
            }
            set
            {
                _depositBalanceForeground = value;
                RaisePropertyChanged(() => DepositBalanceForeground);
            }
        }

        private string _apBalForeground { get; set; }
        public string APBalForeground
        {
            get
            {
                return _apBalForeground;
            }
            set
            {
                _apBalForeground = value;
                RaisePropertyChanged(() => APBalForeground);
            }
        }

        private string _prePayBalanceForeground { get; set; }
        public string PrePayBalanceForeground
        {
            get
            {
                return _prePayBalanceForeground;
            }
            set
            {
                _prePayBalanceForeground = value;
                RaisePropertyChanged(() => PrePayBalanceForeground);
            }
        }

        private string _invBalForeground { get; set; }
        public string InvBalForeground
        {
            get
            {
                return _invBalForeground;
            }
            set
            {
                _invBalForeground = value;
                RaisePropertyChanged(() => InvBalForeground);
            }
        }

        private string _actInventoryBalForeground { get; set; }
        public string ActInventoryBalForeground
        {
            get
            {
                return _actInventoryBalForeground;
            }
            set
            {
                _actInventoryBalForeground = value;
                RaisePropertyChanged(() => ActInventoryBalForeground);
            }
        }

        private string _openRecInvForeground { get; set; }
        public string OpenRecInvForeground
        {
            get
            {
                return _openRecInvForeground;
            }
            set
            {
                _openRecInvForeground = value;
                RaisePropertyChanged(() => OpenRecInvForeground);
            }
        }

        private string _salesDepositsForeground { get; set; }
        public string SalesDepositsForeground
        {
            get
            {
                return _salesDepositsForeground;
            }
            set
            {
                _salesDepositsForeground = value;
                RaisePropertyChanged(() => SalesDepositsForeground);
            }
        }

        private string _openPayInvForeground { get; set; }
        public string OpenPayInvForeground
        {
            get
            {
                return _openPayInvForeground;
            }
            set
            {
                _openPayInvForeground = value;
                RaisePropertyChanged(() => OpenPayInvForeground);
            }
        }

        private string _purchasePrepaymentsForeground { get; set; }
        public string PurchasePrepaymentsForeground
        {
            get
            {
                return _purchasePrepaymentsForeground;
            }
            set
            {
                _purchasePrepaymentsForeground = value;
                RaisePropertyChanged(() => PurchasePrepaymentsForeground);
            }
        }

        private string _lableForInventoryBalance { get; set; }
        /// <summary>
        /// Text is chosen by PL_NonIntegratedStock in GetFinishHistoryData, with a "Periodic"
        /// prefix when that flag is set.
        /// </summary>
        public string LableForInventoryBalance
        {
            get
            {
                return _lableForInventoryBalance;
            }
            set
            {
                _lableForInventoryBalance = value;
                RaisePropertyChanged(() => LableForInventoryBalance);
            }
        }

        private string _lableForInventoryOnHand { get; set; }
        public string LableForInventoryOnHand
        {
            get
            {
                return _lableForInventoryOnHand;
            }
            set
            {
                _lableForInventoryOnHand = value;
                RaisePropertyChanged(() => LableForInventoryOnHand);
            }
        }
        #endregion

        /// <summary>
        /// Colours are set to Black before the loads start because GetFinishHistoryData only ever
        /// switches them to Red and never resets them.
        /// </summary>
        public HistoryClearViewModel()
        {
            _historyCleardb = new HistoryClearDB();
            this.FinishHistoryDisplayEntity = new FinishHistoryDisplayEntity();
            this.ClearHistoryCommand = new RelayCommand(ClearHistory);
            this.CloseFormCommand = new RelayCommand(CloseForm);
            this.TotalCreditsForeground = "Black";
            this.TotalDebitsForeground = "Black";
            this.ARBalForeground = "Black";
            this.OpenRecInvForeground = "Black";
            this.APBalForeground = "Black";
            this.OpenPayInvForeground = "Black";
            this.InvBalForeground = "Black";
            this.ActInventoryBalForeground = "Black";
            this.DepositBalanceForeground = "Black";
            this.SalesDepositsForeground = "Black";
            this.PrePayBalanceForeground = "Black";
            this.PurchasePrepaymentsForeground = "Black";
            // Neither load is awaited, so the constructor returns before either query finishes,
            // and a failure in one does not stop the other.
            GetFinishHistoryData();
            GetInventoryClearHistoryData();
        }
        
        /// <summary>
        /// Runs from ClearHistoryCommand; if the update throws, the flag is left as it was and the
        /// form stays open with the error shown.
        /// </summary>
        public async void ClearHistory()
        {
            try
            {
                await _historyCleardb.UpdateHistory();
                // Cleared only after the awaited update succeeds, so the shared flag never reports
                // history off while the database still holds it.
                SystemVariables.PL_HistoryOn = false;
                CloseForm();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        public void CloseForm()
        {
            // Null check is needed because the event has no handlers until a view subscribes.
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }

        public async void GetInventoryClearHistoryData()
        {
            try
            {
                // Awaits the repository list and wraps it in a new observable collection for
                // binding.
                InvClearHistoryEntities = new ObservableCollection<InvClearHistoryEntity>(await _historyCleardb.GetInventoryClearHistoryData());
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Sets the inventory labels, reads the finish-history rows, keeps only the first and runs
        /// independent equality checks on it, so several pairs can turn red in one pass.
        /// </summary>
        public async void GetFinishHistoryData()
        {
            try
            {
                // Labels are set before the await, so they appear even when the query fails.
                if (SystemVariables.PL_NonIntegratedStock)
                {
                    LableForInventoryBalance = "Periodic Inventory Balance:";
                    LableForInventoryOnHand = "Periodic Inventory On Hand:";
                }
                else
                {
                    LableForInventoryBalance = "Inventory Balance:";
                    LableForInventoryOnHand = "Inventory On Hand:";
                }
                ObservableCollection<FinishHistoryDisplayEntity> _finishHistoryDisplayEntities = new ObservableCollection<FinishHistoryDisplayEntity>(await _historyCleardb.GetFinishEnteringHistoryData());
                // On an empty result the constructor's empty entity stays in place, every colour
                // stays Black and AllInBalance stays false.
                if (_finishHistoryDisplayEntities.Count > 0)
                {
                    FinishHistoryDisplayEntity = _finishHistoryDisplayEntities[0];
                    // Assumed true and then disproved by checks; for example TotalCredits 100
                    // against TotalDebits 90 turns both red and sets false, while matching ARBal
                    // and OpenRecInv leave their pair Black.
                    AllInBalance = true;
                    if (FinishHistoryDisplayEntity.TotalCredits != FinishHistoryDisplayEntity.TotalDebits)
                    {
                        TotalCreditsForeground = "Red";
                        TotalDebitsForeground = "Red";
                        AllInBalance = false;
                    }
                    if (FinishHistoryDisplayEntity.ARBal != FinishHistoryDisplayEntity.OpenRecInv)
                    {
                        ARBalForeground = "Red";
                        OpenRecInvForeground = "Red";
                        AllInBalance = false;
                    }
                    if (FinishHistoryDisplayEntity.APBal != FinishHistoryDisplayEntity.OpenPayInv)
                    {
                        APBalForeground = "Red";
                        OpenPayInvForeground = "Red";
                        AllInBalance = false;
                    }
                    // With non-integrated stock this pair is never compared, so an inventory
                    // difference then has no effect on colours or AllInBalance.
                    if (FinishHistoryDisplayEntity.InvBal != FinishHistoryDisplayEntity.ActInventoryBal && !SystemVariables.PL_NonIntegratedStock)
                    {
                        InvBalForeground = "Red";
                        ActInventoryBalForeground = "Red";
                        AllInBalance = false;
                    }
                    // Compared only when SeparateDepositAccount is exactly the string "1"; any
                    // other value, null included, skips the check.
                    if (FinishHistoryDisplayEntity.SeparateDepositAccount == "1" && FinishHistoryDisplayEntity.DepositBalance != FinishHistoryDisplayEntity.SalesDeposits)
                    {
                        DepositBalanceForeground = "Red";
                        SalesDepositsForeground = "Red";
                        AllInBalance = false;
                    }
                    // Same gate as the deposit check, using SeparatePrePayAccount and the
                    // prepayment totals.
                    if (FinishHistoryDisplayEntity.SeparatePrePayAccount == "1" && FinishHistoryDisplayEntity.PrePayBalance != FinishHistoryDisplayEntity.PurchasePrepayments)
                    {
                        PrePayBalanceForeground = "Red";
                        PurchasePrepaymentsForeground = "Red";
                        AllInBalance = false;
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }
    }
}
