/*
 * Holds the customer screen's bindable state for its tabs: budget periods, target and withholding
 * options, contact and address text, sales history, delivery and backorder options, trend chart
 * data, renumbering, number masks, the customer image and the relay commands. Each hand-written
 * setter stores the value and raises RaisePropertyChanged unless it returns early on an unchanged
 * value. Some setters then call shared routines such as CalculateBudget, ManageTargetTabPanel,
 * ValidationProcess, InactiveChkOnChangeProcess or IsFixedChecked_Changed, so the order and
 * repetition of assignments decide how often those run. The email and web-site command flags are
 * derived from text length inside the text setters.
 */
using GalaSoft.MvvmLight;
using Palladium.Entities;
using Palladium.DataAccess;
using GalaSoft.MvvmLight.Ioc;
using GalaSoft.MvvmLight.Command;
using System.Windows;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Constants;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Microsoft.VisualBasic.FileIO;
using Palladium.ViewModels.Summary;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        #region Budget Tasks
        /// <summary>
        /// Budget5 to Budget12 each recalculate the budget on every assignment. None of them has an
        /// equality guard, so setting a period to the value it already holds still triggers
        /// CalculateBudget. Loading all eight periods in turn runs the calculation eight times.
        /// </summary>
        private decimal _budget5;
        /// <summary>
        /// Budget5 passes any decimal straight through with no range check, so negative, zero or
        /// fractional amounts all reach CalculateBudget unchanged.
        /// </summary>
        public decimal Budget5
        {
            get
            {
                return _budget5;
            }
            set
            {
                // The field is written before the notification, so a view that re-reads Budget5
                // while handling the notification already gets the new period value.
                _budget5 = value;
                RaisePropertyChanged(() => Budget5);
                // The recalculation runs after the change notification, so CalculateBudget reads
                // the new value through the property.
                CalculateBudget();
            }
        }

        /// <summary>
        /// The getter returns this field untouched, so the displayed period is exactly the last
        /// value assigned through Budget6.
        /// </summary>
        private decimal _budget6;
        public decimal Budget6
        {
            get
            {
                return _budget6;
            }
            set
            {
                _budget6 = value;
                RaisePropertyChanged(() => Budget6);
                // Every period setter ends with the same call, so changing any single period
                // refreshes the whole budget. For example, assigning Budget6 and then Budget7 runs
                // the calculation twice, and the first run sees the new Budget6 but the old
                // Budget7.
                CalculateBudget();
            }
        }

        /// <summary>
        /// A write made directly to this field skips both the notification and CalculateBudget. The
        /// Budget7 property is the route that keeps the view and the budget in step.
        /// </summary>
        private decimal _budget7;
        public decimal Budget7
        {
            get
            {
                return _budget7;
            }
            set
            {
                _budget7 = value;
                RaisePropertyChanged(() => Budget7);
                CalculateBudget();
            }
        }

        private decimal _budget8;
        public decimal Budget8
        {
            get
            {
                return _budget8;
            }
            set
            {
                _budget8 = value;
                RaisePropertyChanged(() => Budget8);
                // The notification is raised before CalculateBudget, so bound controls already
                // show the new period value even if the calculation that follows fails.
                CalculateBudget();
            }
        }

        private decimal _budget9;
        public decimal Budget9
        {
            get
            {
                return _budget9;
            }
            set
            {
                _budget9 = value;
                RaisePropertyChanged(() => Budget9);
                CalculateBudget();
            }
        }

        private decimal _budget10;
        public decimal Budget10
        {
            get
            {
                return _budget10;
            }
            set
            {
                _budget10 = value;
                RaisePropertyChanged(() => Budget10);
                CalculateBudget();
            }
        }

        private decimal _budget11;
        public decimal Budget11
        {
            get
            {
                return _budget11;
            }
            set
            {
                _budget11 = value;
                RaisePropertyChanged(() => Budget11);
                CalculateBudget();
            }
        }

        private decimal _budget12;
        public decimal Budget12
        {
            get
            {
                return _budget12;
            }
            set
            {
                _budget12 = value;
                RaisePropertyChanged(() => Budget12);
                CalculateBudget();
            }
        }

        private bool _isPanelBudgetEnable;
        /// <summary>
        /// This is a plain flag with no side effects. Changing it neither recalculates nor clears
        /// any of the budget periods.
        /// </summary>
        public bool IsPanelBudgetEnable
        {
            get
            {
                return _isPanelBudgetEnable;
            }
            set
            {
                _isPanelBudgetEnable = value;
                RaisePropertyChanged(() => IsPanelBudgetEnable);
            }
        }
        #endregion

        #region Targets Tasks
        private bool _isChkForTargetPanel;
        /// <summary>
        /// Unlike the budget panel flag, this check box drives follow-up work. Its setter stores
        /// and announces the value first, and only then hands control to ManageTargetTabPanel.
        /// </summary>
        public bool IsChkForTargetPanel
        {
            get
            {
                return _isChkForTargetPanel;
            }
            set
            {
                _isChkForTargetPanel = value;
                RaisePropertyChanged(() => IsChkForTargetPanel);
                // The target tab panel is re-managed on every assignment, including repeated
                // assignments of the same value.
                ManageTargetTabPanel();
            }
        }
        #endregion

        #region WithHold Task
        private string _selectedWTExempt;
        /// <summary>
        /// The withholding and exemption selections are stored as raw strings. No lookup against a
        /// list and no validation runs when either one changes.
        /// </summary>
        public string SelectedWTExempt
        {
            get
            {
                return _selectedWTExempt;
            }
            set
            {
                _selectedWTExempt = value;
                RaisePropertyChanged(() => SelectedWTExempt);
            }
        }
        private string _selectedExempt;
        public string SelectedExempt
        {
            get
            {
                return _selectedExempt;
            }
            set
            {
                _selectedExempt = value;
                RaisePropertyChanged(() => SelectedExempt);
            }
        }
        #endregion

        #region Customer Tabs
        private InvCustomerEntity _selectedCustomerItem;
        /// <summary>
        /// Assigning a customer entity only stores the reference and notifies. Nothing in this
        /// setter loads or refreshes the customer's other tab properties.
        /// </summary>
        public InvCustomerEntity SelectedCustomerItem
        {
            get
            {
                return _selectedCustomerItem;
            }
            set
            {
                _selectedCustomerItem = value;
                RaisePropertyChanged(() => SelectedCustomerItem);
            }
        }

        private bool _isForeignHistoryVisible;
        /// <summary>
        /// This visibility flag is independent of HistoryAmountForeign and TotalFHistory, which
        /// keep their values however the flag is set.
        /// </summary>
        public bool IsForeignHistoryVisible
        {
            get
            {
                return _isForeignHistoryVisible;
            }
            set
            {
                _isForeignHistoryVisible = value;
                RaisePropertyChanged(() => IsForeignHistoryVisible);
            }
        }

        private decimal _nudCreditLimitOverride;
        /// <summary>
        /// The credit limit override is held exactly as entered. The setter applies no minimum,
        /// maximum or rounding, so zero and negative amounts are accepted.
        /// </summary>
        public decimal NudCreditLimitOverride
        {
            get
            {
                return _nudCreditLimitOverride;
            }
            set
            {
                _nudCreditLimitOverride = value;
                RaisePropertyChanged(() => NudCreditLimitOverride);
            }
        }

        /// <summary>
        /// The navigation and add-another enable flags have no equality guard, so every assignment
        /// raises a notification even when the flag already held that value.
        /// </summary>
        public bool IsPreviousEnable
        {
            get
            {
                return _isPreviousEnable;
            }
            set
            {
                _isPreviousEnable = value;
                RaisePropertyChanged(() => IsPreviousEnable);
            }
        }

        public bool IsNextEnable

        {
            get
            {
                return _isNextEnable;
            }
            set
            {
                _isNextEnable = value;
                RaisePropertyChanged(() => IsNextEnable);
            }
        }

        public bool IsAddAnotherEnable
        {
            get
            {
                return _isAddAnotherEnable;
            }
            set
            {
                _isAddAnotherEnable = value;
                RaisePropertyChanged(() => IsAddAnotherEnable);
            }
        }

        private bool _isNextVisible;
        /// <summary>
        /// Visibility of the next and previous controls is kept apart from their enabled state, so
        /// a control can be visible but disabled, or the reverse.
        /// </summary>
        public bool IsNextVisible
        {
            get
            {
                return _isNextVisible;
            }
            set
            {
                _isNextVisible = value;
                RaisePropertyChanged(() => IsNextVisible);
            }
        }

        private bool _isPreviousVisible;
        public bool IsPreviousVisible
        {
            get
            {
                return _isPreviousVisible;
            }
            set
            {
                _isPreviousVisible = value;
                RaisePropertyChanged(() => IsPreviousVisible);
            }
        }

        private string _emailText;
        /// <summary>
        /// Worked case: assigning "a@b" sets IsSendEmailEnable to true and then runs
        /// ValidationProcess. Assigning "" afterwards sets the flag to false and validates again.
        /// </summary>
        public string EmailText
        {
            get
            {
                return _emailText;
            }
            set
            {
                _emailText = value;
                RaisePropertyChanged(() => EmailText);
                // Callers must not assign null here: the length check reads the new value
                // directly, so only strings (empty or not) are expected. An empty string disables
                // the send-email command and any other text enables it.
                if (_emailText.Length > 0)
                {
                    // The send-email command is enabled only while the email address is non-empty.
                    IsSendEmailEnable = true;
                }
                else
                {
                    IsSendEmailEnable = false;
                }
                // Validation runs after IsSendEmailEnable is updated, so it sees the enable state
                // that matches the new text. It runs on every assignment, even when the value is
                // unchanged, because this setter has no equality guard.
                ValidationProcess();
            }
        }

        private bool _isChkInActive;
        public bool IsChkInActive
        {
            get
            {
                return _isChkInActive;
            }
            set
            {
                // The field is stored and the change announced before InactiveChkOnChangeProcess
                // runs, so the new flag is already in place for that routine.
                _isChkInActive = value;
                RaisePropertyChanged(() => IsChkInActive);
                // The inactive-change processing runs on every assignment, with no equality guard.
                // Loading a customer whose flag is already set still runs it.
                InactiveChkOnChangeProcess();
            }
        }

        private decimal _historyAmount;
        /// <summary>
        /// The local and foreign history amounts are stored separately. Setting one never converts
        /// or updates the other, and neither setter changes TotalHistory or TotalFHistory.
        /// </summary>
        public decimal HistoryAmount
        {
            get
            {
                return _historyAmount;
            }
            set
            {
                _historyAmount = value;
                RaisePropertyChanged(() => HistoryAmount);
            }
        }

        private decimal _historyAmountForeign;
        public decimal HistoryAmountForeign
        {
            get
            {
                return _historyAmountForeign;
            }
            set
            {
                _historyAmountForeign = value;
                RaisePropertyChanged(() => HistoryAmountForeign);
            }
        }

        private string _profitCenters;
        /// <summary>
        /// Profit centres are kept as a single string. Nothing in this setter splits or parses the
        /// value.
        /// </summary>
        public string ProfitCenters
        {
            get
            {
                return _profitCenters;
            }
            set
            {
                _profitCenters = value;
                RaisePropertyChanged(() => ProfitCenters);
            }
        }

        public bool IsFixedChecked
        {
            get
            {
                return _isFixedChecked;
            }
            set
            {
                // The matrix option is cleared before the equality check. Assigning true therefore
                // always unticks IsMatrixTypeChk, even when this box was already ticked, which
                // keeps the two discount types mutually exclusive.
                if (value)
                {
                    // Because IsMatrixTypeChk is assigned through its property, that property's
                    // own setter runs here, before this box's field has changed.
                    IsMatrixTypeChk = false;
                }
                // Returning on an unchanged value means TradeDiscountTypeChanged runs only on a
                // real toggle. Re-applying the same state raises no notification and causes no
                // recalculation.
                if (_isFixedChecked == value)
                {
                    return;
                }

                // Worked case: with the field false, assigning true clears the matrix box, stores
                // true, notifies and calls IsFixedChecked_Changed. Assigning false while the field
                // is already false hits the early return and leaves the matrix box untouched.
                _isFixedChecked = value;
                RaisePropertyChanged(() => IsFixedChecked);
                // The change handler runs last, after the field is stored and the notification
                // raised, so it sees the new fixed-discount state.
                IsFixedChecked_Changed();
            }
        }

        private decimal _tradeDiscPerc;
        /// <summary>
        /// The trade discount percentage is stored without a range check. It triggers neither
        /// IsFixedChecked_Changed nor any recalculation of its own.
        /// </summary>
        public decimal TradeDiscPerc
        {
            get
            {
                return _tradeDiscPerc;
            }
            set
            {
                _tradeDiscPerc = value;
                RaisePropertyChanged(() => TradeDiscPerc);
            }
        }

        private string _street2Text;
        public string Street2Text
        {
            get
            {
                return _street2Text;
            }
            set
            {
                // Returning early on an unchanged value prevents a redundant change notification
                // and a ValidationProcess run when the binding writes back the same text.
                if (_street2Text == value)
                {
                    return;
                }
                // The guard uses string equality, so a difference only in letter case or trailing
                // spaces counts as a change and re-runs validation. Assigning null when the field
                // is already null returns early.
                _street2Text = value;
                RaisePropertyChanged(() => Street2Text);
                ValidationProcess();
            }
        }

        private string _faxText;
        public string FaxText
        {
            get
            {
                return _faxText;
            }
            set
            {
                // This guard works the same way as in Street2Text: validation runs only when the
                // fax number actually changes.
                if (_faxText == value)
                {
                    return;
                }
                _faxText = value;
                RaisePropertyChanged(() => FaxText);
                ValidationProcess();
            }
        }

        private string _mobileNumber;
        public string MobileNumber
        {
            get
            {
                return _mobileNumber;
            }
            set
            {
                // This guard works the same way: validation runs only when the mobile number
                // actually changes.
                if (_mobileNumber == value)
                {
                    return;
                }
                _mobileNumber = value;
                RaisePropertyChanged(() => MobileNumber);
                ValidationProcess();
            }
        }

        private bool _isCustomerNameEnabled;
        /// <summary>
        /// This is a plain enable flag. Toggling it does not re-run ValidationProcess or change the
        /// customer name text.
        /// </summary>
        public bool IsCustomerNameEnabled
        {
            get
            {
                return _isCustomerNameEnabled;
            }
            set
            {
                _isCustomerNameEnabled = value;
                RaisePropertyChanged(() => IsCustomerNameEnabled);
            }
        }

        private bool _isSendEmailEnable;
        /// <summary>
        /// The EmailText setter writes this flag on every assignment, so a value set directly here
        /// is overwritten the next time EmailText is assigned.
        /// </summary>
        public bool IsSendEmailEnable
        {
            get
            {
                return _isSendEmailEnable;
            }
            set
            {
                _isSendEmailEnable = value;
                RaisePropertyChanged(() => IsSendEmailEnable);
            }
        }

        private string _emailStatementsText;
        /// <summary>
        /// The statement, quote and invoice email addresses are plain stored strings. Unlike
        /// EmailText, they neither drive IsSendEmailEnable nor call ValidationProcess.
        /// </summary>
        public string EmailStatementsText
        {
            get
            {
                return _emailStatementsText;
            }
            set
            {
                _emailStatementsText = value;
                RaisePropertyChanged(() => EmailStatementsText);
            }
        }

        private string _emailOQText;
        public string EmailOQText
        {
            get
            {
                return _emailOQText;
            }
            set
            {
                _emailOQText = value;
                RaisePropertyChanged(() => EmailOQText);
            }
        }

        private string _vatRegText;
        public string VATRegText
        {
            get
            {
                return _vatRegText;
            }
            set
            {
                // Validation re-runs only when the VAT registration text actually changes.
                if (_vatRegText == value)
                {
                    return;
                }
                _vatRegText = value;
                RaisePropertyChanged(() => VATRegText);
                ValidationProcess();
            }
        }

        private string _contact1Text;
        public string Contact1Text
        {
            get
            {
                return _contact1Text;
            }
            set
            {
                // Validation re-runs only when the first contact text actually changes.
                // Contact2Text has no such guard and does not trigger validation.
                if (_contact1Text == value)
                {
                    return;
                }
                _contact1Text = value;
                RaisePropertyChanged(() => Contact1Text);
                ValidationProcess();
            }
        }

        private bool _isWebSiteCmdEnable;
        /// <summary>
        /// The WebSiteText setter writes this flag whenever the web-site text changes. A direct
        /// assignment here stays in effect until that text next changes.
        /// </summary>
        public bool IsWebSiteCmdEnable
        {
            get
            {
                return _isWebSiteCmdEnable;
            }
            set
            {
                _isWebSiteCmdEnable = value;
                RaisePropertyChanged(() => IsWebSiteCmdEnable);
            }
        }

        private string _webSiteText;
        public string WebSiteText
        {
            get
            {
                return _webSiteText;
            }
            set
            {
                if (_webSiteText == value)
                {
                    return;
                }
                // Worked case: changing from "x" to "" passes the guard, stores and notifies the
                // text, then sets IsWebSiteCmdEnable to false. Assigning "" a second time returns
                // at once and leaves the flag alone.
                _webSiteText = value;
                RaisePropertyChanged(() => WebSiteText);
                // As with EmailText, the length check expects a non-null string. The enable flag
                // is only recalculated when the text actually changes, because of the early return
                // above.
                if (_webSiteText.Length > 0)
                {
                    // The web-site command is enabled only while the web-site text is non-empty.
                    IsWebSiteCmdEnable = true;
                }
                else
                {
                    IsWebSiteCmdEnable = false;
                }
            }
        }

        public bool IsProvinceLabelVisible
        {
            get
            {
                return _isProvinceLabelVisible;
            }
            set
            {
                _isProvinceLabelVisible = value;
                RaisePropertyChanged(() => IsProvinceLabelVisible);
            }
        }

        #endregion
        #region Sales History Tasks
        /// <summary>
        /// The invoice document number is held as a string with no format check. Changing it does
        /// not change SelectedSalesHistory or its copy.
        /// </summary>
        public string InvoiceDocNumber
        {

            get
            {
                return _invoiceDocNumber;
            }
            set
            {
                _invoiceDocNumber = value;
                RaisePropertyChanged(() => InvoiceDocNumber);
            }
        }

        private CustomerInvoice _selectedSalesHistory;
        public CustomerInvoice SelectedSalesHistory
        {
            get
            {
                return _selectedSalesHistory;
            }
            set
            {
                // The setter loads no invoice lines or totals. It only stores the reference and
                // raises the notification.
                _selectedSalesHistory = value;
                RaisePropertyChanged(() => SelectedSalesHistory);
            }
        }

        private CustomerInvoice _selectedSalesHistoryCopy;
        public CustomerInvoice SelectedSalesHistoryCopy
        {
            get
            {
                return _selectedSalesHistoryCopy;
            }
            set
            {
                // This property is held separately from SelectedSalesHistory. Assigning either one
                // never changes the other.
                _selectedSalesHistoryCopy = value;
                RaisePropertyChanged(() => SelectedSalesHistoryCopy);
            }
        }
        #endregion

        #region Other Tab Tasks
        private DelMethodEnum _selectedDelMethod;
        /// <summary>
        /// Assigning the enum directly does not update SelectedDelMethodText, so the two values
        /// differ unless the text is also set.
        /// </summary>
        public DelMethodEnum SelectedDelMethod
        {
            get
            {
                return _selectedDelMethod;
            }
            set
            {
                _selectedDelMethod = value;
                RaisePropertyChanged(() => SelectedDelMethod);
            }
        }

        private string _selectedDelMethodText;
        public string SelectedDelMethodText
        {
            get
            {
                return _selectedDelMethodText;
            }
            set
            {
                // The text is compared with the current property before the backing field is
                // overwritten. The enum lookup therefore runs only when the description really
                // changes.
                if (SelectedDelMethodText != value)
                {
                    // Every entry in DelMethods is compared against the new text. If no
                    // description matches, SelectedDelMethod keeps its previous value. If several
                    // match, the last one in DelMethods wins because the loop does not stop early.
                    foreach (var item in DelMethods)
                    {
                        if (value == item.GetDescriptionAttribute(true))
                        {
                            // Each match goes through the SelectedDelMethod property, so with
                            // duplicate descriptions that property raises one notification per
                            // matching entry.
                            SelectedDelMethod = item;
                        }
                    }
                }

                // The text is stored even when it matched no delivery method, so the text and
                // SelectedDelMethod can disagree after an unknown value is set.
                _selectedDelMethodText = value;
                RaisePropertyChanged(() => SelectedDelMethodText);
            }
        }

        private bool _isChkICreditHold;
        /// <summary>
        /// The credit hold flag is independent of NudCreditLimitOverride. Neither setter reads or
        /// changes the other.
        /// </summary>
        public bool IsChkICreditHold
        {
            get
            {
                return _isChkICreditHold;
            }
            set
            {
                _isChkICreditHold = value;
                RaisePropertyChanged(() => IsChkICreditHold);
            }
        }

        private string _contactText;
        /// <summary>
        /// The contact and notes texts are free text with no validation call, so editing them never
        /// re-runs ValidationProcess.
        /// </summary>
        public string ContactText
        {
            get
            {
                return _contactText;
            }
            set
            {
                _contactText = value;
                RaisePropertyChanged(() => ContactText);
            }
        }

        private string _notesText;
        public string NotesText
        {
            get
            {
                return _notesText;
            }
            set
            {
                _notesText = value;
                RaisePropertyChanged(() => NotesText);
            }
        }

        private string _emailInvoiceText;
        public string EmailInvoiceText
        {
            get
            {
                return _emailInvoiceText;
            }
            set
            {
                _emailInvoiceText = value;
                RaisePropertyChanged(() => EmailInvoiceText);
            }
        }

        public bool IsChkBackordersAllow
        {
            get
            {
                return _isChkBackordersAllow;
            }
            set
            {
                _isChkBackordersAllow = value;
                RaisePropertyChanged(() => IsChkBackordersAllow);
            }
        }

        private bool _isChkBackordersWarning;
        public bool IsChkBackordersWarning
        {
            get
            {
                return _isChkBackordersWarning;
            }
            set
            {
                _isChkBackordersWarning = value;
                RaisePropertyChanged(() => IsChkBackordersWarning);
            }
        }

        private bool _isChkBackordersCancel;
        public bool IsChkBackordersCancel
        {
            get
            {
                return _isChkBackordersCancel;
            }
            set
            {
                _isChkBackordersCancel = value;
                RaisePropertyChanged(() => IsChkBackordersCancel);
            }
        }

        private string _RSTTerminalSyncText;
        /// <summary>
        /// RSTTerminalSyncText is stored and announced as given, with no parsing or guard.
        /// </summary>
        public string RSTTerminalSyncText
        {
            get
            {
                return _RSTTerminalSyncText;
            }
            set
            {
                _RSTTerminalSyncText = value;
                RaisePropertyChanged(() => RSTTerminalSyncText);
            }
        }

        private string _contact2Text;
        public string Contact2Text
        {
            get
            {
                return _contact2Text;
            }
            set
            {
                // Unlike Contact1Text, this setter does not call ValidationProcess, so editing the
                // second contact never re-validates the screen.
                _contact2Text = value;
                RaisePropertyChanged(() => Contact2Text);
            }
        }

        private string _suburbText;
        /// <summary>
        /// Unlike Street2Text, the suburb field has no equality guard and no validation call, so it
        /// notifies on every assignment, including repeats of the same text.
        /// </summary>
        public string SuburbText
        {
            get
            {
                return _suburbText;
            }
            set
            {
                _suburbText = value;
                RaisePropertyChanged(() => SuburbText);
            }
        }

        public bool IsCurrencyGrpboxEnable
        {
            get
            {
                return _isCurrencyGrpboxEnable;
            }
            set
            {
                _isCurrencyGrpboxEnable = value;
                RaisePropertyChanged(() => IsCurrencyGrpboxEnable);
            }
        }
        #endregion

        private decimal _totalHistory;
        public decimal TotalHistory
        {
            get
            {
                return _totalHistory;
            }
            set
            {
                // The local and foreign totals are plain stored values. Nothing here recalculates
                // them from HistoryAmount or HistoryAmountForeign.
                _totalHistory = value;
                RaisePropertyChanged(() => TotalHistory);
            }
        }

        private decimal _totalFHistory;
        /// <summary>
        /// The foreign-currency total is stored the same way as TotalHistory.
        /// IsForeignHistoryVisible neither hides nor clears it.
        /// </summary>
        public decimal TotalFHistory
        {
            get
            {
                return _totalFHistory;
            }
            set
            {
                _totalFHistory = value;
                RaisePropertyChanged(() => TotalFHistory);
            }
        }

        #region Trends Tasks
        private string _chartFooter;
        /// <summary>
        /// The footer text and the axis label for the trends chart are plain strings. They are set
        /// independently of the chart points and are not regenerated when PointsCollectionBarChart
        /// changes.
        /// </summary>
        public string ChartFooter
        {
            get
            {
                return _chartFooter;
            }
            set
            {
                _chartFooter = value;
                RaisePropertyChanged(() => ChartFooter);
            }
        }

        private bool _isTrendsTabVisible;
        /// <summary>
        /// The trends, linked customer and history tab visibility flags are separate. Showing one
        /// tab does not hide the others.
        /// </summary>
        public bool IsTrendsTabVisible
        {
            get
            {
                return _isTrendsTabVisible;
            }
            set
            {
                _isTrendsTabVisible = value;
                RaisePropertyChanged(() => IsTrendsTabVisible);
            }
        }

        public bool IsLinkedCustomerTabVisible
        {
            get
            {
                return _isLinkedCustomerTabVisible;
            }
            set
            {
                _isLinkedCustomerTabVisible = value;
                RaisePropertyChanged(() => IsLinkedCustomerTabVisible);
            }
        }

        public bool IsHistoryTabVisible
        {
            get
            {
                return _isHistoryTabVisible;
            }
            set
            {
                _isHistoryTabVisible = value;
                RaisePropertyChanged(() => IsHistoryTabVisible);
            }
        }

        private PointsCollectionBarChart _pointsCollectionBarChart;
        /// <summary>
        /// A notification is raised only when the whole chart object is replaced. Changes made
        /// inside the current object do not pass through this setter.
        /// </summary>
        public PointsCollectionBarChart PointsCollectionBarChart
        {
            get
            {
                return _pointsCollectionBarChart;
            }
            set
            {
                _pointsCollectionBarChart = value;
                RaisePropertyChanged(() => PointsCollectionBarChart);
            }
        }

        private string _xAxisValue;
        public string XAxisValue
        {
            get
            {
                return _xAxisValue;
            }
            set
            {
                _xAxisValue = value;
                RaisePropertyChanged(() => XAxisValue);
            }
        }
        #endregion

        #region Customer Re-Number Tasks
        private bool _isCustomerRenumberEnable;
        /// <summary>
        /// The renumber feature has separate enabled and visible flags, so it can be shown while
        /// disabled.
        /// </summary>
        public bool IsCustomerRenumberEnable
        {
            get
            {
                return _isCustomerRenumberEnable;
            }
            set
            {
                _isCustomerRenumberEnable = value;
                RaisePropertyChanged(() => IsCustomerRenumberEnable);
            }
        }

        private bool _isCustomerRenumberVisible;
        public bool IsCustomerRenumberVisible
        {
            get
            {
                return _isCustomerRenumberVisible;
            }
            set
            {
                _isCustomerRenumberVisible = value;
                RaisePropertyChanged(() => IsCustomerRenumberVisible);
            }
        }

        private string _customerRenumberTitle;
        /// <summary>
        /// The title, current number and new name for renumbering are stored as given. None of
        /// these setters checks format or uniqueness.
        /// </summary>
        public string CustomerRenumberTitle
        {
            get
            {
                return _customerRenumberTitle;
            }
            set
            {
                _customerRenumberTitle = value;
                RaisePropertyChanged(() => CustomerRenumberTitle);
            }
        }

        private string _customerRenumberNumber;
        public string CustomerRenumberNumber
        {
            get
            {
                return _customerRenumberNumber;
            }
            set
            {
                _customerRenumberNumber = value;
                RaisePropertyChanged(() => CustomerRenumberNumber);
            }
        }

        private string _customerRenumberRename;
        public string CustomerRenumberRename
        {
            get
            {
                return _customerRenumberRename;
            }
            set
            {
                _customerRenumberRename = value;
                RaisePropertyChanged(() => CustomerRenumberRename);
            }
        }
        #endregion

        private string _nationalAccountLabel;
        /// <summary>
        /// The national account label is display text only, stored and announced with no other
        /// effect.
        /// </summary>
        public string NationalAccountLabel
        {
            get
            {
                return _nationalAccountLabel;
            }
            set
            {
                _nationalAccountLabel = value;
                RaisePropertyChanged(() => NationalAccountLabel);
            }
        }

        public bool IsCurrencyComboEnable
        {
            get
            {
                return _isCurrencyComboEnable;
            }
            set
            {
                _isCurrencyComboEnable = value;
                RaisePropertyChanged(() => IsCurrencyComboEnable);
            }
        }

        private bool _isExcludeFromCommission;
        /// <summary>
        /// This is a plain flag. Setting it does not touch the sales person or commission related
        /// values held here.
        /// </summary>
        public bool IsExcludeFromCommission
        {
            get
            {
                return _isExcludeFromCommission;
            }
            set
            {
                _isExcludeFromCommission = value;
                RaisePropertyChanged(() => IsExcludeFromCommission);
            }
        }

        public string CellNoMask
        {
            get
            {
                return _cellNoMask;
            }
            set
            {
                _cellNoMask = value;
                RaisePropertyChanged(() => CellNoMask);
            }
        }

        public string FaxNoMask
        {
            get
            {
                return _faxNoMask;
            }
            set
            {
                _faxNoMask = value;
                RaisePropertyChanged(() => FaxNoMask);
            }
        }

        private bool _isSalesPersonGroupToolTipVisible;
        public bool IsSalesPersonGroupToolTipVisible
        {
            get
            {
                return _isSalesPersonGroupToolTipVisible;
            }
            set
            {
                _isSalesPersonGroupToolTipVisible = value;
                RaisePropertyChanged(() => IsSalesPersonGroupToolTipVisible);
            }
        }

        /// <summary>
        /// Customer Number Mask to assign
        /// </summary>
        public string CustomerNumberMask
        {
            get
            {
                return _customerNumberMask;
            }
            set
            {
                // The mask and the mask type are stored independently, with no cross-check.
                // Callers must keep CustomerNumberMask, CustomerNumberMaskType and
                // IsMaskUsedForCustomerNumber consistent with each other.
                _customerNumberMask = value;
                RaisePropertyChanged(() => CustomerNumberMask);
            }
        }

        public string CustomerNumberMaskType
        {
            get
            {
                return _customerNumberMaskType;
            }
            set
            {
                _customerNumberMaskType = value;
                RaisePropertyChanged(() => CustomerNumberMaskType);
            }
        }

        private bool _isMaskUsedForCustomerNumber;
        /// <summary>
        /// When this flag changes, CustomerNumberMask and CustomerNumberMaskType keep their values.
        /// The setter only stores and notifies.
        /// </summary>
        public bool IsMaskUsedForCustomerNumber
        {
            get
            {
                return _isMaskUsedForCustomerNumber;
            }
            set
            {
                _isMaskUsedForCustomerNumber = value;
                RaisePropertyChanged(() => IsMaskUsedForCustomerNumber);
            }
        }

        private bool _isWithholdChkBoxEnable;
        /// <summary>
        /// This flag only enables or disables the withholding check box. It does not clear
        /// SelectedWTExempt or SelectedExempt.
        /// </summary>
        public bool IsWithholdChkBoxEnable
        {
            get
            {
                return _isWithholdChkBoxEnable;
            }
            set
            {
                _isWithholdChkBoxEnable = value;
                RaisePropertyChanged(() => IsWithholdChkBoxEnable);
            }
        }

        private byte[] _customerImg;
        public byte[] CustomerImg
        {
            get
            {
                return _customerImg;
            }
            set
            {
                // The raw image bytes and CustomerImgToBind are independent properties. Setting
                // one never updates the other, so both must be assigned when the image changes.
                _customerImg = value;
                RaisePropertyChanged(() => CustomerImg);
            }
        }

        private System.Windows.Media.Imaging.BitmapImage _customerImgTobind;
        public System.Windows.Media.Imaging.BitmapImage CustomerImgToBind
        {
            get
            {
                return _customerImgTobind;
            }
            set
            {
                // This is the bitmap the view binds to. Replacing CustomerImg alone leaves the
                // displayed image unchanged.
                _customerImgTobind = value;
                RaisePropertyChanged(() => CustomerImgToBind);
            }
        }

        /// <summary>
        /// These commands are settable properties. Bindings see whatever instance is assigned here,
        /// and reassigning a command raises no change notification.
        /// </summary>
        public RelayCommand NewCustomerCommand { get; set; }
        public RelayCommand EditCustomerCommand { get; set; }
        public RelayCommand DeleteCustomerCommand { get; set; }
        public RelayCommand SearchCustomerCommand { get; set; }
        public RelayCommand FilterActiveRecordsCommand { get; set; }
        public RelayCommand OpenCustomerAdvanceSearchPickerCommand { get; set; }
        public RelayCommand FileEncryptionCommand { get; set; }
        public RelayCommand FileAddCommand { get; set; }
        public RelayCommand ExtractCustomerFileCommand { get; set; }
        public RelayCommand EjectCustomerFileCommand { get; set; }
        public RelayCommand DeleteCustomerFilesCommand { get; set; }
        public RelayCommand DeleteLinkedCustomerCommand { get; set; }
        public RelayCommand AddLinkedCustomerCommand { get; set; }
        public RelayCommand AllocateToPeriodsCommand { get; set; }
        public RelayCommand DeleteCustomerContactCommand { get; set; }

        public RelayCommand AddTaxCodeInListCommand { get; set; }
        public RelayCommand RemoveTaxCodeFromListCommand { get; set; }

        public RelayCommand AddWTTaxCodeInListCommand { get; set; }
        public RelayCommand RemoveWTTaxCodeFromListCommand { get; set; }
        public RelayCommand NewShippingLocationCommand { get; set; }
        public RelayCommand EditShippingLocationCommand { get; set; }
        public RelayCommand DeleteShippingLocationCommand { get; set; }

        public RelayCommand NewCustomerContactCommand { get; set; }

        public RelayCommand NewCustItemsCommand { get; set; }
        public RelayCommand DeleteCustItemsCommand { get; set; }
    }
}
