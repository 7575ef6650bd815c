/*
 * Runs the touchscreen split-payment window, where the order total is spread over several tender
 * types (payment methods), each shown as a TenderType control in TenderTypeUserControlGrid. The
 * constructor subscribes to view model events, and the view model then asks the window to rebuild
 * one control per tender entity. Focus, shortcut-key and amount-changed events on those controls
 * fill in the unpaid remainder and call GoodToGo. GoodToGo recomputes change, amount due per
 * currency and whether OK is enabled. On OK, SetTenderTypeControlData copies control values back
 * into the view model's tender entities, and the close event unsubscribes handlers and sets
 * DialogResult. The grid controls hold the live amounts; a foreign tender's amount is in its own
 * currency and is multiplied by its ExchangeValue to get the home-currency figure.
 */
#region Using Directives

using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Input;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.ViewModels.PointOfSale;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Views.PointOfSale;
using Control = System.Windows.Controls.Control;
using HorizontalAlignment = System.Windows.HorizontalAlignment;
using KeyEventArgs = System.Windows.Input.KeyEventArgs;
using Label = System.Windows.Controls.Label;
using MessageBox = System.Windows.MessageBox;
using Orientation = System.Windows.Controls.Orientation;
using Screen = System.Windows.Forms.Screen;
using StackPanel = System.Windows.Controls.StackPanel;
using UserControl = System.Windows.Controls.UserControl;

#endregion

namespace Palladium.PointOfSale
{
    public partial class SplitPaymentsPOS
    {
        #region Initialize Variables

        private TenderType TenderTypeObject = new TenderType(true);
        /// <summary>
        /// Set to true by the OK-button handler and used as the window's DialogResult when the view
        /// model raises its close event; it stays false if OK was never confirmed.
        /// </summary>
        private bool _isOk;
        /// <summary>
        /// Switches MethodGotFocusEvent and GoodToGo into receipt mode. In that mode the focused
        /// tender takes the whole TotalValue and OK needs a positive total of at least the order
        /// value.
        /// </summary>
        private bool _isPOSReceipt;



        /// <summary>
        /// Serves as the data context and as the source of every event this window handles; most
        /// values the window reads or writes live on it.
        /// </summary>
        private SplitPaymentsViewModel _splitPaymentsViewModel;
        /// <summary>
        /// Created on demand by the open-progress handler and reused by later status updates, which
        /// close it when passed an empty status.
        /// </summary>
        private ProgressDialog _progressDialog;
        #endregion Initialize Variables

        #region Constructors

        /// <summary>
        /// Event handlers are attached before DisplayTenderTypeUserControl is called, so any of
        /// these events raised while the tenders are being displayed already reach this window.
        /// </summary>
        public SplitPaymentsPOS(SplitPaymentsViewModel splitPaymentsViewModel, bool IsPOSReceipt = false,
            string documentId = "",  string posDrawer = "", CashGuardHelper cashGuardHelper = null)
        {
            InitializeComponent();
            _splitPaymentsViewModel = splitPaymentsViewModel;
            // Tender controls built later are constructed with this flag, so every control on this
            // window gets the touchscreen layout.
            _splitPaymentsViewModel.IsTouchscreen = true;

            DataContext = _splitPaymentsViewModel;
            _splitPaymentsViewModel.EventAddTenderTypeUserControl +=
                PaymentPlanDepositViewModel_EventAddTenderTypeUserControl;
            _splitPaymentsViewModel.EventOkButtonClick += PaymentPlanDepositViewModel_EventOkButtonClick;

            _splitPaymentsViewModel.EventOrderTotalNonAccountPayment +=
                SplitPaymentsViewModel_EventOrderTotalNonAccountPayment;
            _splitPaymentsViewModel.EventOrderTotal += SplitPaymentsViewModel_EventOrderTotal;
            _splitPaymentsViewModel.EvenOpenProgressStatus += SplitPaymentsViewModel_EvenOpenProgressStatus;
            _splitPaymentsViewModel.EventUpdateProgressStatus += SplitPaymentsViewModel_EventUpdateProgressStatus;
            _splitPaymentsViewModel.EventShowCreditCard += SplitPaymentsViewModel_EventShowCreditCard;
            _splitPaymentsViewModel.EventOpenErrorDialog += SplitPaymentsViewModel_EventOpenErrorDialog;

            _splitPaymentsViewModel.EventCloseForm += SplitPaymentsViewModel_EventCloseForm;
            _splitPaymentsViewModel.DisplayTenderTypeUserControl();
            _splitPaymentsViewModel._documentId = documentId;
            _splitPaymentsViewModel.posDrawer = posDrawer;
            // OK starts disabled; GoodToGo sets IsOkButtonEnabled on the view model once amounts
            // are checked.
            btnOk.IsEnabled = false;
            _isPOSReceipt = IsPOSReceipt;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();

            // Subscribed before InitializeCashGuardFunction runs, so any amount pushed during that
            // initialization reaches the controls.
            _splitPaymentsViewModel.EventSetCashGuardAmount += _splitPaymentsViewModel_EventSetCashGuardAmount;
            _splitPaymentsViewModel.InitializeCashGuardFunction(posDrawer, cashGuardHelper);
        }

        private void _splitPaymentsViewModel_EventSetCashGuardAmount(TenderTypesEntity item)
        {
            UpdateCashGuardAmount(item);
        }

        /// <summary>
        /// Finds the control whose MethodName matches the entity's Name exactly (ordinal compare)
        /// and stores the absolute value of the amount; for example, -50 becomes 50. Every control,
        /// matched or not, also has ValueEnabled reset from IsCanEdit. Dispatcher.Invoke runs the
        /// update on the window's UI thread from whatever thread raised the event.
        /// </summary>
        private void UpdateCashGuardAmount(TenderTypesEntity item)
        {
            if (item == null) return;
            Dispatcher.Invoke(new MethodInvoker(delegate
            {
                foreach (Control i in TenderTypeUserControlGrid.Children)
                {
                    var amount = item.MethodAmount;
                    var tenderType = (TenderType) i;
                    if (String.Compare(tenderType.MethodName, item.Name) == 0)
                    {
                        tenderType.MethodAmount =
                            (amount < 0) ? amount * -1 : amount;
                    }
                    tenderType.ValueEnabled = _splitPaymentsViewModel.IsCanEdit;
                }
            }));
        }

        #endregion Constructors

        #region User Control Events

        /// <summary>
        /// Fills the focused tender with whatever is still unpaid, reapplies the edit and checkbox
        /// states of every control, handles receipt mode and runs the phone-number redemption flow
        /// for MGA tenders. The sender's DataContext is the TenderType control itself.
        /// AllocatedValue is zeroed first because it is rebuilt below from the grid.
        /// </summary>
        protected void MethodGotFocusEvent(object Sender, EventArgs e)
        {
            _splitPaymentsViewModel.AllocatedValue = 0M;
            TenderType TenderTypeObject = new TenderType(true);
            TenderTypeObject = (TenderType) ((FrameworkElement) Sender).DataContext;

            // Focusing the first row does nothing at all, including no auto-fill, no state refresh
            // and no redemption prompt.
            if (TenderTypeUserControlGrid.Children.Count > 0)
            {
                TenderType tenderType = (TenderType) TenderTypeUserControlGrid.Children[0];

                if (TenderTypeObject.MethodName == tenderType.MethodName)
                    return;
            }

            // Credit memos skip auto-fill and state refresh, but receipt mode and the MGA flow
            // below still run for them.
            if (_splitPaymentsViewModel._splitPaymentTransactionType != ARSalesType.ARCreditMemo)
            {
                foreach (object UserControl in TenderTypeUserControlGrid.Children)
                {
                    TenderType TenderTypeObject1 = new TenderType(true);
                    TenderTypeObject1 = ((TenderType) UserControl);

                    if (_splitPaymentsViewModel._defaultOptions.IsESDEnabled)
                    {
                        // When ESD is enabled with the Mauritius country code, each control's
                        // amount and the running AllocatedValue are zeroed inside the loop. All
                        // tenders are then cleared, AllocatedValue ends at 0, and the focused
                        // tender receives the full order value below.
                        if (_splitPaymentsViewModel._defaultOptions.ESDCountry == CountryTeleCodesEnum.Mauritius.ToString())
                        {
                            TenderTypeObject1.MethodAmount = _splitPaymentsViewModel.AllocatedValue = 0;
                        }
                    }

                    // Allocated total is kept in home currency; a foreign tender with 10 at
                    // ExchangeValue 2 adds 20.00.
                    if (!TenderTypeObject1.IsForeign)
                        _splitPaymentsViewModel.AllocatedValue += TenderTypeObject1.MethodAmount;
                    else
                        _splitPaymentsViewModel.AllocatedValue += Math.Round(TenderTypeObject1.MethodAmount * TenderTypeObject1.ExchangeValue, 2);
                }

                // For a foreign customer the order value is multiplied by ExchangeRate so it can
                // be compared with the home-currency allocated total.
                Decimal OrderValue = (_splitPaymentsViewModel.IsForeignCustomer)
                    ? (_splitPaymentsViewModel.OrderValue * _splitPaymentsViewModel.ExchangeRate)
                    : _splitPaymentsViewModel.OrderValue;
                // A positive order is auto-filled only when the focused tender is empty and the
                // order is under-allocated. For example, order 100 with 30 allocated puts 70 into
                // the focused tender.
                if (_splitPaymentsViewModel.OrderValue > 0)
                {
                    if (TenderTypeObject.MethodAmount == 0 && _splitPaymentsViewModel.AllocatedValue < OrderValue)
                    {
                        if (_splitPaymentsViewModel.IsLayBy)
                        {
                            // Lay-by orders fill against RemainingPaymentValue instead of the full
                            // order value.
                            TenderTypeObject.MethodAmount = _splitPaymentsViewModel.RemainingPaymentValue -
                                _splitPaymentsViewModel.AllocatedValue;
                        }
                        else if (!TenderTypeObject.IsCashGuardIntegration)
                        {
                            // Tenders without IsCashGuardIntegration always get the remainder. A
                            // tender with IsCashGuardIntegration gets it only in return or refund
                            // processing and otherwise stays at 0.
                            TenderTypeObject.MethodAmount = OrderValue - _splitPaymentsViewModel.AllocatedValue;
                        }
                        else if (_splitPaymentsViewModel.IsProcessReturn || _splitPaymentsViewModel.IsRefundProcess)
                        {
                            TenderTypeObject.MethodAmount = OrderValue - _splitPaymentsViewModel.AllocatedValue;
                        }

                        if (TenderTypeObject.IsForeign && TenderTypeObject.MethodAmount != 0)
                        {
                            // Converts the home-currency remainder back into the tender's
                            // currency. For example, 70 at ExchangeValue 2 becomes 35.00.
                            TenderTypeObject.MethodAmount = Math.Round((TenderTypeObject.MethodAmount / TenderTypeObject.ExchangeValue),2);
                        }
                    }
                }
                else
                {
                    // Zero or negative order values (returns) fill the focused tender when the
                    // allocation is above the order value. For example, order -40 with nothing
                    // allocated gives -40.
                    if (TenderTypeObject.MethodAmount == 0 && _splitPaymentsViewModel.AllocatedValue > OrderValue)
                    {
                        TenderTypeObject.MethodAmount = OrderValue - _splitPaymentsViewModel.AllocatedValue;
                        if (TenderTypeObject.IsForeign && TenderTypeObject.MethodAmount != 0)
                        {
                            TenderTypeObject.MethodAmount = Math.Round((TenderTypeObject.MethodAmount / TenderTypeObject.ExchangeValue),2);
                        }
                    }
                }

                // Refreshes each control's state. IsCGStatusGridEnable is overwritten on every
                // pass, so its final value follows the last control in the grid.
                foreach (object UserControl in TenderTypeUserControlGrid.Children)
                {
                    TenderType TenderTypeObject1 = new TenderType(true);
                    TenderTypeObject1 = ((TenderType) UserControl);

                    // Tenders with IsCashGuardIntegration show the CashGuard button and status,
                    // taking CGMode and CGStatus from the helper. Typing into them is allowed only
                    // in return or refund processing.
                    if (TenderTypeObject1.IsCashGuardIntegration)
                    {
                        _splitPaymentsViewModel.IsCGStatusGridEnable = true;
                        _splitPaymentsViewModel.CGMode = _splitPaymentsViewModel.cashGuardHelper.CGMode;
                        _splitPaymentsViewModel.CGStatus = _splitPaymentsViewModel.cashGuardHelper.CGStatus;
                        TenderTypeObject1.IsCGBtnEnable = true;
                        if(_splitPaymentsViewModel.IsProcessReturn || _splitPaymentsViewModel.IsRefundProcess)
                        {
                            TenderTypeObject1.IsTextEditEnabled = true;
                        }
                        else
                        {
                            TenderTypeObject1.IsTextEditEnabled = false;
                        }
                    }
                    else
                    {
                        _splitPaymentsViewModel.IsCGStatusGridEnable = false;
                        TenderTypeObject1.IsCGBtnEnable = false;
                        TenderTypeObject1.IsTextEditEnabled = true;
                    }

                    // The manual-transaction checkbox is offered only on EFT-integrated tenders
                    // that currently hold a positive amount.
                    if (TenderTypeObject1.IsEFTIntegration && TenderTypeObject1.MethodAmount > 0)
                    {
                        TenderTypeObject1.IsMTchkEnable = true;
                        TenderTypeObject1.MtChkTitle = "Manual transaction";
                    }
                    else
                    {
                        TenderTypeObject1.IsMTchkEnable = false;
                    }

                }

                // Mirrors the cash-guard text-edit rule onto the tender entities so entity state
                // matches the controls.
                foreach (var item  in _splitPaymentsViewModel.TenderTypesEntities)
                {
                    if (item.IsCashGuardIntegration)
                    {
                        if (_splitPaymentsViewModel.IsProcessReturn || _splitPaymentsViewModel.IsRefundProcess)
                        {
                            item.IsTextEditEnabled = true;
                        }
                        else
                        {
                            item.IsTextEditEnabled = false;
                        }
                    }
                }
            }

            // Receipt mode puts the whole TotalValue on the focused tender, matching names
            // case-insensitively, and zeroes every other tender; a foreign focused tender is then
            // converted into its own currency.
            if (_isPOSReceipt)
            {
                foreach (object UserControl in TenderTypeUserControlGrid.Children)
                {
                    TenderType TenderTypeObject1 = new TenderType(true);
                    TenderTypeObject1 = ((TenderType) UserControl);

                    if (TenderTypeObject.MethodName.ToUpper() == TenderTypeObject1.MethodName.ToUpper())
                        TenderTypeObject1.MethodAmount = Convert.ToDecimal(_splitPaymentsViewModel.TotalValue);
                    else
                        TenderTypeObject1.MethodAmount = 0;
                }

                if (TenderTypeObject.IsForeign && TenderTypeObject.MethodAmount != 0)
                {
                    TenderTypeObject.MethodAmount = Math.Round((TenderTypeObject.MethodAmount / TenderTypeObject.ExchangeValue),2);
                }
            }

            if (TenderTypeObject != null)
            {
                // MGA tenders ask for a phone number. When an amount and reference already exist,
                // the user is first asked to confirm replacing them; otherwise the input box opens
                // straight away.
                if (TenderTypeObject.IsMGAIntegration)
                {
                    MessageBoxResult _NeedClean = MessageBoxResult.Yes;
                    if (TenderTypeObject.MethodAmount > 0 && !string.IsNullOrEmpty(TenderTypeObject.Reference))
                        _NeedClean = MessageBox.Show("Do you want to change currently entered Phone Number?",
                            SystemVariables.ApplicationProductName, MessageBoxButton.YesNo);

                    if (_NeedClean == MessageBoxResult.Yes)
                    {
                        var dialogViewModel = new POSInputBoxViewModel();
                        dialogViewModel.Title = "Mr Green Africa";
                        dialogViewModel.LabelContent = "Enter Phone Number:";
                        dialogViewModel.InputType = CharactersValidationEnum.IntegerOnly;
                        var dialog = new POSInputBox(dialogViewModel) { Owner = this };

                        bool? dialogResult = dialog.ShowDialog();
                        // The grid is changed only when the input box returns true with a
                        // non-empty number and both the token request and the code lookup succeed.
                        // If either service call fails, nothing is changed.
                        if (dialogResult.Value && !string.IsNullOrEmpty(dialogViewModel.InputString))
                        {
                            MGAServiceHelper mgaHelper = new MGAServiceHelper();
                            if (mgaHelper.GetToken())
                            {
                                if (mgaHelper.GetValueFromCode(dialogViewModel.InputString.Trim()))
                                {
                                    // A successful redemption replaces any split: every tender is
                                    // zeroed and only the focused tender keeps the redeemed value.
                                    foreach (object UserControl in TenderTypeUserControlGrid.Children)
                                    {
                                        TenderType TenderTypeObject1 = new TenderType(true);
                                        TenderTypeObject1 = ((TenderType) UserControl);
                                        TenderTypeObject1.MethodAmount = 0;
                                    }

                                    TenderTypeObject.MethodAmount = mgaHelper.GetLastRedemptionValue();
                                    TenderTypeObject.Reference = dialogViewModel.InputString.Trim();
                                    _splitPaymentsViewModel.AllocatedValue = TenderTypeObject.MethodAmount;
                                    // RemainingPaymentValue is the order value minus the redeemed
                                    // amount. For example, 100 with 40 redeemed leaves 60. The
                                    // token and trimmed code are kept on the view model.
                                    _splitPaymentsViewModel.RemainingPaymentValue = _splitPaymentsViewModel.OrderValue -
                                                                                    _splitPaymentsViewModel
                                                                                        .AllocatedValue;
                                    _splitPaymentsViewModel.MGAToken = mgaHelper.GetLastToken();
                                    _splitPaymentsViewModel.MGACode = dialogViewModel.InputString.Trim();
                                }
                            }
                        }
                        else
                        {
                            // A cancelled or empty input clears this tender's amount and reference
                            // and drops keyboard focus.
                            TenderTypeObject.MethodAmount = 0;
                            TenderTypeObject.Reference = string.Empty;
                            System.Windows.Input.Keyboard.ClearFocus();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// GoodToGo runs only when the return-amount check passes; when it fails, that check has
        /// already disabled OK and set the error text.
        /// </summary>
        protected void MethodAmountChangedEvent(object Sender, EventArgs e)
        {
            if (!ValidateAndResetCashguardReturnAmount())
            {
                return;
            }

            GoodToGo();
        }

        /// <summary>
        /// Handles the F-key shortcuts assigned when the controls were built. The key's name, for
        /// example "F2", is matched against each control's MethodShortcutKey while the
        /// home-currency total allocated is summed. Unlike the focus handler, that sum is not
        /// rounded.
        /// </summary>
        protected void MethodShortCutKeyPressedEvent(object Sender, KeyEventArgs e)
        {
            TenderType TenderTypeObjectPressed = new TenderType(true);
            TenderTypeObjectPressed = null;

            decimal TotalAllocated = 0;
            foreach (object UserControl in TenderTypeUserControlGrid.Children)
            {
                TenderType TenderTypeObject = new TenderType(true);
                TenderTypeObject = ((TenderType) UserControl);

                if (e.Key.ToString() == TenderTypeObject.MethodShortcutKey)
                    TenderTypeObjectPressed = TenderTypeObject;

                if (!TenderTypeObject.IsForeign)
                    TotalAllocated += TenderTypeObject.MethodAmount;
                else
                    TotalAllocated += (TenderTypeObject.MethodAmount * TenderTypeObject.ExchangeValue);
            }

            // Keys that match no tender are ignored.
            if (TenderTypeObjectPressed == null)
                return;

            decimal OrderValue = (_splitPaymentsViewModel.IsForeignCustomer)
                ? Math.Round(_splitPaymentsViewModel.OrderValue * _splitPaymentsViewModel.ExchangeRate,2)
                : _splitPaymentsViewModel.OrderValue;
            // For lay-by, the pressed tender toggles only while the allocation is below
            // RemainingPaymentValue: an empty tender gets the remainder and a non-empty one is
            // cleared to 0.
            if (_splitPaymentsViewModel.IsLayBy)
            {
                if (_splitPaymentsViewModel.RemainingPaymentValue != TotalAllocated &&
                    _splitPaymentsViewModel.RemainingPaymentValue > TotalAllocated)
                {
                    TenderTypeObjectPressed.MethodAmount = (TenderTypeObjectPressed.MethodAmount == 0)
                        ? (_splitPaymentsViewModel.RemainingPaymentValue - TotalAllocated)
                        : 0;
                    if (TenderTypeObjectPressed.MethodAmount != 0 && TenderTypeObjectPressed.IsForeign)
                    {
                        TenderTypeObjectPressed.MethodAmount =
                            Math.Round((TenderTypeObjectPressed.MethodAmount / TenderTypeObjectPressed.ExchangeValue),2);
                    }
                }
            }
            else if (OrderValue != TotalAllocated && OrderValue > TotalAllocated)
            {
                TenderTypeObjectPressed.MethodAmount = (TenderTypeObjectPressed.MethodAmount == 0)
                    ? (OrderValue - TotalAllocated)
                    : 0;

                if (TenderTypeObjectPressed.MethodAmount != 0 && TenderTypeObjectPressed.IsForeign)
                {
                    TenderTypeObjectPressed.MethodAmount =
                        Math.Round((TenderTypeObjectPressed.MethodAmount / TenderTypeObjectPressed.ExchangeValue),2);
                }
            }

            // Focusing the control also triggers the control's own focus events, and so may reach
            // the handlers attached at build time.
            TenderTypeObjectPressed.Focus();

            // Set selected tender type so that charge will be applied on selected tender type. 
            if (_splitPaymentsViewModel.SelectedTenderType != null)
            {
                _splitPaymentsViewModel.SelectedTenderType.MethodAccount = TenderTypeObjectPressed.MethodAccount;
                _splitPaymentsViewModel.SelectedTenderType.Name = TenderTypeObjectPressed.MethodName;
            }
        }

        /// <summary>
        /// Applies only when DocTotalVal is negative, that is, money is paid out. The allocated
        /// total may not exceed its absolute value. For example, DocTotalVal -80 with 100 allocated
        /// sets the error, disables OK and returns false; 60 allocated clears the error and enables
        /// OK. Non-negative totals return true without touching either flag.
        /// </summary>
        private bool ValidateAndResetCashguardReturnAmount()
        {
            decimal TotalAllocated = 0;
            foreach (object UserControl in TenderTypeUserControlGrid.Children)
            {
                if (UserControl is TenderType)
                {
                    TenderType TenderTypeObject = new TenderType(true);
                    TenderTypeObject = ((TenderType) UserControl);

                    if (!TenderTypeObject.IsForeign)
                        TotalAllocated += TenderTypeObject.MethodAmount;
                    else
                        TotalAllocated += (TenderTypeObject.MethodAmount * TenderTypeObject.ExchangeValue);
                }                
            }

            if (_splitPaymentsViewModel.DocTotalVal < 0)
            {
                decimal cashFromRegister = Math.Abs(_splitPaymentsViewModel.DocTotalVal);
                if (TotalAllocated > cashFromRegister)
                {
                    _splitPaymentsViewModel.CashGuardErrorLog = "Return amount should not be greater then document total.";
                    _splitPaymentsViewModel.IsOkButtonEnabled = false;
                    return false;
                }
                else
                {
                    _splitPaymentsViewModel.CashGuardErrorLog = "";
                    _splitPaymentsViewModel.IsOkButtonEnabled = true;
                }
            }

            return true;
        }

        /// <summary>
        /// Recomputes change, amount due per currency and the OK state from the grid's current
        /// amounts. Foreign tenders are converted to home currency without rounding here. Any
        /// exception is shown in an error dialog rather than thrown.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                decimal TotalAllocated = 0;
                foreach (object UserControl in TenderTypeUserControlGrid.Children)
                {
                    if (UserControl is TenderType)
                    {
                        TenderType TenderTypeObject = new TenderType(true);
                        TenderTypeObject = ((TenderType) UserControl);

                        if (!TenderTypeObject.IsForeign)
                            TotalAllocated += TenderTypeObject.MethodAmount;
                        else
                            TotalAllocated += (TenderTypeObject.MethodAmount * TenderTypeObject.ExchangeValue);
                    }
                }

                decimal TotalDue = 0M;
                decimal OrderValue = (_splitPaymentsViewModel.IsForeignCustomer)
                    ? (_splitPaymentsViewModel.OrderValue * _splitPaymentsViewModel.ExchangeRate)
                    : _splitPaymentsViewModel.OrderValue;
                // Lay-by counts AdvancePaymentValue as already paid. For example, advance 20 with
                // 50 allocated on an order of 100 gives ChangeAmount -30 and TotalDue 30.
                if (_splitPaymentsViewModel.IsLayBy)
                {
                    _splitPaymentsViewModel.ChangeAmount =
                        _splitPaymentsViewModel.AdvancePaymentValue + TotalAllocated - OrderValue;
                    _splitPaymentsViewModel.IsChangeGridVisible =
                        _splitPaymentsViewModel.AdvancePaymentValue + TotalAllocated > OrderValue;
                    TotalDue = OrderValue -
                               (_splitPaymentsViewModel.AdvancePaymentValue + TotalAllocated);
                }
                else
                {
                    // Change is allocated minus order and can be negative; it is shown only when
                    // the allocation exceeds the order. For example, 120 against 100 gives change
                    // 20 and due 0.
                    _splitPaymentsViewModel.ChangeAmount = TotalAllocated - OrderValue;
                    _splitPaymentsViewModel.IsChangeGridVisible = TotalAllocated > OrderValue;
                    TotalDue = OrderValue - TotalAllocated;
                }

                // When fully paid, the per-currency due list is hidden and every entry reads zero.
                if (TotalDue <= 0)
                {
                    _splitPaymentsViewModel.IsDisplayListTotalDue = false;
                    TotalDue = 0;
                    foreach (var item in _splitPaymentsViewModel.ListTotalDues)
                    {
                        item.TotalDueText = item.CurrencyCode + " " + (0).ToString("#,##0.00");
                    }
                }
                else
                {
                    // Each currency entry shows the home-currency due divided by its exchange
                    // value. For example, 50 due at ExchangeValue 2 shows 25.00.
                    _splitPaymentsViewModel.IsDisplayListTotalDue = true;
                    foreach (var item in _splitPaymentsViewModel.ListTotalDues)
                    {
                        item.TotalDueText = item.CurrencyCode + " " + ((TotalDue / item.ExchangeValue)).ToString("#,##0.00");
                    }
                }

                    _splitPaymentsViewModel.ChangeLabelText = "Change (" + SystemVariables.PL_HomeCurrencyCode + "):";
                _splitPaymentsViewModel.ChangeLabelValue = _splitPaymentsViewModel.ChangeAmount.ToString("#,##0.00");
               
                // Visibility is recomputed from TotalAllocated alone, replacing the lay-by value
                // set above that included the advance payment.
                _splitPaymentsViewModel.IsChangeGridVisible = (TotalAllocated>OrderValue);
                // Credit memos are only ever enabled here, and only when something is allocated;
                // this path never disables OK.
                if (_splitPaymentsViewModel._splitPaymentTransactionType == ARSalesType.ARCreditMemo)
                {
                    if (TotalAllocated > 0)
                    {
                        _splitPaymentsViewModel.IsOkButtonEnabled = true;
                    }
                }
                else
                {
                    if (_splitPaymentsViewModel.IsLayBy)
                    {
                        _splitPaymentsViewModel.IsOkButtonEnabled =
                            (TotalAllocated >= _splitPaymentsViewModel.RemainingPaymentValue);
                    }
                    else
                    {
                        // OK needs full coverage of the order; lay-by needs coverage of
                        // RemainingPaymentValue instead.
                        _splitPaymentsViewModel.IsOkButtonEnabled = (TotalAllocated >= OrderValue);
                        // When IsCashOnTender is set, entity amounts are first refreshed from the
                        // controls. The cash tenders minus change must then reach
                        // PayableAmountInCash. For example, cash 120 with change 20 against 100
                        // payable keeps OK enabled, while cash 90 with no change disables it.
                        if (_splitPaymentsViewModel.IsOkButtonEnabled && _splitPaymentsViewModel.IsCashOnTender)
                        {
                            SetTenderTypeControlData();
                            if ((_splitPaymentsViewModel.TenderTypesEntities.Where(x => x.IsCash == true).Select(y => y.MethodAmount).Sum() -
                                _splitPaymentsViewModel.ChangeAmount) < _splitPaymentsViewModel.PayableAmountInCash)
                            {
                                _splitPaymentsViewModel.IsOkButtonEnabled = false;
                            }
                        }
                    }
                }

                // Receipt mode overrides everything above: the change grid is always shown, and OK
                // is enabled only when the allocation is positive and at least the order value.
                if (_isPOSReceipt)
                {
                    _splitPaymentsViewModel.IsChangeGridVisible = true;
                    if (TotalAllocated > 0)
                    {
                        _splitPaymentsViewModel.IsOkButtonEnabled = true;
                    }

                    if (TotalAllocated < OrderValue)
                    {
                        _splitPaymentsViewModel.IsOkButtonEnabled = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion User Control Events

        #region View Model Events

        /// <summary>
        /// Activates when Customer Lookup or any other form, dynamically add TenderType User Control
        /// </summary>
        public void PaymentPlanDepositViewModel_EventAddTenderTypeUserControl()
        {
            try
            {
                // Rebuilds the grid from TenderTypesEntities; i numbers the F-key shortcuts from
                // F1 and j is the grid row, both in entity order.
                TenderTypeUserControlGrid.Children.Clear();
                int i = 0;
                int j = 0;
                // The due-per-currency list is recreated on each rebuild and refilled with one
                // entry per distinct currency below.
                _splitPaymentsViewModel.ListTotalDues = new System.Collections.ObjectModel.ObservableCollection<ListTotalDue>();
                if (_splitPaymentsViewModel.TenderTypesEntities != null &&
                    _splitPaymentsViewModel.TenderTypesEntities.Count > 0)
                {
                    // The window is sized to the primary screen height less 20 pixels only when
                    // there are tenders to show.
                    _splitPaymentsViewModel.WindowHeight = Screen.PrimaryScreen.Bounds.Height - 20;
                    foreach (
                        TenderTypesEntity tenderTypesEntities in _splitPaymentsViewModel.TenderTypesEntities)
                    {
                        // Each new control is placed in the view model's TenderTypeObject property
                        // before being configured, so after the loop that property holds the last
                        // control built.
                        _splitPaymentsViewModel.TenderTypeObject = new TenderType(_splitPaymentsViewModel.IsTouchscreen);

                        i += 1;
                        _splitPaymentsViewModel.TenderTypeObject.MethodShortcutKey = "F" + i;


                        bool _isForeignCurrency = false;
                        string _currencyCode = _splitPaymentsViewModel._currencyCode;
                        // The account currency lookup blocks on the task's Result. Its value is
                        // used only when the tender has a GL number; otherwise the view model's
                        // currency code is kept.
                        CurrencyEntity _currency = _splitPaymentsViewModel.GetAccountCurrency(tenderTypesEntities.GLNumber).Result;
                        if (!string.IsNullOrEmpty(tenderTypesEntities.GLNumber))
                        {
                            _currencyCode = _currency != null ? _currency.CurrencyCode : _splitPaymentsViewModel._currencyCode;
                        }

                        // A tender is foreign whenever its currency code differs from the home
                        // currency code. Home-currency tenders get ExchangeValue 1, so the later
                        // multiply and divide conversions leave them unchanged.
                        _isForeignCurrency = string.Compare(_currencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

                        _splitPaymentsViewModel.TenderTypeObject.IsForeign = _isForeignCurrency;
                        _splitPaymentsViewModel.TenderTypeObject.Currency = _currencyCode;
                        if (_isForeignCurrency)
                        {
                            _splitPaymentsViewModel.TenderTypeObject.ExchangeValue = _splitPaymentsViewModel.GetExchangeRate(_currencyCode).Result;
                        }
                        else
                        {
                            _splitPaymentsViewModel.TenderTypeObject.ExchangeValue = 1;
                        }

                        // Tenders sharing a currency share a single due entry, which takes the
                        // exchange value of the first tender seen in that currency.
                        if (!_splitPaymentsViewModel.ListTotalDues
                            .Any(c => c.CurrencyCode == _currencyCode))
                        {

                            _splitPaymentsViewModel.ListTotalDues.Add(
                            new ListTotalDue
                            {
                                CurrencyCode = _currencyCode,
                                TotalDueLabel = "Due :",
                                TotalDueText = _currencyCode + " " + Math.Round(0D, 2).ToString(),
                                ExchangeValue = _splitPaymentsViewModel.TenderTypeObject.ExchangeValue
                            });
                        }

                        _splitPaymentsViewModel.TenderTypeObject.MethodName = tenderTypesEntities.Name;
                        // The label shows the account's currency when one was found; otherwise it
                        // shows the view model's currency code.
                        if (_currency != null && tenderTypesEntities.GLNumber != null && !string.IsNullOrEmpty(_currencyCode))
                        {
                            _splitPaymentsViewModel.TenderTypeObject.MethodDisplayName = tenderTypesEntities.Name + " (" + _currencyCode + ")";
                        }
                        else
                        {
                            _splitPaymentsViewModel.TenderTypeObject.MethodDisplayName = tenderTypesEntities.Name + " (" + _splitPaymentsViewModel._currencyCode + ")";
                        }

                        // Inactive tenders get no MethodAccount, so SetTenderTypeControlData
                        // copies none back into their entities.
                        if (!tenderTypesEntities.InActive)
                        {
                            _splitPaymentsViewModel.TenderTypeObject.MethodAccount = tenderTypesEntities.GLNumber;
                        }

                        _splitPaymentsViewModel.TenderTypeObject.MethodDisplayOrder = tenderTypesEntities.DisplayOrder;
                        _splitPaymentsViewModel.TenderTypeObject.IsCash = tenderTypesEntities.IsCash;
                        _splitPaymentsViewModel.TenderTypeObject.OnAccount = tenderTypesEntities.IsAccount;
                        _splitPaymentsViewModel.TenderTypeObject.IsEFTIntegration =
                            tenderTypesEntities.IsEFTIntegration;
                        _splitPaymentsViewModel.TenderTypeObject.IsFEFTIntegration =
                            tenderTypesEntities.IsFEFTIntegration;
                        _splitPaymentsViewModel.TenderTypeObject.IsMGAIntegration =
                            tenderTypesEntities.IsMGAIntegration;
                        _splitPaymentsViewModel.TenderTypeObject.IsCashGuardIntegration = tenderTypesEntities.IsCashGuardIntegration;
                        _splitPaymentsViewModel.TenderTypeObject.IsTextEditEnabled = true;
                        // Only tenders with IsCashGuardIntegration open the CashGuard settings
                        // dialog.
                        if (tenderTypesEntities.IsCashGuardIntegration)
                        {
                            _splitPaymentsViewModel.TenderTypeObject.EventCashGuardSettings += CashGuardSettingsEvent;
                        }
                        // Read-only forms attach no focus, amount or shortcut handlers, so nothing
                        // is auto-filled or recalculated by user input there.
                        if (_splitPaymentsViewModel.IsCanEdit)
                        {
                            _splitPaymentsViewModel.TenderTypeObject.MethodAmountChanged +=
                                MethodAmountChangedEvent;
                            _splitPaymentsViewModel.TenderTypeObject.MethodShortcutKeyPressed +=
                                MethodShortCutKeyPressedEvent;
                            _splitPaymentsViewModel.TenderTypeObject.MethodGotFocus += MethodGotFocusEvent;
                            _splitPaymentsViewModel.TenderTypeObject.GotFocus += TenderTypeObject_GotFocus;
                            _splitPaymentsViewModel.TenderTypeObject.LostFocus += TenderTypeObject_LostFocus;
                        }

                        _splitPaymentsViewModel.TenderTypeObject.ValueEnabled = _splitPaymentsViewModel.IsCanEdit;
                        // With a COD term selected, on-account tenders are disabled so nothing can
                        // be charged to account.
                        if (_splitPaymentsViewModel.IsCODTermSelected &&
                            _splitPaymentsViewModel.TenderTypeObject.OnAccount)
                        {
                            _splitPaymentsViewModel.TenderTypeObject.IsEnabled = false;
                        }

                        // One row definition is added per control and the control is placed in the
                        // next row.
                        TenderTypeUserControlGrid.RowDefinitions.Add(new System.Windows.Controls.RowDefinition());
                        System.Windows.Controls.Grid.SetRow(_splitPaymentsViewModel.TenderTypeObject, j++);
                        TenderTypeUserControlGrid.Children.Add(_splitPaymentsViewModel.TenderTypeObject);
                        _splitPaymentsViewModel.TenderTypeObject.SetFocus();

                        // Read-only, non-credit forms load saved split amounts after each control
                        // is added. By the final iteration, every control has been matched against
                        // the stored payments.
                        if (!_splitPaymentsViewModel.IsCanEdit && !_splitPaymentsViewModel.IsCredit)
                        {
                            GetInvoiceDocSplitPmt();
                        }
                    }
                }
                else
                {
                    // With no tender types configured, the grid shows the configuration message
                    // instead of controls.
                    AddTenderTypeLabelInfo();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                // If any step fails, partial controls are removed and replaced by the
                // configuration message before the error is shown.
                TenderTypeUserControlGrid.Children.Clear();
                AddTenderTypeLabelInfo();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Hides the on-screen keyboard whenever a tender loses focus.
        /// </summary>
        private void TenderTypeObject_LostFocus(object sender, RoutedEventArgs e)
        {
            Keyboard.Visibility = System.Windows.Visibility.Collapsed;
            Keyboard.Height = CommonFunction.KeyboardHeight(false);
        }

        /// <summary>
        /// The keyboard is shown only when the POS touchscreen system setting is on. Focus also
        /// records this tender's account and name on SelectedTenderType, when one exists.
        /// </summary>
        private void TenderTypeObject_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }

            TenderType TenderTypeObject = new TenderType(true);
            TenderTypeObject = (TenderType)((FrameworkElement)sender).DataContext;

            // Set selected tender type so that charge will be applied on selected tender type. 
            if (_splitPaymentsViewModel.SelectedTenderType != null)
            {
                _splitPaymentsViewModel.SelectedTenderType.MethodAccount = TenderTypeObject.MethodAccount;
                _splitPaymentsViewModel.SelectedTenderType.Name = TenderTypeObject.MethodName;
            }
        }

        /// <summary>
        /// When User not selected any TenderType
        /// </summary>
        private void AddTenderTypeLabelInfo()
        {
            // Builds a centred bold label holding the configured message, placed in a fixed-height
            // white panel.
            var lblEInformation = new Label
            {
                Content = SystemVariables.TenderTypeConfigurationLabel,
                HorizontalAlignment = HorizontalAlignment.Center,
                Margin = new Thickness(00, 40, 00, 00),
                FontFamily = new System.Windows.Media.FontFamily("Segoe UI"),
                FontWeight = FontWeights.Bold
            };

            StackPanel stackPanel = new StackPanel();
            stackPanel.Height = 100;
            stackPanel.Background = System.Windows.Media.Brushes.White;
            stackPanel.Orientation = Orientation.Vertical;
            stackPanel.Children.Add(lblEInformation);

            TenderTypeUserControlGrid.Children.Add(stackPanel);
        }

        /// <summary>
        /// Loads saved split payments into matching controls by exact name, storing absolute
        /// amounts (for example -25 becomes 25) and their references. Each saved payment loops over
        /// every control and resets ValueEnabled from IsCanEdit. It returns early when there are no
        /// saved payments.
        /// </summary>
        private void GetInvoiceDocSplitPmt()
        {
            if (_splitPaymentsViewModel.InvoiceDocSplitPaymentEntities == null ||
                _splitPaymentsViewModel.InvoiceDocSplitPaymentEntities.Count == 0) return;
            foreach (var item in _splitPaymentsViewModel.InvoiceDocSplitPaymentEntities)
            {
                foreach (var UserControl in TenderTypeUserControlGrid.Children)
                {
                    var tenderType = (TenderType)(Control)UserControl;
                    if (string.Compare(tenderType.MethodName, item.PaymentTypeName) == 0)
                    {
                        decimal amount = item.Total;
                        tenderType.MethodAmount = (amount < 0) ? amount * -1 : amount;
                        tenderType.Reference = item.Reference;
                    }
                    tenderType.ValueEnabled = _splitPaymentsViewModel.IsCanEdit;
                }
            }
        }

        /// <summary>
        /// On confirmation, CashAmount is rebuilt from home-currency cash tenders only, so foreign
        /// cash is not counted. Control values are copied into the entities whether or not the
        /// click confirmed.
        /// </summary>
        private void PaymentPlanDepositViewModel_EventOkButtonClick(bool isOk, bool hideForm = false)
        {
            if (isOk)
            {
                _isOk = isOk;
                // Sum of cash tender methodes.

                _splitPaymentsViewModel.CashAmount = 0M;

                foreach (object UC in TenderTypeUserControlGrid.Children)
                {
                    TenderType TenderUserControl = new TenderType(true);
                    TenderUserControl = (TenderType)UC;

                    if (TenderUserControl.IsCash && !TenderUserControl.IsForeign)
                    {
                        _splitPaymentsViewModel.CashAmount +=
                            (TenderUserControl.IsForeign)
                                ? TenderUserControl.MethodAmount * TenderUserControl.ExchangeValue
                                : TenderUserControl.MethodAmount;
                    }
                }
            }

            SetTenderTypeControlData();
        }

        /// <summary>
        /// Sets TenderType User Control Values
        /// </summary>
        public void SetTenderTypeControlData()
        {
            foreach (var t in TenderTypeUserControlGrid.Children)
            {
                if (t is TenderType)
                {
                    TenderType TenderUserControl = new TenderType(true);
                    TenderUserControl = (TenderType)t;

                    if (_splitPaymentsViewModel.TenderTypesEntities
                            .Where(c => c.Name == TenderUserControl.MethodName).Count() != 0)
                    {
                        if (_splitPaymentsViewModel.IsSOAndLBtoInvoice && TenderUserControl.OnAccount)
                        {
                            TenderUserControl.MethodAmount = Convert.ToDecimal(_splitPaymentsViewModel.TotalValue);
                        }

                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).MethodAccount =
                            TenderUserControl.MethodAccount;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).MethodAmount =
                            TenderUserControl.MethodAmount;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).MethodReference =
                            TenderUserControl.Reference;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).MethodDisplayOrder =
                            TenderUserControl.MethodDisplayOrder;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).OnAccount =
                            TenderUserControl.OnAccount;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).IsMannualTransection =
                            TenderUserControl.IsMTSelected;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).IsForeignTenderType =
                            TenderUserControl.IsForeign;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).MethodAmountF =
                            TenderUserControl.MethodAmount;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).ExchangeValue =
                            TenderUserControl.ExchangeValue;
                        _splitPaymentsViewModel.TenderTypesEntities
                            .FirstOrDefault(c => c.Name == TenderUserControl.MethodName).CurrencyCode = TenderUserControl.Currency;
                    }
                }
            }
        }

        /// <summary>
        /// Activates when Customer Lookup or any other form, for showing total order value
        /// </summary>
        private decimal SplitPaymentsViewModel_EventOrderTotalNonAccountPayment()
        {
            decimal total = 0;
            foreach (Control control in TenderTypeUserControlGrid.Children)
            {
                if (control is TenderType)
                {
                    TenderType tenderType = new TenderType(true);
                    tenderType = (TenderType)control;

                    if (tenderType.MethodAmount != 0 && !tenderType.OnAccount)
                    {
                        if (tenderType.IsForeign)
                        {
                            if (_splitPaymentsViewModel.IsForeignCustomer && tenderType.MethodAmount != 0)
                            {
                                total += Math.Round ((tenderType.MethodAmount / _splitPaymentsViewModel.ExchangeRate) * tenderType.ExchangeValue,2);
                            }
                            else
                            {
                                total += Math.Round((tenderType.MethodAmount * tenderType.ExchangeValue),2);
                            }
                        }
                        else
                        {
                            if (_splitPaymentsViewModel.IsForeignCustomer && tenderType.MethodAmount != 0)
                            {
                                total += Math.Round((tenderType.MethodAmount / _splitPaymentsViewModel.ExchangeRate),2);
                            }
                            else
                            {
                                total += tenderType.MethodAmount;
                            }
                        }
                    }
                }
            }

            return total;
        }

        /// <summary>
        /// Activates when Customer Lookup or any other form, for showing total order value
        /// </summary>
        private decimal SplitPaymentsViewModel_EventOrderTotal()
        {
            decimal total = 0;
            foreach (object control in TenderTypeUserControlGrid.Children)
            {
                if (control is TenderType)
                {
                    TenderType tenderType = new TenderType(true);
                    tenderType = (TenderType) control;

                    if (tenderType.IsForeign)
                    {
                        if (_splitPaymentsViewModel.IsForeignCustomer && tenderType.MethodAmount != 0)
                        {
                            total += Math.Round((tenderType.MethodAmount / _splitPaymentsViewModel.ExchangeRate) * tenderType.ExchangeValue,2);
                        }
                        else
                        {
                            total += Math.Round((tenderType.MethodAmount * tenderType.ExchangeValue),2);
                        }
                    }
                    else
                    {
                        if (_splitPaymentsViewModel.IsForeignCustomer && tenderType.MethodAmount != 0)
                        {
                            total += Math.Round((tenderType.MethodAmount / _splitPaymentsViewModel.ExchangeRate),2);
                        }
                        else
                        {
                            total += tenderType.MethodAmount;
                        }
                    }
                }
            }

            return total;
        }

        /// <summary>
        /// Window closing event, for LayBy DueBalance form cancel event
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // Focus moves to the first grid child before closing; this happens even when closing
            // is then skipped.
            if (TenderTypeUserControlGrid.Children.Count > 0)
            {
                TenderTypeUserControlGrid.Children[0].Focus();
            }

            if (!_splitPaymentsViewModel.IsLBtoInvoiceDueBalance)
            {
                //If form is LayBy Due Balance refresh cancel event don't close the window. There by don't call default OnClosing event 
                base.OnClosing(e);
            }
        }

        /// <summary>
        /// Opens the progress dialog as a topmost non-modal window on the application dispatcher
        /// and keeps it in _progressDialog for later updates.
        /// </summary>
        private void SplitPaymentsViewModel_EvenOpenProgressStatus()
        {
            System.Windows.Application.Current.Dispatcher.Invoke(new Action(() =>
            {
                _progressDialog = new ProgressDialog();
                _progressDialog.Topmost = true;
                _progressDialog.Show();

            }));
        }

        /// <summary>
        /// Opens the dialog first if none exists. When called off the dialog's thread, it re-queues
        /// itself on that dispatcher. On the dialog thread, a non-empty status updates the text and
        /// an empty one closes the dialog.
        /// </summary>
        private void SplitPaymentsViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (_progressDialog == null)
            {
                SplitPaymentsViewModel_EvenOpenProgressStatus();
            }

            if (_progressDialog.Dispatcher.CheckAccess())
            {
                if (!string.IsNullOrEmpty(progressDialog))
                {
                    _progressDialog.SetStaus(progressDialog);
                }
                else
                {
                    _progressDialog.Close();
                }
            }
            else
            {
                _progressDialog.Dispatcher.InvokeAsync(() =>
                {
                    SplitPaymentsViewModel_EventUpdateProgressStatus(progressDialog);
                });
            }

        }

        /// <summary>
        /// Opens the card window for the first EFT tender holding a positive amount, with document,
        /// refund flag and drawer passed in. It waits for the modal to close, then copies the EFT
        /// success flag and transaction back to the split-payment view model.
        /// </summary>
        private void SplitPaymentsViewModel_EventShowCreditCard()
        {
            CardDetailsViewModel creditCardViewModel = new CardDetailsViewModel();
            creditCardViewModel.DocNumber = _splitPaymentsViewModel._documentId;
            creditCardViewModel.IsRefund = _splitPaymentsViewModel.IsCredit;
            creditCardViewModel.PosDrawer = _splitPaymentsViewModel.posDrawer;
            creditCardViewModel.Amount = _splitPaymentsViewModel.TenderTypesEntities.Where(c => c.IsEFTIntegration &&
            c.MethodAmount > 0)
                    .FirstOrDefault().MethodAmount;
            System.Windows.Application.Current.Dispatcher.Invoke(new Action(() =>
            {
                CardDetails _window = new CardDetails(creditCardViewModel);
                _window.ShowDialog();
            }));
            _splitPaymentsViewModel._isSucessful = creditCardViewModel._isEFTSucessful;
            _splitPaymentsViewModel._eFTTransaction = creditCardViewModel.eFTTransaction;
        }

        /// <summary>
        /// Shows either the error or the success layout depending on isError. After the modal
        /// closes, the button the user chose is stored in ButtonClick for the view model to read.
        /// </summary>
        private void SplitPaymentsViewModel_EventOpenErrorDialog(string message, bool isError)
        {
            POSErrorDialogViewModel errorDialogViewModel = new POSErrorDialogViewModel();
            errorDialogViewModel.Message = message;
            errorDialogViewModel.DocNumber = _splitPaymentsViewModel._documentId;
            errorDialogViewModel.IsRefund = _splitPaymentsViewModel.IsCredit;
            errorDialogViewModel.IsErrorDigalog = isError ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
            errorDialogViewModel.IsSuccessDigalog = !isError ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
            System.Windows.Application.Current.Dispatcher.Invoke(new Action(() =>
            {
                POSErrorDialog _window = new POSErrorDialog(errorDialogViewModel);
                _window.ShowDialog();
                this._splitPaymentsViewModel.ButtonClick = errorDialogViewModel.Type;
            }));
        }

        /// <summary>
        /// Opens a nested split-payment window owned by this one and passes on the document id and
        /// drawer but no cash-guard helper. It returns the passed view model's success flag once
        /// that modal closes.
        /// </summary>
        private bool SplitPaymentsViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            System.Windows.Application.Current.Dispatcher.Invoke(new Action(() =>
            {
                SplitPaymentsPOS _window = new SplitPaymentsPOS(splitPaymentsViewModel, false, _splitPaymentsViewModel._documentId, _splitPaymentsViewModel.posDrawer);
                _window.Owner = this;
                _window.ShowDialog();
            }));

            return splitPaymentsViewModel._isSucessful;
        }

        /// <summary>
        /// Unsubscribing events, before close
        /// </summary>
        private void SplitPaymentsViewModel_EventCloseForm()
        {
            _splitPaymentsViewModel.EventAddTenderTypeUserControl -=
                PaymentPlanDepositViewModel_EventAddTenderTypeUserControl;
            _splitPaymentsViewModel.EventOkButtonClick -= PaymentPlanDepositViewModel_EventOkButtonClick;

            _splitPaymentsViewModel.EventOrderTotalNonAccountPayment -=
                SplitPaymentsViewModel_EventOrderTotalNonAccountPayment;
            _splitPaymentsViewModel.EventOrderTotal -= SplitPaymentsViewModel_EventOrderTotal;
            _splitPaymentsViewModel.EvenOpenProgressStatus -= SplitPaymentsViewModel_EvenOpenProgressStatus;
            _splitPaymentsViewModel.EventUpdateProgressStatus -= SplitPaymentsViewModel_EventUpdateProgressStatus;
            _splitPaymentsViewModel.EventShowCreditCard -= SplitPaymentsViewModel_EventShowCreditCard;
            _splitPaymentsViewModel.EventOpenErrorDialog -= SplitPaymentsViewModel_EventOpenErrorDialog;

            _splitPaymentsViewModel.EventCloseForm -= SplitPaymentsViewModel_EventCloseForm;
            // Outside the lay-by due-balance case, DialogResult is set from _isOk and the window
            // is closed.
            if (!_splitPaymentsViewModel.IsLBtoInvoiceDueBalance)
            {
                //If form is LayBy Due Balance dialog result (true) assigned with in the window.
                DialogResult = _isOk;

                Close();
            }
        }

        /// <summary>
        /// Passes the first cash-guard tender entity with a positive amount (or 0) to the settings
        /// dialog. The entity amount reflects controls only as of the last SetTenderTypeControlData
        /// call. The response handler is attached before the modal opens so it receives the
        /// outcome.
        /// </summary>
        protected void CashGuardSettingsEvent(object Sender, EventArgs e)
        {
            var cashTenderType = _splitPaymentsViewModel.TenderTypesEntities.Where(
                t => t.MethodAmount > 0 && t.IsCashGuardIntegration).FirstOrDefault();
            decimal amount = cashTenderType != null ? cashTenderType.MethodAmount : 0;
            var cashGuardSettings = new Views.PointOfSale.CashGuardSettings(_splitPaymentsViewModel.cashGuardHelper, _splitPaymentsViewModel._documentNo, amount);
            cashGuardSettings.eventCashGuardSettingsResponse += CashGuardSettings_eventCashGuardSettingsResponse;
            cashGuardSettings.ShowDialog();
        }

        /// <summary>
        /// A null response changes nothing. Otherwise a payout clears cash-guard tender amounts,
        /// and the error log is shown when present or cleared and hidden when empty.
        /// </summary>
        private void CashGuardSettings_eventCashGuardSettingsResponse(Entities.ControlPanel.CashGuardSplitPaymentSettings cashGuardSplitPaymentSettings)
        {
            if (cashGuardSplitPaymentSettings != null)
            {
                if (cashGuardSplitPaymentSettings.IsPayout)
                {
                    // This code is to set default cash Amount to 0 incase of payout. 
                    // In case of payout user will have to select cash amount by cash register.
                    foreach (object i in TenderTypeUserControlGrid.Children)
                    {
                        TenderType TenderTypeObject = new TenderType(true);
                        TenderTypeObject = (TenderType)i;
                        if (TenderTypeObject.IsCashGuardIntegration)
                        {
                            TenderTypeObject.MethodAmount = 0;
                        }
                    }
                }

                if (!string.IsNullOrEmpty(cashGuardSplitPaymentSettings.ErrorLog))
                {
                    _splitPaymentsViewModel.CashGuardErrorLog = cashGuardSplitPaymentSettings.ErrorLog;
                    _splitPaymentsViewModel.IsCGLogEnable = true;
                }
                else
                {
                    _splitPaymentsViewModel.CashGuardErrorLog = string.Empty;
                    _splitPaymentsViewModel.IsCGLogEnable = false;
                }
            }
        }
        #endregion ViewModel Event
    }
}
