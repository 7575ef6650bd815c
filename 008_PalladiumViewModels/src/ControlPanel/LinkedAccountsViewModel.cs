/*
 * Backs a window that edits two sets of linked ledger accounts, one `LinkedAccount` entity for the
 * current year and one for the year before it. The constructor loads both entities from the
 * year-start dates in the shared settings. If the prior year cannot be loaded, it turns the OK
 * button off and stops last-year saving; it then starts an asynchronous fetch of custom field
 * captions. Account fields are filled through `OpenAccountPickerCommand`, which raises
 * `eventOpenAccountPicker` and then at once reads `PickedAcctDeptString` and `PickedAccountDesc`,
 * so the view must set both while it handles the event. Moving to the second outer tab may offer
 * to copy every current-year account into an empty prior year. `SaveDataCommand` saves the current
 * year, then the prior year, then raises `eventCloseWindow`.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Most of the state lives in the two `LinkedAccount` entities; the rest is caption text, tab
    /// indices and the flags that gate saving. Change notifications go through
    /// `RaisePropertyChanged` with lambda expressions, so a renamed property keeps its notification
    /// in step with its name.
    /// </summary>
    public class LinkedAccountsViewModel : BaseViewModel
    {
        #region GlobalDeclartion

        #region DelegateEvents

        /// <summary>
        /// Signature of the close request, which takes no arguments; it is raised after a
        /// successful save and on cancel.
        /// </summary>
        public delegate void dlgtCloseWindow();
        /// <summary>
        /// `SaveData` and `CloseForm` invoke this directly, with no null check, so the view must
        /// subscribe before either command can run.
        /// </summary>
        public event dlgtCloseWindow eventCloseWindow;

        /// <summary>
        /// The parameters give the account group the picker should list and whether to show the
        /// previous year's chart (true only for the `_Last` picker types). The last one says
        /// whether to show departments; every call in this class passes false for it.
        /// </summary>
        public delegate void dlgtOpenAccountPicker(AcctToFind AccountType, bool bSHowLastYear, bool bShowDepartment);
        /// <summary>
        /// Raised synchronously by `OpenAccountPickerWindow`. The handler has to show the picker
        /// and, before it returns, write the choice into `PickedAcctDeptString` and
        /// `PickedAccountDesc`, because both are read straight after the call comes back.
        /// </summary>
        public event dlgtOpenAccountPicker eventOpenAccountPicker;

        #endregion

        #region OtherDeclaration

        /// <summary>
        /// Starts true and is cleared when the prior year cannot be loaded, either through
        /// `DateOutOfRangeException` or through the entity's `dateoutOfRangeExcept` flag. While it
        /// is false, `SaveData` skips the last-year save and the tab-change copy never runs.
        /// </summary>
        bool blnLastYearExists = true;
        /// <summary>
        /// Data access object; only `FetchLabels` uses it, to read the custom captions.
        /// </summary>
        LinkedAccountDB _linkedAccountDB;

        #endregion

        #region PrivateVariables

        /// <summary>
        /// Master gate for the OK button: while it is false, `IsOkButtonEnable` returns false
        /// whatever the account fields hold. The constructor clears it when either year fails to
        /// load.
        /// </summary>
        bool _isShowButton = true;
        /// <summary>
        /// The constructor writes these two backing fields directly, so no change notification is
        /// raised for them during construction.
        /// </summary>
        LinkedAccount _currentYearLinkedAccounts;
        LinkedAccount _lastYearLinkedAccounts;
        /// <summary>
        /// Filled by the picker handler during `eventOpenAccountPicker`; `GetAccountNumber` turns
        /// this result string into the account number that is stored.
        /// </summary>
        string _pickedAcctDeptString;
        /// <summary>
        /// Description of the account just picked; it is copied into the matching `...DESC` field
        /// of the entity.
        /// </summary>
        string _pickedAccountDesc;
        /// <summary>
        /// Default captions shown until `FetchLabels` completes. Each current-year caption and its
        /// PY twin start equal, and `FetchLabels` sets both from the same custom label.
        /// </summary>
        string _retainedEarningsLabel = "Retained Earnings:";
        string _currentEarningsLabel = "Current Earnings:";
        string _defaultBankLabel = "Default Bank:";
        string _accountsPayableLabel = "Accounts Payable:";
        string _accountsReceivableLabel = "Accounts Receivable:";
        string _retainedEarningsPYLabel = "Retained Earnings:";
        string _currentEarningsPYLabel = "Current Earnings:";
        string _defaultBankPYLabel = "Default Bank:";
        string _accountsPayablePYLabel = "Accounts Payable:";
        string _accountsReceivablePYLabel = "Accounts Receivable:";
        /// <summary>
        /// `FetchLabels` never changes the two delivery advice captions, so they keep these
        /// defaults unless they are set through their properties.
        /// </summary>
        string _deliveryAdviceAccrualLabel = "Delivery Advice Accrual:";
        string _deliveryAdviceAccrualPYLabel = "Delivery Advice Accrual:";
        /// <summary>
        /// Set once in the constructor from one of two settings strings, chosen by
        /// `PL_ManStandardCost`.
        /// </summary>
        private string _costVarianceLabelText;
        /// <summary>
        /// Index of the outer tab control; index 1 is the only tab on which
        /// `TabControlSelectionChange` may copy current-year accounts into the prior year.
        /// </summary>
        private int _selectedTabIndex;
        /// <summary>
        /// Index of the inner tab control; together with the outer index it decides
        /// `IsLabelTextVisible`.
        /// </summary>
        private int _selectedCurrentYearTabIndex;
        /// <summary>
        /// Passed into the constructor and exposed for binding; no other code in this class reads
        /// it.
        /// </summary>
        private bool _displayReceivables;
        /// <summary>
        /// True only while the outer tab is 0 and the inner tab is 2; `ManageTextLabelVisibility`
        /// recomputes it.
        /// </summary>
        private bool _isLabelTextVisible;

        #endregion

        #region Commands

        /// <summary>
        /// Runs `SaveData`: saves both years in turn and closes the window only if every save
        /// succeeds.
        /// </summary>
        public RelayCommand SaveDataCommand { get; set; }
        /// <summary>
        /// Raises the close event without calling `SaveAccount` on either entity.
        /// </summary>
        public RelayCommand CancelDataCommand { get; set; }
        /// <summary>
        /// Runs `TabControlSelectionChange`, which reads the stored outer tab index to decide
        /// whether a copy may be offered.
        /// </summary>
        public RelayCommand TabItemChangeCommand { get; set; }
        /// <summary>
        /// Takes the picker slot as an int, which `OpenAccountPickerWindow` casts to
        /// `LinkedAccountPickerType`.
        /// </summary>
        public RelayCommand<int> OpenAccountPickerCommand { get; set; }

        #endregion

        #region PublicProperties

        /// <summary>
        /// Current-year entity: every picker case without `_Last` writes into it, and
        /// `IsOkButtonEnable` validates it.
        /// </summary>
        public LinkedAccount CurrentYearLinkedAccounts
        {
            get => _currentYearLinkedAccounts;
            set
            {
                _currentYearLinkedAccounts = value;
                RaisePropertyChanged(() => CurrentYearLinkedAccounts);
            }
        }
        /// <summary>
        /// Previous-year entity: the `_Last` pickers and the tab-change copy write into it, and it
        /// is saved only while `blnLastYearExists` is true.
        /// </summary>
        public LinkedAccount LastYearLinkedAccounts
        {
            get => _lastYearLinkedAccounts;
            set
            {
                _lastYearLinkedAccounts = value;
                RaisePropertyChanged(() => LastYearLinkedAccounts);
            }
        }
        /// <summary>
        /// Computed, with no backing field, so nothing tells the view when an entity field changes.
        /// Every method here that edits an account raises this property by hand afterwards.
        /// </summary>
        public bool IsOkButtonEnable
        {
            get
            {
                // A failed load of either year turns the button off before any field is checked.
                if (!_isShowButton) return false;

                bool result = false;

                // Only the current-year entity is validated; prior-year fields never affect this
                // result, and a null entity gives false.
                if (CurrentYearLinkedAccounts != null)
                {
                    // Each of these current-year account numbers must be non-null and longer than
                    // zero. `WorkshopWorkInProgress` is not part of this list, so OK can be
                    // enabled while it is blank.
                    if (CurrentYearLinkedAccounts.RetainedEarnings != null && CurrentYearLinkedAccounts.RetainedEarnings.Length > 0 && CurrentYearLinkedAccounts.CurrentEarnings != null && CurrentYearLinkedAccounts.CurrentEarnings.Length > 0 &&
                        CurrentYearLinkedAccounts.AP != null && CurrentYearLinkedAccounts.AP.Length > 0 && CurrentYearLinkedAccounts.PurchaseDiscount != null && CurrentYearLinkedAccounts.PurchaseDiscount.Length > 0 &&
                        CurrentYearLinkedAccounts.AR != null && CurrentYearLinkedAccounts.AR.Length > 0 && CurrentYearLinkedAccounts.SalesDiscount != null && CurrentYearLinkedAccounts.SalesDiscount.Length > 0 &&
                        CurrentYearLinkedAccounts.AssemblyCosts != null && CurrentYearLinkedAccounts.AssemblyCosts.Length > 0 && CurrentYearLinkedAccounts.AdjustmentWriteoff != null && CurrentYearLinkedAccounts.AdjustmentWriteoff.Length > 0 &&
                        CurrentYearLinkedAccounts.DefaultBank != null && CurrentYearLinkedAccounts.DefaultBank.Length > 0 && CurrentYearLinkedAccounts.Prepayments != null && CurrentYearLinkedAccounts.Prepayments.Length > 0 &&
                        CurrentYearLinkedAccounts.Deposits != null && CurrentYearLinkedAccounts.Deposits.Length > 0 && CurrentYearLinkedAccounts.CurrencyExchange != null && CurrentYearLinkedAccounts.CurrencyExchange.Length > 0 &&
                        CurrentYearLinkedAccounts.GRV != null && CurrentYearLinkedAccounts.GRV.Length > 0 && CurrentYearLinkedAccounts.AdditionalCost != null && CurrentYearLinkedAccounts.AdditionalCost.Length > 0 &&
                        CurrentYearLinkedAccounts.WorkInProgress != null && CurrentYearLinkedAccounts.WorkInProgress.Length > 0 && CurrentYearLinkedAccounts.StandardCostVariance != null && CurrentYearLinkedAccounts.StandardCostVariance.Length > 0 &&
                        CurrentYearLinkedAccounts.GoodsInTransit != null && CurrentYearLinkedAccounts.GoodsInTransit.Length > 0
                        )
                    {
                        result = true;
                        // When the delivery advice setting is on, the `DeliveryAdvice` account is
                        // also required. Example: all other fields are set, `PL_DAFromSO` is true
                        // and `DeliveryAdvice` is empty, so the result is false; with
                        // `PL_DAFromSO` false, the same entity gives true.
                        if (SystemVariables.PL_DAFromSO)
                        {
                            if (CurrentYearLinkedAccounts.DeliveryAdvice != null && CurrentYearLinkedAccounts.DeliveryAdvice.Length > 0) result = true;
                            else result = false;
                        }
                    }
                    else result = false;
                }
                else result = false;

                return result;
            }
        }
        /// <summary>
        /// Setting the outer tab recomputes `IsLabelTextVisible`. `TabControlSelectionChange` reads
        /// the backing field, so it acts on the index as last set through this property.
        /// </summary>
        public int SelectedTabIndex
        {
            get => _selectedTabIndex;
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
                // Runs after the field is stored, so the visibility test sees the new index.
                ManageTextLabelVisibility();
            }
        }
        public int SelectedCurrentYearTabIndex
        {
            get => _selectedCurrentYearTabIndex;
            set
            {
                _selectedCurrentYearTabIndex = value;
                // The inner tab index is stored before visibility is recomputed, as in
                // `SelectedTabIndex`.
                RaisePropertyChanged(() => SelectedCurrentYearTabIndex);
                ManageTextLabelVisibility();
            }
        }
        public string CostVarianceLabelText
        {
            get => _costVarianceLabelText;
            set
            {
                // Bound caption of the `StandardCostVariance` field; only the constructor sets it
                // here.
                _costVarianceLabelText = value;
                RaisePropertyChanged(() => CostVarianceLabelText);
            }
        }
        /// <summary>
        /// Plain property with no change notification. The picker handler writes it and
        /// `OpenAccountPickerWindow` reads it right after raising the event.
        /// </summary>
        public string PickedAcctDeptString
        {
            get => _pickedAcctDeptString;
            set => _pickedAcctDeptString = value;
        }
        /// <summary>
        /// Paired with `PickedAcctDeptString`; both must differ from `string.Empty` for a pick to
        /// be applied.
        /// </summary>
        public string PickedAccountDesc
        {
            get => _pickedAccountDesc;
            set => _pickedAccountDesc = value;
        }
        /// <summary>
        /// Setting this also raises `IsOkButtonEnable`, because that computed property reads
        /// `_isShowButton` first.
        /// </summary>
        public bool IsShowButton
        {
            get => _isShowButton;
            set
            {
                // Stored before either notification, so bindings that re-read `IsOkButtonEnable`
                // see the new gate value.
                _isShowButton = value;
                RaisePropertyChanged(() => IsShowButton);
                RaisePropertyChanged(() => IsOkButtonEnable);
            }
        }
        public bool DisplayReceivables
        {
            get => _displayReceivables;
            set
            {
                // Stores the value passed to the constructor and notifies the view.
                _displayReceivables = value;
                RaisePropertyChanged(() => DisplayReceivables);
            }
        }
        /// <summary>
        /// Read straight from the shared setting on every get, with no backing field; the view only
        /// re-reads it when notified, which the constructor does once.
        /// </summary>
        public bool IsDeliveryAdviceAccuralVisible => SystemVariables.PL_DAFromSO;
        public bool IsLabelTextVisible
        {
            get => _isLabelTextVisible;
            set
            {
                _isLabelTextVisible = value;
                RaisePropertyChanged(() => IsLabelTextVisible);
            }
        }
        /// <summary>
        /// Bound caption of the current-year retained earnings field; `FetchLabels` may replace it
        /// with a custom label.
        /// </summary>
        public string RetainedEarningsLabel
        {
            get => _retainedEarningsLabel;
            set
            {
                _retainedEarningsLabel = value;
                RaisePropertyChanged(() => RetainedEarningsLabel);
            }
        }

        public string CurrentEarningsLabel
        {
            get => _currentEarningsLabel;
            set
            {
                _currentEarningsLabel = value;
                RaisePropertyChanged(() => CurrentEarningsLabel);
            }
        }
        public string DefaultBankLabel
        {
            get => _defaultBankLabel;
            set
            {
                _defaultBankLabel = value;
                RaisePropertyChanged(() => DefaultBankLabel);
            }
        }
        public string AccountsPayableLabel
        {
            get => _accountsPayableLabel;
            set
            {
                _accountsPayableLabel = value;
                RaisePropertyChanged(() => AccountsPayableLabel);
            }
        }

        public string AccountsReceivableLabel
        {
            get => _accountsReceivableLabel;
            set
            {
                _accountsReceivableLabel = value;
                RaisePropertyChanged(() => AccountsReceivableLabel);
            }
        }
        /// <summary>
        /// Caption of the prior-year retained earnings field; `FetchLabels` assigns it in the same
        /// statement as `RetainedEarningsLabel`.
        /// </summary>
        public string RetainedEarningsPYLabel
        {
            get => _retainedEarningsPYLabel;
            set
            {
                _retainedEarningsPYLabel = value;
                RaisePropertyChanged(() => RetainedEarningsPYLabel);
            }
        }
        public string CurrentEarningsPYLabel
        {
            get => _currentEarningsPYLabel;
            set
            {
                _currentEarningsPYLabel = value;
                RaisePropertyChanged(() => CurrentEarningsPYLabel);
            }
        }
        public string DefaultBankPYLabel
        {
            get => _defaultBankPYLabel;
            set
            {
                _defaultBankPYLabel = value;
                RaisePropertyChanged(() => DefaultBankPYLabel);
            }
        }
        public string AccountsPayablePYLabel
        {
            get => _accountsPayablePYLabel;
            set
            {
                _accountsPayablePYLabel = value;
                RaisePropertyChanged(() => AccountsPayablePYLabel);
            }
        }

        public string AccountsReceivablePYLabel
        {
            get => _accountsReceivablePYLabel;
            set
            {
                _accountsReceivablePYLabel = value;
                RaisePropertyChanged(() => AccountsReceivablePYLabel);
            }
        }

        /// <summary>
        /// Not changed by `FetchLabels`; only its public setter can replace the default.
        /// </summary>
        public string DeliveryAdviceAccrualLabel
        {
            get => _deliveryAdviceAccrualLabel;
            set
            {
                _deliveryAdviceAccrualLabel = value;
                RaisePropertyChanged(() => DeliveryAdviceAccrualLabel);
            }
        }

        public string DeliveryAdviceAccrualPYLabel
        {
            get => _deliveryAdviceAccrualPYLabel;
            set
            {
                _deliveryAdviceAccrualPYLabel = value;
                RaisePropertyChanged(() => DeliveryAdviceAccrualPYLabel);
            }
        }

        /// <summary>
        /// Private auto-property used as storage for the public list; the public setter adds the
        /// change notification.
        /// </summary>
        private ObservableCollection<LinkedAccLabelDynamicEntity> _linkedAccLabelDynamicEntityList { get; set; }
        /// <summary>
        /// Holds the rows from the last `FetchLabels` call; this class replaces the list as a whole
        /// and never edits it in place.
        /// </summary>
        public ObservableCollection<LinkedAccLabelDynamicEntity> LinkedAccLabelDynamicEntityList
        {
            get => _linkedAccLabelDynamicEntityList;
            set
            {
                _linkedAccLabelDynamicEntityList = value;
                RaisePropertyChanged(() => LinkedAccLabelDynamicEntityList);
            }
        }
        #endregion

        #endregion

        #region Constructor
        /// <summary>
        /// Builds both year entities from the dates in the shared settings, records whether the
        /// prior year can be used, wires the commands, picks the cost variance caption and starts
        /// the caption fetch. Load failures do not escape the constructor: they are shown in the
        /// error dialog and leave the OK button disabled.
        /// </summary>
        public LinkedAccountsViewModel(bool displayReceivables)
        {
            _linkedAccountDB = new LinkedAccountDB();

            #region ApplySettingsForHybrid

            // Outside the hybrid application, both shared year-start dates are overwritten with
            // fixed values before any load. The change stays in those shared settings for any code
            // that reads them later.
            if (!SystemVariables.IsHybridApplication)
            {
                NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted = new DateTime(2015, 3, 1);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan = new DateTime(2016, 3, 1);
            }
            #endregion

            try
            {
                // Assigned inside the try block, so this runs before a current-year load failure
                // can occur.
                DisplayReceivables = displayReceivables; 
                // The entity is created for the current-year start date; if its constructor
                // throws, the field stays null and OK stays off.
                _currentYearLinkedAccounts = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan);
            }
            catch (Exception excep)
            {
                // Set through the property so that `IsOkButtonEnable` is raised again.
                IsShowButton = false;
                ErrorDialog.ShowDialog(excep, false);
            }
            try
            {
                // Loaded in its own try block, so a prior-year failure does not undo the
                // current-year load.
                _lastYearLinkedAccounts = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted);
            }
            catch (DateOutOfRangeException)
            {
                // A prior year outside the date range is not reported as an error. OK is turned
                // off, and the last-year save and copy are disabled.
                IsShowButton = false;
                blnLastYearExists = false;
            }
            catch (Exception excep)
            {
                // Any other prior-year failure is shown and turns OK off, but it leaves
                // `blnLastYearExists` true.
                IsShowButton = false;
                ErrorDialog.ShowDialog(excep, false);
            }

            //Below codes have been written since previous years are closed 
            if (_lastYearLinkedAccounts != null && _lastYearLinkedAccounts.dateoutOfRangeExcept)
            {
                // The entity can also report a date range problem through its flag instead of
                // throwing; both paths end in the same state.
                IsShowButton = false;
                blnLastYearExists = false;
            }

            // At this point, OK and last-year saving reflect what the loads above returned.
            // IsShowButton is re-raised so bindings read the resulting IsOkButtonEnable.
            IsShowButton = _isShowButton;

            // Commands are created after the loads, so they exist whatever the outcome above.
            SaveDataCommand = new RelayCommand(SaveData);
            CancelDataCommand = new RelayCommand(CloseForm);
            TabItemChangeCommand = new RelayCommand(TabControlSelectionChange);
            OpenAccountPickerCommand = new RelayCommand<int>(OpenAccountPickerWindow);
            // `PL_ManStandardCost` decides which of the two settings strings captions the variance
            // field: the standard variance text when it is on, the actual variance text when it is
            // off.
            if (!SystemVariables.PL_ManStandardCost)
            {
                CostVarianceLabelText = SystemVariables.LinkedAccount_Actual_Cost_Variance;
            }
            else
            {
                CostVarianceLabelText = SystemVariables.LinkedAccount_Standard_Cost_Variance;
            }
            // `IsDeliveryAdviceAccuralVisible` has no setter, so it is announced once here for the
            // initial bindings.
            RaisePropertyChanged(() => IsDeliveryAdviceAccuralVisible);

            // `FetchLabels` is async void: the constructor returns at its first await, and the
            // captions change later, when the query completes. Its failures appear in the error
            // dialog, not to the caller.
            FetchLabels();
        }
        #endregion

        #region View-Model Events

        /// <summary>
        /// Async void command handler. Any exception, including one from the first save, skips the
        /// remaining steps, shows the error and keeps the window open. So a completed current-year
        /// save can be followed by a failed prior-year save.
        /// </summary>
        async void SaveData()
        {
            try
            {
                 // Each `SaveAccount(false)` is awaited in turn, so the two saves never run at the
                 // same time.
                 await CurrentYearLinkedAccounts.SaveAccount(false);
                // Skipped when the prior year could not be loaded, so a year flagged as
                // unavailable is not written.
                if(blnLastYearExists) await LastYearLinkedAccounts.SaveAccount(false);
                // Reached only after every save that ran has succeeded.
                eventCloseWindow();
            }
            catch (Exception excep)
            {
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Cancel path: raises the close event without calling `SaveAccount`.
        /// </summary>
        void CloseForm()
        {
            eventCloseWindow();
        }

        /// <summary>
        /// This event is fired when user transers from 'Current Year' tab to 'Last Year' tab
        /// </summary>
        void TabControlSelectionChange()
        {
            try
            {
                // There is nothing to compare or copy until both entities exist.
                if (CurrentYearLinkedAccounts == null || LastYearLinkedAccounts == null) return;

                // Only the outer tab at index 1 can trigger the copy; any other index leaves the
                // method after this check.
                if (_selectedTabIndex == 1)
                {
                    // A copy is offered only when the current year is complete and the prior year
                    // is loadable. Every listed account must be non-empty, `DeliveryAdvice` is
                    // required only while `PL_DAFromSO` is on, and `WorkshopWorkInProgress` is
                    // required here as well. Example: with `PL_DAFromSO` false and
                    // `DeliveryAdvice` blank, an otherwise full current year still qualifies.
                    if ((CurrentYearLinkedAccounts.RetainedEarnings != null && CurrentYearLinkedAccounts.RetainedEarnings.Length > 0 && CurrentYearLinkedAccounts.CurrentEarnings != null && CurrentYearLinkedAccounts.CurrentEarnings.Length > 0 &&
                        CurrentYearLinkedAccounts.AP != null && CurrentYearLinkedAccounts.AP.Length > 0 && CurrentYearLinkedAccounts.PurchaseDiscount != null && CurrentYearLinkedAccounts.PurchaseDiscount.Length > 0 &&
                        CurrentYearLinkedAccounts.AR != null && CurrentYearLinkedAccounts.AR.Length > 0 && CurrentYearLinkedAccounts.SalesDiscount != null && CurrentYearLinkedAccounts.SalesDiscount.Length > 0 &&
                        CurrentYearLinkedAccounts.AssemblyCosts != null && CurrentYearLinkedAccounts.AssemblyCosts.Length > 0 && CurrentYearLinkedAccounts.AdjustmentWriteoff != null && CurrentYearLinkedAccounts.AdjustmentWriteoff.Length > 0 &&
                        CurrentYearLinkedAccounts.DefaultBank != null && CurrentYearLinkedAccounts.DefaultBank.Length > 0 && CurrentYearLinkedAccounts.Prepayments != null && CurrentYearLinkedAccounts.Prepayments.Length > 0 &&
                        CurrentYearLinkedAccounts.Deposits != null && CurrentYearLinkedAccounts.Deposits.Length > 0 && CurrentYearLinkedAccounts.CurrencyExchange != null && CurrentYearLinkedAccounts.CurrencyExchange.Length > 0 &&
                        CurrentYearLinkedAccounts.GRV != null && CurrentYearLinkedAccounts.GRV.Length > 0 && CurrentYearLinkedAccounts.AdditionalCost != null && CurrentYearLinkedAccounts.AdditionalCost.Length > 0)
                        &&
                        (
                        (SystemVariables.PL_DAFromSO && CurrentYearLinkedAccounts.DeliveryAdvice != null && CurrentYearLinkedAccounts.DeliveryAdvice.Length > 0)
                        || (!SystemVariables.PL_DAFromSO)
                        ) &&
                        CurrentYearLinkedAccounts.WorkInProgress != null && CurrentYearLinkedAccounts.WorkInProgress.Length > 0 && CurrentYearLinkedAccounts.StandardCostVariance != null && CurrentYearLinkedAccounts.StandardCostVariance.Length > 0 &&
                        CurrentYearLinkedAccounts.WorkshopWorkInProgress != null && CurrentYearLinkedAccounts.WorkshopWorkInProgress.Length > 0 &&
                        CurrentYearLinkedAccounts.GoodsInTransit != null && CurrentYearLinkedAccounts.GoodsInTransit.Length > 0 &&
                        blnLastYearExists)
                    {
                        // The two prior-year earnings accounts decide whether a copy may be
                        // offered.
                        string sRetainedEnings, sCurrentEarnings;

                        try
                        {
                            // Each read is guarded on its own, so a getter that throws counts as
                            // empty instead of ending the method.
                            sRetainedEnings = LastYearLinkedAccounts.RetainedEarnings;
                        }
                        catch (Exception)
                        {
                            sRetainedEnings = null;
                        }
                        try
                        {
                            sCurrentEarnings = LastYearLinkedAccounts.CurrentEarnings;
                        }
                        catch (Exception)
                        {
                            sCurrentEarnings = null;
                        }

                        // The copy is offered only when both prior-year earnings accounts are
                        // empty; if either holds a value, nothing changes and no prompt appears.
                        if (sRetainedEnings == null || sRetainedEnings.Length == 0)
                        {
                            if (sCurrentEarnings == null || sCurrentEarnings.Length == 0)
                            {
                                #region CopyDateFromCurrentYearToLastYear

                                // The user must confirm with Yes; No leaves the prior year
                                // untouched. The prompt text and caption come from the settings.
                                if (MessageBox.Show(SystemVariables.LinkedAccountDataReplaceConrifmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                                    MessageBoxImage.Warning) == MessageBoxResult.Yes)
                                {
                                    // Every current-year account and its description are copied
                                    // over the prior-year values, including `DeliveryAdvice`
                                    // whatever `PL_DAFromSO` says.
                                    LastYearLinkedAccounts.AdditionalCost = CurrentYearLinkedAccounts.AdditionalCost;
                                    LastYearLinkedAccounts.AdditionalCostDESC = CurrentYearLinkedAccounts.AdditionalCostDESC;
                                    LastYearLinkedAccounts.AdjustmentWriteoff = CurrentYearLinkedAccounts.AdjustmentWriteoff;
                                    LastYearLinkedAccounts.AdjustmentWriteoffDESC = CurrentYearLinkedAccounts.AdjustmentWriteoffDESC;
                                    LastYearLinkedAccounts.AP = CurrentYearLinkedAccounts.AP;
                                    LastYearLinkedAccounts.APDESC = CurrentYearLinkedAccounts.APDESC;
                                    LastYearLinkedAccounts.AR = CurrentYearLinkedAccounts.AR;
                                    LastYearLinkedAccounts.ARDESC = CurrentYearLinkedAccounts.ARDESC;
                                    LastYearLinkedAccounts.AssemblyCosts = CurrentYearLinkedAccounts.AssemblyCosts;
                                    LastYearLinkedAccounts.AssemblyCostsDESC = CurrentYearLinkedAccounts.AssemblyCostsDESC;
                                    LastYearLinkedAccounts.CurrencyExchange = CurrentYearLinkedAccounts.CurrencyExchange;
                                    LastYearLinkedAccounts.CurrencyExchangeDESC = CurrentYearLinkedAccounts.CurrencyExchangeDESC;
                                    LastYearLinkedAccounts.CurrentEarnings = CurrentYearLinkedAccounts.CurrentEarnings;
                                    LastYearLinkedAccounts.CurrentEarningsDESC = CurrentYearLinkedAccounts.CurrentEarningsDESC;
                                    LastYearLinkedAccounts.DefaultBank = CurrentYearLinkedAccounts.DefaultBank;
                                    LastYearLinkedAccounts.DefaultBankDESC = CurrentYearLinkedAccounts.DefaultBankDESC;
                                    LastYearLinkedAccounts.DeliveryAdvice = CurrentYearLinkedAccounts.DeliveryAdvice;
                                    LastYearLinkedAccounts.DeliveryAdviceDESC = CurrentYearLinkedAccounts.DeliveryAdviceDESC;
                                    LastYearLinkedAccounts.Deposits = CurrentYearLinkedAccounts.Deposits;
                                    LastYearLinkedAccounts.DepositsDESC = CurrentYearLinkedAccounts.DepositsDESC;
                                    LastYearLinkedAccounts.GRV = CurrentYearLinkedAccounts.GRV;
                                    LastYearLinkedAccounts.GRVDESC = CurrentYearLinkedAccounts.GRVDESC;
                                    LastYearLinkedAccounts.Prepayments = CurrentYearLinkedAccounts.Prepayments;
                                    LastYearLinkedAccounts.PrepaymentsDESC = CurrentYearLinkedAccounts.PrepaymentsDESC;
                                    LastYearLinkedAccounts.PurchaseDiscount = CurrentYearLinkedAccounts.PurchaseDiscount;
                                    LastYearLinkedAccounts.PurchaseDiscountDESC = CurrentYearLinkedAccounts.PurchaseDiscountDESC;
                                    LastYearLinkedAccounts.RetainedEarnings = CurrentYearLinkedAccounts.RetainedEarnings;
                                    LastYearLinkedAccounts.RetainedEarningsDESC = CurrentYearLinkedAccounts.RetainedEarningsDESC;
                                    LastYearLinkedAccounts.SalesDiscount = CurrentYearLinkedAccounts.SalesDiscount;
                                    LastYearLinkedAccounts.SalesDiscountDESC = CurrentYearLinkedAccounts.SalesDiscountDESC;
                                    LastYearLinkedAccounts.StandardCostVariance = CurrentYearLinkedAccounts.StandardCostVariance;
                                    LastYearLinkedAccounts.StandardCostVarianceDESC = CurrentYearLinkedAccounts.StandardCostVarianceDESC;
                                    LastYearLinkedAccounts.WorkInProgress = CurrentYearLinkedAccounts.WorkInProgress;
                                    LastYearLinkedAccounts.WorkInProgressDESC = CurrentYearLinkedAccounts.WorkInProgressDESC;

                                    // `WorkshopWorkInProgress` is copied along with the rest, as
                                    // the completeness test above required it.
                                    LastYearLinkedAccounts.WorkshopWorkInProgress = CurrentYearLinkedAccounts.WorkshopWorkInProgress;
                                    LastYearLinkedAccounts.WorkshopWorkInProgressDESC = CurrentYearLinkedAccounts.WorkshopWorkInProgressDESC;

                                    LastYearLinkedAccounts.GoodsInTransit = CurrentYearLinkedAccounts.GoodsInTransit;
                                    LastYearLinkedAccounts.GoodsInTransitDESC = CurrentYearLinkedAccounts.GoodsInTransitDESC;

                                    LastYearLinkedAccounts.RetainedEarningsDESC = CurrentYearLinkedAccounts.RetainedEarningsDESC;

                                    // Raised because the entity edits above do not notify
                                    // `IsOkButtonEnable` themselves.
                                    RaisePropertyChanged(() => IsOkButtonEnable);
                                }

                                #endregion
                            }
                        }
                    }
                }
            }
            catch (Exception excep)
            {
                // Errors from the prompt or from the entity setters are shown here instead of
                // propagating to the command.
                ErrorDialog.ShowDialog(excep, false);
            }
        }

        /// <summary>
        /// Runs one account pick. An int that matches no case falls through the switch and does
        /// nothing. Each case raises `eventOpenAccountPicker` with the account group for its field;
        /// if neither picked value equals `string.Empty`, it stores the description and the number
        /// from `GetAccountNumber`, then raises `IsOkButtonEnable` again. Cases without `_Last`
        /// write the current year with the second argument false; `_Last` cases write the prior
        /// year with it true.
        /// </summary>
        void OpenAccountPickerWindow(int pControlName)
        {
            try
            {
                switch ((LinkedAccountPickerType)pControlName)
                {
                    case LinkedAccountPickerType.AP:
                        // The handler runs synchronously, so the picked values are in place when
                        // the check below runs.
                        eventOpenAccountPicker(AcctToFind.AccountCreditors, false, false);
                        // An empty string on either side means no pick is applied; the field keeps
                        // its old value.
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            // The description is stored before the number.
                            CurrentYearLinkedAccounts.APDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.AP = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.AR:
                        // Receivables uses the debtors group, which the delivery advice and goods
                        // in transit slots also use.
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.ARDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.AR = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    // This slot stores the pick into `AdditionalCost` and its description.
                    case LinkedAccountPickerType.AssemblyCosts:
                        eventOpenAccountPicker(AcctToFind.AccountsAdditionalCost, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.AdditionalCostDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.AdditionalCost = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.AdjustmentWriteoff:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.AdjustmentWriteoffDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.AdjustmentWriteoff = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    // The two earnings accounts must differ, so a current earnings pick is checked
                    // against retained earnings once that account has a value.
                    case LinkedAccountPickerType.CurrentEarnings:
                        eventOpenAccountPicker(AcctToFind.AccountReserves, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.CurrentEarningsDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.CurrentEarnings = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            try
                            {
                                // The check runs only when the entity's `_REarnings` is non-empty;
                                // a first pick made while retained earnings is still blank is
                                // accepted as it is.
                                if (CurrentYearLinkedAccounts._REarnings != null && CurrentYearLinkedAccounts._REarnings.Length > 0) CheckDuplicateEarnings(false);
                            }
                            catch (Exception excep)
                            {
                                // A duplicate is shown as an error and only the field just picked
                                // is cleared; the other earnings account keeps its value, and
                                // `IsOkButtonEnable` then reads false for the blank field.
                                ErrorDialog.ShowDialog(excep, false); CurrentYearLinkedAccounts.CurrentEarningsDESC = string.Empty;
                                CurrentYearLinkedAccounts.CurrentEarnings = string.Empty;
                            }
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.CurrencyExchange:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.CurrencyExchangeDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.CurrencyExchange = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.DefaultBank:
                        // The bank slot lists only the bank group.
                        eventOpenAccountPicker(AcctToFind.AccountBank, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.DefaultBankDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.DefaultBank = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    // Delivery advice uses the same debtors group as AR.
                    case LinkedAccountPickerType.DeliveryAdvice:
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.DeliveryAdviceDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.DeliveryAdvice = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.Deposits:
                        eventOpenAccountPicker(AcctToFind.AccountSundry, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.DepositsDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.Deposits = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    // `DirectSalesCost` stores the pick into `AssemblyCosts` and its description.
                    case LinkedAccountPickerType.DirectSalesCost:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.AssemblyCostsDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.AssemblyCosts = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.PrepaymentAccount:
                        eventOpenAccountPicker(AcctToFind.AccountSundry, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.PrepaymentsDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.Prepayments = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.PurchaseDiscount:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.PurchaseDiscountDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.PurchaseDiscount = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.GRV:
                        eventOpenAccountPicker(AcctToFind.AccountCreditors, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.GRVDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.GRV = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    // Mirror of the current earnings case: a retained earnings pick is checked
                    // against the current earnings account.
                    case LinkedAccountPickerType.RetainedEarnings:
                        eventOpenAccountPicker(AcctToFind.AccountReserves, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.RetainedEarningsDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.RetainedEarnings = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            try
                            {
                                // Example: current earnings already holds an account number and
                                // the same number is picked here. `StrComp` returns 0,
                                // `CheckDuplicateEarnings` throws, and `RetainedEarnings` and its
                                // description are cleared.
                                if (CurrentYearLinkedAccounts._CEarnings != null && CurrentYearLinkedAccounts._CEarnings.Length > 0) this.CheckDuplicateEarnings(false);
                            }
                            catch (Exception excep)
                            {
                                ErrorDialog.ShowDialog(excep, false);
                                CurrentYearLinkedAccounts.RetainedEarningsDESC = string.Empty;
                                CurrentYearLinkedAccounts.RetainedEarnings = string.Empty;
                            }
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.SalesDiscount:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.SalesDiscountDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.SalesDiscount = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.StandardCostVariance:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.StandardCostVarianceDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.StandardCostVariance = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.WorkInProgress:
                        eventOpenAccountPicker(AcctToFind.AccountWIP, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.WorkInProgressDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.WorkInProgress = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    #region LastYear Controls

                    // Prior-year versions of the cases above: the picker's last-year argument is
                    // true and the values go into `LastYearLinkedAccounts`. `IsOkButtonEnable` is
                    // still raised, although it reads only current-year fields.
                    case LinkedAccountPickerType.AP_Last:
                        eventOpenAccountPicker(AcctToFind.AccountCreditors, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.APDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.AP = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.AR_Last:
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.ARDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.AR = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    // Stores the pick into the prior-year `AdditionalCost`, as its current-year
                    // slot does.
                    case LinkedAccountPickerType.AssemblyCosts_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsAdditionalCost, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.AdditionalCostDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.AdditionalCost = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.AdjustmentWriteoff_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.AdjustmentWriteoffDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.AdjustmentWriteoff = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    // Duplicate check on the prior-year pair, through
                    // `CheckDuplicateEarnings(true)`; it runs only when the prior-year
                    // `_REarnings` has a value.
                    case LinkedAccountPickerType.CurrentEarnings_Last:
                        eventOpenAccountPicker(AcctToFind.AccountReserves, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.CurrentEarningsDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.CurrentEarnings = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            try
                            {
                                if (LastYearLinkedAccounts._REarnings != null && LastYearLinkedAccounts._REarnings.Length > 0) CheckDuplicateEarnings(true);
                            }
                            catch (Exception excep)
                            {
                                ErrorDialog.ShowDialog(excep, false);
                                LastYearLinkedAccounts.CurrentEarningsDESC = string.Empty;
                                LastYearLinkedAccounts.CurrentEarnings = string.Empty;
                            }
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.CurrencyExchange_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.CurrencyExchangeDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.CurrencyExchange = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.DefaultBank_Last:
                        // Prior-year bank pick, listing the bank group with the last-year argument
                        // set.
                        eventOpenAccountPicker(AcctToFind.AccountBank, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.DefaultBankDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.DefaultBank = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.DeliveryAdvice_Last:
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.DeliveryAdviceDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.DeliveryAdvice = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.Deposits_Last:
                        eventOpenAccountPicker(AcctToFind.AccountSundry, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.DepositsDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.Deposits = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }

                        break;
                    // Stores the pick into the prior-year `AssemblyCosts`.
                    case LinkedAccountPickerType.DirectSalesCost_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.AssemblyCostsDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.AssemblyCosts = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.PrepaymentAccount_Last:
                        eventOpenAccountPicker(AcctToFind.AccountSundry, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.PrepaymentsDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.Prepayments = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }

                        break;
                    case LinkedAccountPickerType.PurchaseDiscount_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.PurchaseDiscountDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.PurchaseDiscount = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.GRV_Last:
                        eventOpenAccountPicker(AcctToFind.AccountCreditors, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.GRVDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.GRV = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    // Prior-year retained earnings; it is cleared again if it matches the
                    // prior-year current earnings.
                    case LinkedAccountPickerType.RetainedEarnings_Last:
                        eventOpenAccountPicker(AcctToFind.AccountReserves, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.RetainedEarningsDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.RetainedEarnings = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            try
                            {
                                if (LastYearLinkedAccounts._CEarnings != null && LastYearLinkedAccounts._CEarnings.Length > 0) CheckDuplicateEarnings(true);
                            }
                            catch (Exception excep)
                            {
                                ErrorDialog.ShowDialog(excep, false);
                                LastYearLinkedAccounts.RetainedEarningsDESC = string.Empty;
                                LastYearLinkedAccounts.RetainedEarnings = string.Empty;
                            }
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.SalesDiscount_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsExpenses, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.SalesDiscountDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.SalesDiscount = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.StandardCostVariance_Last:
                        eventOpenAccountPicker(AcctToFind.AccountsCosting, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.StandardCostVarianceDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.StandardCostVariance = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    case LinkedAccountPickerType.WorkInProgress_Last:
                        eventOpenAccountPicker(AcctToFind.AccountWIP, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.WorkInProgressDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.WorkInProgress = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    #endregion

                    #region WorkshopWorkInProgress

                    // Workshop WIP uses the WIP group for both years; only the tab-change copy
                    // test requires it, not `IsOkButtonEnable`.
                    case LinkedAccountPickerType.WorkshopWorkInProgress:
                        eventOpenAccountPicker(AcctToFind.AccountWIP, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.WorkshopWorkInProgressDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.WorkshopWorkInProgress = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.WorkshopWorkInProgress_Last:
                        eventOpenAccountPicker(AcctToFind.AccountWIP, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.WorkshopWorkInProgressDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.WorkshopWorkInProgress = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                    #endregion

                    #region GoodsInTransit

                    // Goods in transit uses the same debtors group as AR and is required by both
                    // completeness tests.
                    case LinkedAccountPickerType.GoodsInTransit:
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, false, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            CurrentYearLinkedAccounts.GoodsInTransitDESC = PickedAccountDesc;
                            CurrentYearLinkedAccounts.GoodsInTransit = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;

                    case LinkedAccountPickerType.GoodsInTransit_Last:
                        eventOpenAccountPicker(AcctToFind.AccountDebtors, true, false);
                        if ((PickedAcctDeptString != string.Empty) && (PickedAccountDesc != string.Empty))
                        {
                            LastYearLinkedAccounts.GoodsInTransitDESC = PickedAccountDesc;
                            LastYearLinkedAccounts.GoodsInTransit = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(PickedAcctDeptString);
                            RaisePropertyChanged(() => IsOkButtonEnable);
                        }
                        break;
                        #endregion
                }
            }
            catch (Exception excep)
            {
                // Errors from the picker handler, `GetAccountNumber` or an entity setter end up
                // here. Apart from the earnings cases, nothing is reset, so a failure after a
                // description was stored leaves that description in place.
                ErrorDialog.ShowDialog(excep, false);
                return;
            }
        }

        /// <summary>
        /// Throws the application's `ArgumentException` when the chosen year's retained and current
        /// earnings match under VB `StrComp` with `CompareMethod.Text`, a comparison that ignores
        /// case. It returns normally when they differ; callers catch the exception, show it and
        /// clear the field just picked.
        /// </summary>
        private void CheckDuplicateEarnings(bool blnPreviousYear)
        {
            // True checks the prior-year entity, false the current-year one.
            if (blnPreviousYear)
            {
                if (Microsoft.VisualBasic.Strings.StrComp(LastYearLinkedAccounts.RetainedEarnings, LastYearLinkedAccounts.CurrentEarnings, Microsoft.VisualBasic.CompareMethod.Text) == 0)
                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.LinkedAccountDuplicateEarning);
            }
            else
            {
                // The current-year pair is compared the same way; the exception message comes from
                // `ExceptionMessage`.
                if (Microsoft.VisualBasic.Strings.StrComp(CurrentYearLinkedAccounts.RetainedEarnings, CurrentYearLinkedAccounts.CurrentEarnings, Microsoft.VisualBasic.CompareMethod.Text) == 0)
                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.LinkedAccountDuplicateEarning);
            }
        }

        #endregion

        /// <summary>
        /// Public, and called by both tab index setters after the new value is stored. Example:
        /// outer 0 with inner 2 gives true; outer 0 with inner 1, or outer 1 with any inner value,
        /// gives false.
        /// </summary>
        public void ManageTextLabelVisibility()
        {
            if (SelectedTabIndex == 0 && SelectedCurrentYearTabIndex == 2)
                IsLabelTextVisible = true;
            else
                IsLabelTextVisible = false;
        }
        /// <summary>
        /// Reads the custom caption rows and applies them to the earnings, bank, AP and AR captions
        /// of both years. Async void, so callers cannot await it. Any failure is shown in the error
        /// dialog and leaves the default captions, including a null result, which the
        /// `ObservableCollection` constructor rejects.
        /// </summary>
        public async void FetchLabels()
        {
            try
            {
                var entitiesLabelsDyanamic = await _linkedAccountDB.GetLinkAccountsDynamicLabels();
                // The whole list is replaced, raising one change notification.
                LinkedAccLabelDynamicEntityList = new ObservableCollection<LinkedAccLabelDynamicEntity>(entitiesLabelsDyanamic);

                // An empty result keeps every default caption.
                if (LinkedAccLabelDynamicEntityList != null && LinkedAccLabelDynamicEntityList.Count > 0)
                {
                    //Now update the properties
                    foreach (LinkedAccLabelDynamicEntity labelDynamicEntity in LinkedAccLabelDynamicEntityList)
                    {
                        // The flags are tested in a fixed order: retained earnings, current
                        // earnings, default bank, AP, AR. A row with several flags set changes
                        // only the first caption matched, and when several rows share a flag, the
                        // last non-blank label wins.
                        if (labelDynamicEntity.LinkREarnings)
                        {
                            // Blank or whitespace-only labels are skipped, so the default caption
                            // stays.
                            if (!string.IsNullOrWhiteSpace(labelDynamicEntity.CustomLabel))
                                RetainedEarningsLabel = RetainedEarningsPYLabel = labelDynamicEntity.CustomLabel;
                        }
                        else if (labelDynamicEntity.LinkCEarnings)
                        {
                            if (!string.IsNullOrWhiteSpace(labelDynamicEntity.CustomLabel))
                                CurrentEarningsLabel = CurrentEarningsPYLabel = labelDynamicEntity.CustomLabel;
                        }
                        else if (labelDynamicEntity.DefBank)
                        {
                            // The bank caption and its PY twin are set in one chained assignment,
                            // each raising its own notification.
                            if (!string.IsNullOrWhiteSpace(labelDynamicEntity.CustomLabel))
                                DefaultBankLabel = DefaultBankPYLabel = labelDynamicEntity.CustomLabel;
                        }
                        else if (labelDynamicEntity.LinkAP)
                        {
                            if (!string.IsNullOrWhiteSpace(labelDynamicEntity.CustomLabel))
                                AccountsPayableLabel = AccountsPayablePYLabel = labelDynamicEntity.CustomLabel;
                        }
                        else if (labelDynamicEntity.LinkAR)
                        {
                            if (!string.IsNullOrWhiteSpace(labelDynamicEntity.CustomLabel))
                                AccountsReceivableLabel = AccountsReceivablePYLabel = labelDynamicEntity.CustomLabel;
                        }
                    }
                }
            }
            catch (Exception exe)
            {
                ErrorDialog.ShowDialog(exe, false);
                return;
            }
        }
    }
}
