/*
 * Shows one TenderType entry control per tender type held by the SplitPaymentsViewModel, stacked
 * one per row in TenderTypeUserControlGrid, and keeps the amount tendered in step with the order
 * value. Each control holds its amount in its own currency, and multiplying by its ExchangeValue
 * gives the home currency; for a foreign customer the order value is converted the same way, as
 * OrderValue times ExchangeRate. The view model drives the window through events: it asks for the
 * controls to be built, asks for tendered totals, pushes CashGuard amounts in and reports the OK
 * or cancel choice. Focus, shortcut-key and amount-change handlers on the controls pre-fill the
 * remaining balance and call GoodToGo, which recomputes change, the amount due per currency and
 * whether OK is allowed. On OK, the control values are written back into the view model's
 * TenderTypesEntities before the window closes with a DialogResult taken from _isOk.
 */
using Palladium.CustomControls;
using Palladium.ViewModels;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using MessageBox = System.Windows.MessageBox;
using System.Windows.Threading;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using Palladium.Common.Enums;
using Palladium.Views.PointOfSale;
using System.Windows.Input;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SplitPayments.xaml
    /// </summary>
    public partial class SplitPayments : ViewBase
    {
        private delegate void ShortStringParameterDelegate(TenderTypesEntity item);

        private TenderType TenderTypeObject = new TenderType(false);
        /// <summary>
        /// Becomes true only when the OK event arrives with isOk true; the OK handler copies it to
        /// the view model's _isSucessful, and OnClosing turns it into the DialogResult.
        /// </summary>
        private bool _isOk;
        /// <summary>
        /// The same view model is also the DataContext, so bindings in the XAML and this
        /// code-behind share its state.
        /// </summary>
        private SplitPaymentsViewModel _splitPaymentsViewModel;

        public SplitPayments(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            this.InitializeComponent();

            this._splitPaymentsViewModel = splitPaymentsViewModel;
            this.DataContext = this._splitPaymentsViewModel;
            // All view model events are subscribed before DisplayTenderTypeUserControl is called,
            // so whatever that call raises already reaches these handlers.
            this._splitPaymentsViewModel.EventAddTenderTypeUserControl += PaymentPlanDepositViewModel_EventAddTenderTypeUserControl;
            this._splitPaymentsViewModel.EventOkButtonClick += PaymentPlanDepositViewModel_EventOkButtonClick;
            this._splitPaymentsViewModel.EventOrderTotalNonAccountPayment += SplitPaymentsViewModel_EventOrderTotalNonAccountPayment;
            this._splitPaymentsViewModel.EventOrderTotal += SplitPaymentsViewModel_EventOrderTotal;

            this._splitPaymentsViewModel.DisplayTenderTypeUserControl();
            // The OK button starts disabled here; GoodToGo only ever changes the view model's
            // IsOkButtonEnabled, not this control directly.
            this.btnOk.IsEnabled = false;
            // The CashGuard amount handler is attached before CashGuard is initialised, so amounts
            // reported through EventSetCashGuardAmount from then on are written into the matching
            // control.
            _splitPaymentsViewModel.EventSetCashGuardAmount += _splitPaymentsViewModel_EventSetCashGuardAmount;

            _splitPaymentsViewModel.InitializeCashGuardFunction("", null);
        }

        /// <summary>
        /// Method GotFocusEvent, use to process focus on tender type control event
        /// </summary>
        /// <param name="Sender"></param>
        /// <param name="e"></param>
        protected void MethodGotFocusEvent(object Sender, EventArgs e)
        {
            // CashGuard error display and AllocatedValue are reset on every focus change, because
            // AllocatedValue is rebuilt below from all the controls' amounts.
            this._splitPaymentsViewModel.CashGuardErrorLog = string.Empty;
            this._splitPaymentsViewModel.IsCGLogEnable = false;
            this._splitPaymentsViewModel.AllocatedValue = new Decimal(0);

            TenderType tenderType = new TenderType(false);
            // The control comes from the sender's DataContext, so the sender must expose a
            // TenderType as its DataContext or the cast throws.
            tenderType = (TenderType)((FrameworkElement)Sender).DataContext;
            // Focusing the control in the first grid row, matched by MethodName, leaves everything
            // unchanged: no pre-fill and no change to the CashGuard status grid.
            if (this.TenderTypeUserControlGrid.Children.Count > 0)
            {
                TenderType tenderTypeChild = (TenderType)this.TenderTypeUserControlGrid.Children[0];
                if (tenderType.MethodName == tenderTypeChild.MethodName)
                {
                    return;
                }
            }

            // For refund transactions the rest of the handler is skipped, so refunds get no
            // automatic pre-fill and no CashGuard enabling here.
            if (this._splitPaymentsViewModel._splitPaymentTransactionType != ARSalesType.Refund)
            {
                // AllocatedValue becomes the home-currency total of every control, the focused one
                // included; a foreign amount is converted and rounded, e.g. 10.00 at ExchangeValue
                // 1.5 adds 15.00.
                foreach (object obj in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
                {
                    TenderType childTenderType = new TenderType(false);
                    childTenderType = (TenderType)obj;
                    if (!childTenderType.IsForeign)
                    {
                        this._splitPaymentsViewModel.AllocatedValue = this._splitPaymentsViewModel.AllocatedValue + childTenderType.MethodAmount;
                    }
                    else
                    {
                        this._splitPaymentsViewModel.AllocatedValue = this._splitPaymentsViewModel.AllocatedValue + Math.Round(childTenderType.MethodAmount * childTenderType.ExchangeValue, 2);
                    }
                }

                // The order value is put into the same currency as AllocatedValue: for a foreign
                // customer OrderValue times ExchangeRate, rounded to 2 places, e.g. 40.00 at rate
                // 2.5 gives 100.00.
                decimal OrderValue = this._splitPaymentsViewModel.IsForeignCustomer ? Math.Round(this._splitPaymentsViewModel.OrderValue * this._splitPaymentsViewModel.ExchangeRate, 2) : this._splitPaymentsViewModel.OrderValue;

                // This branch needs a positive order value and something already allocated; a
                // first focus on an empty form therefore goes to the other branch.
                if (OrderValue > Decimal.Zero && this._splitPaymentsViewModel.AllocatedValue != Decimal.Zero)
                {
                    // Only an empty control is pre-filled, and only while the order is not fully
                    // covered, e.g. order 100.00 with 60.00 allocated leaves 40.00 for the focused
                    // control.
                    if (tenderType.MethodAmount == Decimal.Zero && this._splitPaymentsViewModel.AllocatedValue < OrderValue)
                    {
                        // Lay-by payments fill up to RemainingPaymentValue instead of the order
                        // value, and only when that difference is positive.
                        if (this._splitPaymentsViewModel.IsLayBy)
                        {
                            if (this._splitPaymentsViewModel.RemainingPaymentValue - this._splitPaymentsViewModel.AllocatedValue > Decimal.Zero)
                            {
                                tenderType.MethodAmount = this._splitPaymentsViewModel.RemainingPaymentValue - this._splitPaymentsViewModel.AllocatedValue;
                            }
                        }
                        else if(!tenderType.IsCashGuardIntegration)
                        {
                            tenderType.MethodAmount = OrderValue - this._splitPaymentsViewModel.AllocatedValue;
                        }

                        // The pre-filled home-currency amount is turned back into the tender's own
                        // currency, e.g. 40.00 at ExchangeValue 2 becomes 20.00.
                        if (tenderType.IsForeign && tenderType.MethodAmount != Decimal.Zero)
                        {
                            tenderType.MethodAmount = Math.Round(tenderType.MethodAmount / tenderType.ExchangeValue, 2);
                        }
                    }
                }
                else
                {
                    // Reached when the order value is zero or negative, or nothing is allocated
                    // yet; e.g. order -50.00 with 0.00 allocated pre-fills -50.00, while a
                    // positive order with nothing allocated pre-fills nothing.
                    if (tenderType.MethodAmount == Decimal.Zero && this._splitPaymentsViewModel.AllocatedValue > OrderValue)
                    {
                        tenderType.MethodAmount = OrderValue - this._splitPaymentsViewModel.AllocatedValue;
                    }

                    if (tenderType.IsForeign && tenderType.MethodAmount != Decimal.Zero)
                    {
                        tenderType.MethodAmount = Math.Round(tenderType.MethodAmount / tenderType.ExchangeValue, 2);
                    }
                }

                // A focused CashGuard tender shows the status grid with the helper's current mode
                // and status; its amount is typed only during returns or refunds.
                if (tenderType.IsCashGuardIntegration)
                {
                    this._splitPaymentsViewModel.IsCGStatusGridEnable = true;
                    this._splitPaymentsViewModel.CGMode = _splitPaymentsViewModel.cashGuardHelper.CGMode;
                    this._splitPaymentsViewModel.CGStatus = _splitPaymentsViewModel.cashGuardHelper.CGStatus;
                    tenderType.IsCGBtnEnable = true;
                    if (this._splitPaymentsViewModel.IsProcessReturn || this._splitPaymentsViewModel.IsRefundProcess)
                    {
                        tenderType.IsTextEditEnabled = true;
                    }
                    else
                    {
                        tenderType.IsTextEditEnabled = false;
                    }
                }
                else
                {
                    // Any other tender hides the CashGuard status grid and lets the amount be
                    // typed.
                    this._splitPaymentsViewModel.IsCGStatusGridEnable = false;
                    tenderType.IsCGBtnEnable = false;
                    tenderType.IsTextEditEnabled = true;
                }
            }
        }

        /// <summary>
        /// Method MethodAmountChangedEvent, use to handle MethodAmountChanged event
        /// </summary>
        /// <param name="Sender"></param>
        /// <param name="e"></param>
        protected void MethodAmountChangedEvent(object Sender, EventArgs e)
        {
            // Every amount edit recomputes change, due amounts and the OK state from all controls.
            this.GoodToGo();
        }

        /// <summary>
        /// Method MethodShortCutKeyPressedEvent, use to handle MethodShortcutKeyPressed event
        /// </summary>
        /// <param name="Sender"></param>
        /// <param name="e"></param>
        protected void MethodShortCutKeyPressedEvent(object Sender, KeyEventArgs e)
        {
            TenderType tenderTypeCurrentFocus = new TenderType(false);
            var vrTenderTypeCurrentFocus = tenderTypeCurrentFocus = (TenderType)null;
            decimal _OrderTotal = new Decimal(0);
            // One pass finds the control whose MethodShortcutKey equals the key's name ("F1", "F2"
            // … as assigned when the controls are built) and sums all amounts in home currency,
            // here without rounding each foreign amount.
            foreach (object obj in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
            {
                TenderType childTenderType = new TenderType(false);
                childTenderType = (TenderType)obj;

                if (e.Key.ToString() == childTenderType.MethodShortcutKey)
                {
                    vrTenderTypeCurrentFocus = childTenderType;
                }

                if (!childTenderType.IsForeign)
                {
                    _OrderTotal = _OrderTotal + childTenderType.MethodAmount;
                }
                else
                {
                    _OrderTotal = _OrderTotal + childTenderType.MethodAmount * childTenderType.ExchangeValue;
                }
            }

            // Keys that match no control are ignored.
            if (vrTenderTypeCurrentFocus == null)
            {
                return;
            }

            var _OrderValue = this._splitPaymentsViewModel.IsForeignCustomer ? Math.Round(this._splitPaymentsViewModel.OrderValue * this._splitPaymentsViewModel.ExchangeRate, 2) : this._splitPaymentsViewModel.OrderValue;

            // While the order is not fully covered the key toggles the control: an empty one takes
            // the balance, e.g. order 100.00 with 30.00 tendered gives 70.00, and a non-empty one
            // is cleared to zero. When fully covered the amount is left as it is.
            if (_OrderValue != _OrderTotal && _OrderValue > _OrderTotal)
            {
                vrTenderTypeCurrentFocus.MethodAmount = vrTenderTypeCurrentFocus.MethodAmount == Decimal.Zero ? _OrderValue - _OrderTotal : Decimal.Zero;
                if (vrTenderTypeCurrentFocus.MethodAmount != Decimal.Zero && vrTenderTypeCurrentFocus.IsForeign)
                {
                    // A foreign tender receives the balance in its own currency, rounded to 2
                    // places.
                    vrTenderTypeCurrentFocus.MethodAmount = Math.Round(vrTenderTypeCurrentFocus.MethodAmount / vrTenderTypeCurrentFocus.ExchangeValue, 2);
                }
            }

            vrTenderTypeCurrentFocus.Focus();

            // The selected tender type mirrors the chosen control's account and name, as the
            // GotFocus handler also does.
            if (this._splitPaymentsViewModel.SelectedTenderType != null)
            {
                this._splitPaymentsViewModel.SelectedTenderType.MethodAccount = vrTenderTypeCurrentFocus.MethodAccount;
                this._splitPaymentsViewModel.SelectedTenderType.Name = vrTenderTypeCurrentFocus.MethodName;
            }
        }

        /// <summary>
        /// Recomputes the tendered total and the status derived from it; any exception is shown in
        /// an error dialog and the status keeps its previous values.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                decimal txtTenderVal = new Decimal(0);
                // The status updates sit inside the loop, so they are redone with the running sum
                // after each child; after the last child they reflect the full total, and with no
                // children nothing is updated.
                foreach (object obj in (UIElementCollection)this.TenderTypeUserControlGrid.Children)                
                {
                    if (obj is TenderType)
                    {
                        TenderType childTenderType = new TenderType(false);
                        childTenderType = (TenderType)obj;

                        if (!childTenderType.IsForeign)
                        {
                            txtTenderVal += childTenderType.MethodAmount;
                        }
                        else
                        {
                            txtTenderVal += childTenderType.MethodAmount * childTenderType.ExchangeValue;
                        }
                    }

                    decimal lastValue = new Decimal(0);
                    // foottValue is the amount to cover, in home currency, converted for a foreign
                    // customer as elsewhere in this class.
                    decimal foottValue = this._splitPaymentsViewModel.IsForeignCustomer ? Math.Round(this._splitPaymentsViewModel.OrderValue * this._splitPaymentsViewModel.ExchangeRate, 2) : this._splitPaymentsViewModel.OrderValue;
                    // ChangeAmount is negative while the order is short, e.g. 80.00 tendered
                    // against 100.00 gives -20.00.
                    this._splitPaymentsViewModel.ChangeAmount = txtTenderVal - foottValue;
                    lastValue = foottValue - txtTenderVal;
                    // When fully or over-tendered the outstanding amount is clamped to zero and
                    // the due list is hidden.
                    if (lastValue <= 0)
                    {
                        this._splitPaymentsViewModel.IsDisplayListTotalDue = false;
                        lastValue = new Decimal(0);
                    }
                    else
                    {
                        this._splitPaymentsViewModel.IsDisplayListTotalDue = true;
                        // Each currency's due line shows the outstanding home amount in that
                        // currency, e.g. 30.00 outstanding at ExchangeValue 1.5 displays 20.00
                        // after the currency code.
                        foreach (ListTotalDue item in this._splitPaymentsViewModel.ListTotalDues)
                        {
                            item.TotalDueText = item.CurrencyCode + " " + (lastValue / item.ExchangeValue).ToString("#,##0.00");
                        }
                    }

                    this._splitPaymentsViewModel.ChangeLabelText = "Change (" + SystemVariables.PL_HomeCurrencyCode + "):";
                    this._splitPaymentsViewModel.ChangeLabelValue = this._splitPaymentsViewModel.ChangeAmount.ToString("#,##0.00");

                    // The change grid is shown only for an over-tendered order, not for an exact
                    // one.
                    this._splitPaymentsViewModel.IsChangeGridVisible = txtTenderVal > foottValue;

                    if (this._splitPaymentsViewModel._splitPaymentTransactionType == ARSalesType.Refund)
                    {
                        // For a refund OK is enabled only while anything positive is
                        // tendered.
                        this._splitPaymentsViewModel.IsOkButtonEnabled = txtTenderVal > 0;
                    }
                    else if (this._splitPaymentsViewModel.IsLayBy)
                    {
                        // A lay-by can be accepted once the tendered total reaches
                        // RemainingPaymentValue, even if it is less than the order value.
                        this._splitPaymentsViewModel.IsOkButtonEnabled = txtTenderVal >= this._splitPaymentsViewModel.RemainingPaymentValue;
                    }
                    else
                    {
                        // Any other sale needs at least the full order value, in home currency,
                        // before OK is enabled.
                        this._splitPaymentsViewModel.IsOkButtonEnabled = txtTenderVal >= foottValue;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rebuilds the grid from TenderTypesEntities: one control per entity, in list order, with
        /// currency, exchange value, amount and handlers set, then one GoodToGo pass for the
        /// initial status.
        /// </summary>
        public void PaymentPlanDepositViewModel_EventAddTenderTypeUserControl()
        {
            try
            {
                // Old controls and the due list are discarded so a rebuild never shows stale rows
                // or currencies.
                this.TenderTypeUserControlGrid.Children.Clear();
                int tenderButtonId = 0;
                int y = 0;
                this._splitPaymentsViewModel.ListTotalDues = new ObservableCollection<ListTotalDue>();

                if (this._splitPaymentsViewModel.TenderTypesEntities != null && this._splitPaymentsViewModel.TenderTypesEntities.Count > 0)
                {
                    this._splitPaymentsViewModel.WindowHeight = 480;
                    foreach (TenderTypesEntity listItem in this._splitPaymentsViewModel.TenderTypesEntities)
                    {
                        // Each control is created through the view model's TenderTypeObject
                        // property, which therefore refers to the last control built once the loop
                        // ends.
                        this._splitPaymentsViewModel.TenderTypeObject = new TenderType(this._splitPaymentsViewModel.IsTouchscreen);
                        ++tenderButtonId;
                        // Shortcut keys follow list order, so the third tender type gets "F3"; the
                        // shortcut handler matches them against the pressed key's name.
                        this._splitPaymentsViewModel.TenderTypeObject.MethodShortcutKey = "F" + tenderButtonId;
                        bool IsForeign = false;
                        string currency = this._splitPaymentsViewModel._currencyCode;
                        // The GL account's currency is fetched for every entity and waited on
                        // synchronously through Result.
                        var accountCurrency = (this._splitPaymentsViewModel.GetAccountCurrency(listItem.GLNumber)).Result;
                        // The view model's currency is the default; with a GL number the account's
                        // currency is used when one was found. The tender counts as foreign
                        // whenever that currency differs from the home currency code.
                        if (!String.IsNullOrEmpty(listItem.GLNumber))
                        {
                            currency = accountCurrency != null ? accountCurrency.CurrencyCode : this._splitPaymentsViewModel._currencyCode;
                        }
                        IsForeign = String.Compare(currency, SystemVariables.PL_HomeCurrencyCode) != 0;
                        this._splitPaymentsViewModel.TenderTypeObject.IsForeign = IsForeign;
                        this._splitPaymentsViewModel.TenderTypeObject.Currency = currency;
                        if (IsForeign)
                        {
                            // Foreign tenders get their rate from the view model; home-currency
                            // tenders use 1 so the conversions elsewhere leave their amounts
                            // unchanged.
                            this._splitPaymentsViewModel.TenderTypeObject.ExchangeValue = (this._splitPaymentsViewModel.GetExchangeRate(currency)).Result;
                        }
                        else
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.ExchangeValue = Convert.ToDecimal(1);
                        }

                        // Only one due line is kept per currency, carrying the exchange value of
                        // the first tender seen in that currency.
                        if (!this._splitPaymentsViewModel.ListTotalDues.Any(c => c.CurrencyCode == currency))
                        {
                            this._splitPaymentsViewModel.ListTotalDues.Add(new ListTotalDue
                            {
                                CurrencyCode = currency,
                                TotalDueLabel = "Due :",
                                TotalDueText = currency + " " + Math.Round(0d, 2).ToString(),
                                ExchangeValue = this._splitPaymentsViewModel.TenderTypeObject.ExchangeValue
                            });
                        }

                        this._splitPaymentsViewModel.TenderTypeObject.MethodName = listItem.Name;
                        // The display name shows the account's currency when one was found,
                        // otherwise the view model's currency.
                        if (accountCurrency != null && listItem.GLNumber != null && !String.IsNullOrEmpty(currency))
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.MethodDisplayName = listItem.Name +
                                        " (" + currency +
                                        ")";
                        }
                        else
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.MethodDisplayName = listItem.Name +
                                        " (" + _splitPaymentsViewModel._currencyCode +
                                        ")";
                        }


                        // Inactive entities keep no account number on their control.
                        if (!listItem.InActive)
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.MethodAccount = listItem.GLNumber;
                        }

                        this._splitPaymentsViewModel.TenderTypeObject.IsCash = listItem.IsCash;
                        this._splitPaymentsViewModel.TenderTypeObject.MethodDisplayOrder = listItem.DisplayOrder;
                        this._splitPaymentsViewModel.TenderTypeObject.OnAccount = listItem.IsAccount;

                        // A stored foreign amount is used only when it is non-zero and the
                        // entity's currency differs from the view model's; otherwise the home
                        // amount is used.
                        if (listItem.MethodAmountF != Decimal.Zero)
                        {
                            if (String.Compare(listItem.CurrencyCode, this._splitPaymentsViewModel._currencyCode) != 0)
                            {
                                this._splitPaymentsViewModel.TenderTypeObject.MethodAmount = listItem.MethodAmountF;
                            }
                            else
                            {
                                this._splitPaymentsViewModel.TenderTypeObject.MethodAmount = listItem.MethodAmount;
                            }
                        }
                        else
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.MethodAmount = listItem.MethodAmount;
                        }

                        this._splitPaymentsViewModel.TenderTypeObject.IsEFTIntegration = listItem.IsEFTIntegration;
                        this._splitPaymentsViewModel.TenderTypeObject.IsCashGuardIntegration = listItem.IsCashGuardIntegration;
                        this._splitPaymentsViewModel.IsCGStatusGridEnable = false;
                        this._splitPaymentsViewModel.TenderTypeObject.IsTextEditEnabled = true;

                        // Only CashGuard tenders can open the CashGuard settings dialog.
                        if (listItem.IsCashGuardIntegration)
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.EventCashGuardSettings += CashGuardSettingsEvent;
                        }

                        // Focus, shortcut and amount-change handling exist only for editable
                        // views; a read-only view is evaluated once by the GoodToGo call after the
                        // loop.
                        if (this._splitPaymentsViewModel.IsCanEdit)
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.MethodAmountChanged += MethodAmountChangedEvent;
                            this._splitPaymentsViewModel.TenderTypeObject.MethodShortcutKeyPressed += MethodShortCutKeyPressedEvent;
                            this._splitPaymentsViewModel.TenderTypeObject.MethodGotFocus += MethodGotFocusEvent;
                            this._splitPaymentsViewModel.TenderTypeObject.GotFocus += new RoutedEventHandler(this.TenderTypeObject_GotFocus);
                            this._splitPaymentsViewModel.TenderTypeObject.LostFocus += new RoutedEventHandler(this.TenderTypeObject_LostFocus);
                        }

                        this._splitPaymentsViewModel.TenderTypeObject.ValueEnabled = this._splitPaymentsViewModel.IsCanEdit;

                        // With a COD term selected, on-account tenders are shown but disabled.
                        if (this._splitPaymentsViewModel.IsCODTermSelected && this._splitPaymentsViewModel.TenderTypeObject.OnAccount)
                        {
                            this._splitPaymentsViewModel.TenderTypeObject.IsEnabled = false;
                        }

                        // Each control gets a new row, numbered by y in creation order.
                        this.TenderTypeUserControlGrid.RowDefinitions.Add(new RowDefinition());
                        Grid.SetRow((UIElement)this._splitPaymentsViewModel.TenderTypeObject, y++);
                        this.TenderTypeUserControlGrid.Children.Add((UIElement)this._splitPaymentsViewModel.TenderTypeObject);

                        // Read-only, non-credit views load the saved split payments; this runs
                        // after every added control, so each call refreshes all controls built so
                        // far.
                        if (!this._splitPaymentsViewModel.IsCanEdit && !this._splitPaymentsViewModel.IsCredit)
                        {
                            GetInvoiceDocSplitPmt();
                        }
                    }
                }
                else
                {
                    // With no tender types configured, a message label takes the place of the
                    // controls.
                    AddTenderTypeLabelInfo();
                }

                this.GoodToGo();
            }
            catch (Exception ex)
            {
                // A failure while building leaves no partial rows: the grid is cleared and the
                // configuration message shown before the error dialog.
                this.TenderTypeUserControlGrid.Children.Clear();
                AddTenderTypeLabelInfo();
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void TenderTypeObject_LostFocus(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// Keeps the selected tender type's account and name in step with the control that took
        /// keyboard focus.
        /// </summary>
        private void TenderTypeObject_GotFocus(object sender, RoutedEventArgs e)
        {
            TenderType tenderType = new TenderType(true);
            tenderType = (TenderType)((FrameworkElement)sender).DataContext;
            if (this._splitPaymentsViewModel.SelectedTenderType != null)
            {
                this._splitPaymentsViewModel.SelectedTenderType.MethodAccount = tenderType.MethodAccount;
                this._splitPaymentsViewModel.SelectedTenderType.Name = tenderType.MethodName;
            }
        }

        /// <summary>
        /// Builds the white message panel shown when there are no tender types or building the
        /// controls failed; its text comes from SystemVariables.TenderTypeConfigurationLabel.
        /// </summary>
        private void AddTenderTypeLabelInfo()
        {
            Label label1 = new Label();
            label1.Content = (object)SystemVariables.TenderTypeConfigurationLabel;
            label1.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
            label1.Margin = new System.Windows.Thickness(0.0, 40.0, 0.0, 0.0);
            label1.FontFamily = new FontFamily("Segoe UI");
            label1.FontSize = 9.75;
            label1.FontWeight = FontWeights.Bold;
            StackPanel stackPanel1 = new StackPanel();
            stackPanel1.Height = 100.0;
            stackPanel1.Background = (System.Windows.Media.Brush)System.Windows.Media.Brushes.White;
            stackPanel1.Orientation = System.Windows.Controls.Orientation.Vertical;
            stackPanel1.Children.Add((UIElement)label1);
            this.TenderTypeUserControlGrid.Children.Add((UIElement)stackPanel1);
        }

        /// <summary>
        /// Copies saved invoice split payments into controls with the same MethodName, using the
        /// foreign total for foreign entries and flipping negatives, e.g. -25.00 shows as 25.00;
        /// every control's ValueEnabled is reset on each pass.
        /// </summary>
        private void GetInvoiceDocSplitPmt()
        {
            if (this._splitPaymentsViewModel.InvoiceDocSplitPaymentEntities == null || this._splitPaymentsViewModel.InvoiceDocSplitPaymentEntities.Count == 0)
                return;
            foreach (InvoiceDocSplitPmtEntity paymentsEntity in this._splitPaymentsViewModel.InvoiceDocSplitPaymentEntities)
            {
                foreach (UIElement uiElement in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
                {
                    if (String.Compare(((TenderType)uiElement).MethodName, paymentsEntity.PaymentTypeName) == 0)
                    {
                        decimal num = paymentsEntity.IsForeign ? paymentsEntity.TotalF : paymentsEntity.Total;
                        ((TenderType)uiElement).MethodAmount = num < Decimal.Zero ? num * Decimal.MinusOne : num;
                        ((TenderType)uiElement).Reference = paymentsEntity.Reference;
                    }
                    ((TenderType)uiElement).ValueEnabled = this._splitPaymentsViewModel.IsCanEdit;
                }
            }
        }

        private void _splitPaymentsViewModel_EventSetCashGuardAmount(TenderTypesEntity item)
        {
            UpdateCashGuardAmount(item);
        }

        /// <summary>
        /// Writes a CashGuard-reported amount into the control with the same name as an absolute
        /// value; a null item is ignored.
        /// </summary>
        private void UpdateCashGuardAmount(TenderTypesEntity item)
        {
            if (item == null)
                return;

            // Dispatcher.Invoke runs the update on the window's UI thread and waits for it, so the
            // grid is touched there whichever thread raised the event.
            this.Dispatcher.Invoke((Action)(() =>
            {
                foreach (UIElement uiElement in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
                {
                    decimal num = item.MethodAmount;
                    if (String.Compare((uiElement as TenderType).MethodName, item.Name) == 0)
                    {
                        (uiElement as TenderType).MethodAmount = num < Decimal.Zero ? num * Decimal.MinusOne : num;
                    }
                    (uiElement as TenderType).ValueEnabled = this._splitPaymentsViewModel.IsCanEdit;
                }
            }));
        }

        /// <summary>
        /// Method EventOkButtonClick, use to handle the OK button event of the Split Payments view model
        /// </summary>
        /// <param name="isOk"></param>
        private void PaymentPlanDepositViewModel_EventOkButtonClick(bool isOk, bool isHide = false)
        {
            // OK records success, adds the first cash tender's amount in home currency to
            // CashAmount and saves the control values; cancel skips both, and either way the
            // window closes.
            if (isOk)
            {
                this._isOk = isOk;

                foreach (UIElement uiElement in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
                {
                    TenderType childTenderType = new TenderType(false);
                    childTenderType = (TenderType)uiElement;
                    if(childTenderType.IsCash)
                    {
                        this._splitPaymentsViewModel.CashAmount += childTenderType.IsForeign ? childTenderType.MethodAmount * childTenderType.ExchangeValue : childTenderType.MethodAmount;
                        // Only the first cash tender found is counted; later cash tenders are not
                        // added.
                        break;
                    }
                }

                this.SetTenderTypeControlData();
            }

            this._splitPaymentsViewModel._isSucessful = _isOk;
            this.Close();
        }

        /// <summary>
        /// Writes each control's values into the first entity whose Name equals the control's
        /// MethodName; controls without a matching entity are skipped.
        /// </summary>
        private void SetTenderTypeControlData()
        {
            foreach (UIElement uiElement in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
            {
                if (uiElement is TenderType)
                {
                    TenderType tenderType = new TenderType(false);
                    tenderType = (TenderType)uiElement;

                    if (this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).Count() != 0)
                    {
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().MethodAccount = tenderType.MethodAccount;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().MethodAmount = tenderType.MethodAmount;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().MethodReference = tenderType.Reference;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().MethodDisplayOrder = tenderType.MethodDisplayOrder;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().OnAccount = tenderType.OnAccount;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().IsForeignTenderType = tenderType.IsForeign;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().MethodAmountF = tenderType.MethodAmountF;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().ExchangeValue = tenderType.ExchangeValue;
                        this._splitPaymentsViewModel.TenderTypesEntities.Where(c => c.Name == tenderType.MethodName).FirstOrDefault().CurrencyCode = tenderType.Currency;
                    }
                }
            }
        }

        /// <summary>
        /// Method SplitPaymentsViewModel_EventOrderTotalNonAccountPayment, use to handle split payments view model order total event.
        /// </summary>        
        private decimal SplitPaymentsViewModel_EventOrderTotalNonAccountPayment()
        {
            // Returns the total of non-zero, non-account tenders in the order's currency: home
            // amounts are divided by ExchangeRate for a foreign customer, e.g. a tender of 10.00
            // at ExchangeValue 2 with rate 4 gives 5.00.
            decimal _OrderTotal = new Decimal(0);
            foreach (UIElement uiElement in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
            {
                if (uiElement is TenderType)
                {
                    TenderType childTenderType = new TenderType(false);
                    childTenderType = (TenderType)uiElement;
                    if (childTenderType.MethodAmount != Decimal.Zero && !childTenderType.OnAccount)
                    {
                        if (childTenderType.IsForeign)
                        {
                            if (this._splitPaymentsViewModel.IsForeignCustomer && childTenderType.MethodAmount != Decimal.Zero)
                            {
                                _OrderTotal += Math.Round((childTenderType.MethodAmount / this._splitPaymentsViewModel.ExchangeRate) * childTenderType.ExchangeValue, 2);
                            }
                            else
                            {
                                _OrderTotal += Math.Round(childTenderType.MethodAmount * childTenderType.ExchangeValue, 2);
                            }
                        }
                        else
                        {
                            _OrderTotal += this._splitPaymentsViewModel.IsForeignCustomer ? Math.Round(childTenderType.MethodAmount / this._splitPaymentsViewModel.ExchangeRate, 2) : childTenderType.MethodAmount;
                        }
                    }
                }
            }

            return _OrderTotal;
        }

        /// <summary>
        /// Method SplitPaymentsViewModel_EventOrderTotal, use to handle split payments view model order total event.
        /// </summary>        
        private decimal SplitPaymentsViewModel_EventOrderTotal()
        {
            // Same conversion as the non-account total, but every tender counts, on-account and
            // zero amounts included.
            decimal _OrderTotal = new Decimal(0);
            foreach (object obj in (UIElementCollection)this.TenderTypeUserControlGrid.Children)
            {
                if (obj is TenderType)
                {
                    TenderType childTenderType = new TenderType(false);
                    childTenderType = (TenderType)obj;
                    if (childTenderType.IsForeign)
                    {
                        if (this._splitPaymentsViewModel.IsForeignCustomer && childTenderType.MethodAmount != Decimal.Zero)
                        {
                            _OrderTotal += Math.Round((childTenderType.MethodAmount / this._splitPaymentsViewModel.ExchangeRate) * childTenderType.ExchangeValue, 2);
                        }
                        else
                        {
                            _OrderTotal += Math.Round(childTenderType.MethodAmount * childTenderType.ExchangeValue, 2);
                        }
                    }
                    else
                    {
                        _OrderTotal += this._splitPaymentsViewModel.IsForeignCustomer ? Math.Round(childTenderType.MethodAmount / this._splitPaymentsViewModel.ExchangeRate, 2) : childTenderType.MethodAmount;
                    }
                }
            }

            return _OrderTotal;
        }

        protected void CashGuardSettingsEvent(object Sender, EventArgs e)
        {
            // The amount passed to the dialog comes from the first CashGuard entity in
            // TenderTypesEntities with a positive MethodAmount, or 0 when there is none; values
            // typed into the controls reach those entities only through SetTenderTypeControlData.
            var cashGuardPaymentsEntity = this._splitPaymentsViewModel.TenderTypesEntities.Where(t => t.MethodAmount > 0 && t.IsCashGuardIntegration).FirstOrDefault();

            CashGuardSettings ppd = new CashGuardSettings(this._splitPaymentsViewModel.cashGuardHelper, this._splitPaymentsViewModel._documentNo, (cashGuardPaymentsEntity != null ? cashGuardPaymentsEntity.MethodAmount : 0));
            ppd.eventCashGuardSettingsResponse += CashGuardSettings_eventCashGuardSettingsResponse;
            // The CashGuard dialog is modal, and its result comes back through the response event
            // subscribed just above.
            ppd.ShowDialog();
        }

        private void CashGuardSettings_eventCashGuardSettingsResponse(CashGuardSplitPaymentSettings cashGuardSplitPaymentSettings)
        {
            // A null response changes nothing; a payout clears every CashGuard tender's amount,
            // and the error log is replaced or cleared on each response.
            if (cashGuardSplitPaymentSettings != null)
            {
                if (cashGuardSplitPaymentSettings.IsPayout)
                {
                    foreach (object c in this.TenderTypeUserControlGrid.Children)
                    {
                        TenderType tenderType = new TenderType(true);
                        tenderType = (TenderType)c;
                        if (tenderType.IsCashGuardIntegration)
                        {
                            tenderType.MethodAmount = 0;
                        }
                    }
                }

                if (!string.IsNullOrEmpty(cashGuardSplitPaymentSettings.ErrorLog))
                {
                    this._splitPaymentsViewModel.CashGuardErrorLog = cashGuardSplitPaymentSettings.ErrorLog;
                }
                else
                {
                    this._splitPaymentsViewModel.CashGuardErrorLog = string.Empty;
                }
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Focus moves to the first row before the base closing logic runs.
            if(this.TenderTypeUserControlGrid.Children.Count > 0)
            {
                this.TenderTypeUserControlGrid.Children[0].Focus();
            }

            base.OnClosing(e);
            // DialogResult is set from _isOk, so any close other than a confirmed OK reports
            // false.
            this.DialogResult = new bool?(this._isOk);
        }
    }
}
