/*
 * Hosts the payment plan deposit dialog, building one TenderType row per tender type the view
 * model supplies and keeping the entered amounts in step with the order value. The constructor
 * subscribes to the view model's events before asking it to display tender types, so the view
 * model can call back into the view to add, clear, total and validate the grid.
 * TenderTypeUserControlGrid's children are the only place the amounts are held; every total,
 * change figure and the OK state are recomputed by walking them. Focus, amount and shortcut-key
 * handlers are attached to rows only when the view model allows editing. The OK path copies the
 * CASH amount back to the view model and sets DialogResult before closing.
 */
#region NameSpaces

using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.AccountsReceivable;

#endregion

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for PaymentPlanDeposit.xaml
    /// </summary>
    public partial class PaymentPlanDeposit : ViewBase
    {
        #region Private Fields

        /// <summary>
        /// Supplied by the constructor; it is both the DataContext for bindings and the source of
        /// the events handled below.
        /// </summary>
        private PaymentPlanDepositViewModel _paymentPlanDepositViewModel;
        /// <summary>
        /// Compared with the upper-cased method name in the OK handler, so a tender type named
        /// "Cash" or "cash" also matches.
        /// </summary>
        private static string _methodNameCash = "CASH";

        #endregion


        #region Constructor

        #region public PaymentPlanDeposit(PaymentPlanDepositViewModel paymentPlanDepositViewModel)

        /// <summary>
        /// Constructor of the form
        /// </summary>
        /// <param name="paymentPlanDepositViewModel">PaymentPlanDepositViewModel</param>
        public PaymentPlanDeposit(PaymentPlanDepositViewModel paymentPlanDepositViewModel)
        {
            // Must run first, because the handlers below and the display call all work on
            // TenderTypeUserControlGrid, which exists only once the XAML is loaded.
            InitializeComponent();

            // Initialise the Components
            _paymentPlanDepositViewModel = paymentPlanDepositViewModel;
            DataContext = _paymentPlanDepositViewModel;

            //events
            _paymentPlanDepositViewModel.EventAddTenderTypeUserControl += PaymentPlanDepositViewModel_EventAddTenderTypeUserControl;
            _paymentPlanDepositViewModel.EventOkButtonClick += PaymentPlanDepositViewModel_EventOkButtonClick;
            _paymentPlanDepositViewModel.EventOrderTotalNonAccountPayment += PaymentPlanDepositViewModel_EventOrderTotalNonAccountPayment;
            _paymentPlanDepositViewModel.EventCallGoodToGOEvent += _paymentPlanDepositViewModel_EventCallGoodToGOEvent;
            // All handlers are attached before DisplayTenderTypeUserControl runs, so any of these
            // events the view model raises during that call reaches this view.
            _paymentPlanDepositViewModel.EventClearTenderTypeControl += _paymentPlanDepositViewModel_EventClearTenderTypeControl;

            // Display the tender types.
            _paymentPlanDepositViewModel.DisplayTenderTypeUserControl();
        }

        #endregion

        #endregion


        #region Events

        #region protected void MethodGotFocusEvent(object Sender, EventArgs e)

        /// <summary>
        /// Tender Type Method GotFocus event.
        /// </summary>
        /// <param name="Sender">Sender</param>
        /// <param name="e">EventArgs</param>
        protected void MethodGotFocusEvent(object Sender, EventArgs e)
        {
            // AllocatedValue is reset and then rebuilt below as the sum of every row, including
            // the row that just got focus.
            _paymentPlanDepositViewModel.AllocatedValue = decimal.Zero;
            var tenderType = new TenderType(false);

            tenderType = (TenderType)((FrameworkElement)Sender).DataContext;

            // When the focused row is the first row, the method returns at once, so the first
            // tender type is never auto-filled and AllocatedValue stays zero.
            if (TenderTypeUserControlGrid.Children.Count > 0)
            {
                var type = (TenderType)TenderTypeUserControlGrid.Children[0];

                if (tenderType.MethodName == type.MethodName)
                {
                    return;
                }
            }

            foreach (var child in TenderTypeUserControlGrid.Children)
            {
                var method = new TenderType(false);

                method = (TenderType)child;

                _paymentPlanDepositViewModel.AllocatedValue = (_paymentPlanDepositViewModel.AllocatedValue + method.MethodAmount);
            }

            // For a positive order with something already allocated, an empty row is filled with
            // the balance still due. Example: OrderValue 100, AllocatedValue 60, so the row gets
            // 40.
            if (_paymentPlanDepositViewModel.OrderValue > decimal.Zero && _paymentPlanDepositViewModel.AllocatedValue != decimal.Zero)
            {
                if (tenderType.MethodAmount == decimal.Zero && _paymentPlanDepositViewModel.AllocatedValue < _paymentPlanDepositViewModel.OrderValue)
                {
                    tenderType.MethodAmount = (_paymentPlanDepositViewModel.OrderValue - _paymentPlanDepositViewModel.AllocatedValue);
                }
            }
            else 
            {
                // Reached when the order value is not positive or nothing is allocated yet. An
                // empty row is filled only if the allocation exceeds the order value. Example:
                // OrderValue -50 and AllocatedValue 0 gives -50. With OrderValue 100 and nothing
                // allocated, no row is filled.
                if (tenderType.MethodAmount == decimal.Zero && _paymentPlanDepositViewModel.AllocatedValue > _paymentPlanDepositViewModel.OrderValue)
                {
                    tenderType.MethodAmount = (_paymentPlanDepositViewModel.OrderValue - _paymentPlanDepositViewModel.AllocatedValue);
                }
            }
            
                
        }

        #endregion

        #region protected void MethodAmountChangedEvent(object Sender, EventArgs e)

        /// <summary>
        /// tender type MethodAmountChanged event.
        /// </summary>
        /// <param name="Sender">Sender</param>
        /// <param name="e">EventArgs</param>
        protected void MethodAmountChangedEvent(object Sender, EventArgs e)
        {
            // Each amount edit recomputes the change figures and the OK button state.
            GoodToGo();
        }

        #endregion

        /// <summary>
        /// Returns true once GoodToGo has run and false if it throws; GoodToGo itself shows an
        /// error dialog for the exceptions it catches.
        /// </summary>
        private bool _paymentPlanDepositViewModel_EventCallGoodToGOEvent()
        {
            try
            {                
                GoodToGo();

                return true;
            }
            catch
            {
                return false;
            }
        }

        private void _paymentPlanDepositViewModel_EventClearTenderTypeControl()
        {
            // Only the children are removed; the row definitions added earlier stay on the grid.
            TenderTypeUserControlGrid.Children.Clear();
        }

        #region protected void MethodShortCutKeyPressedEvent(object Sender, KeyEventArgs e)

        /// <summary>
        /// MethodShortCutKeyPressedEvent event.
        /// </summary>
        /// <param name="Sender">Sender</param>
        /// <param name="e">KeyEventArgs</param>
        protected void MethodShortCutKeyPressedEvent(object Sender, KeyEventArgs e)
        {
            // Stays null unless a row's shortcut matches the pressed key; in that case the method
            // returns without changing anything.
            var selectedTenderType = new TenderType(false) { };
            selectedTenderType = null;

            var amountAllocated = new decimal();
            amountAllocated = decimal.Zero;

            foreach (var method in TenderTypeUserControlGrid.Children)
            {
                // Skips non-TenderType children, such as the information panel added when no
                // tender types exist.
                if (!(method is TenderType)) continue;

                var tenderType = new TenderType(false) { };
                tenderType = (TenderType)method;

                // Key.ToString() yields names such as "F3", which match the "F" + number shortcuts
                // assigned when the rows are built.
                if (e.Key.ToString() == tenderType.MethodShortcutKey)
                {
                    selectedTenderType = tenderType;
                }

                // The sum covers every row, including the selected one; the selected row only gets
                // a value below when its own amount is zero.
                amountAllocated += tenderType.MethodAmount;
            }

            if (selectedTenderType == null) return;

            if (selectedTenderType.MethodAmount == decimal.Zero)
            {
                // Example: OrderValue 250 with 100 on other rows gives 150. The result is negative
                // when the rows already exceed the order value.
                selectedTenderType.MethodAmount = _paymentPlanDepositViewModel.OrderValue - amountAllocated;
            }

            selectedTenderType.Focus();
        }

        #endregion

        #endregion

        #region Methods

        #region private void GoodToGo()
        /// <summary>
        /// Check if the good to go
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                // Sums the amounts of every TenderType row; other children are ignored.
                decimal totalPayment = decimal.Zero;
                foreach (var child in TenderTypeUserControlGrid.Children)
                {
                    if (child is TenderType)
                    {
                        var method = new TenderType(false);
                        method = (TenderType)child;

                        totalPayment += (method.MethodAmount);
                    }
                }

                // ChangeAmount is negative while the order is underpaid. Example: OrderValue 80
                // and payments of 100 give 20, shown as "20.00".
                _paymentPlanDepositViewModel.ChangeAmount = totalPayment - _paymentPlanDepositViewModel.OrderValue;
                _paymentPlanDepositViewModel.ChangeLabelText = "Change (" + SystemVariables.PL_HomeCurrencyCode + "):";
                // The "#,##0.00" format groups thousands and keeps two decimals, so 1234.5 shows
                // as "1,234.50".
                _paymentPlanDepositViewModel.ChangeLabelValue = _paymentPlanDepositViewModel.ChangeAmount.ToString("#,##0.00");
                // The change grid appears only on overpayment, while OK is enabled for an exact
                // payment or an overpayment.
                _paymentPlanDepositViewModel.IsChangeGridVisible = (totalPayment > _paymentPlanDepositViewModel.OrderValue);

                // this is for continue with payment OK.
                _paymentPlanDepositViewModel.IsOkButtonEnabled = (totalPayment >= _paymentPlanDepositViewModel.OrderValue);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region PaymentPlanDepositViewModel events

        public void PaymentPlanDepositViewModel_EventAddTenderTypeUserControl()
        {
            try
            {
                // The grid is rebuilt from empty each time the view model asks for it.
                TenderTypeUserControlGrid.Children.Clear();
                // The shortcut number advances only for rows that are kept, so the keys run F1, F2
                // and so on without gaps. The counter gives each row's grid index.
                int shortCutKeyNumber = 0;
                int counter = 0;
                

                if (_paymentPlanDepositViewModel.TenderTypesEntities != null && _paymentPlanDepositViewModel.TenderTypesEntities.Count > 0)
                {
                    _paymentPlanDepositViewModel.WindowHeight = 480;

                    foreach (TenderTypesEntity tenderTypes in _paymentPlanDepositViewModel.TenderTypesEntities)
                    {
                        // TenderTypeObject on the view model always refers to the most recently
                        // created row. IsTouchscreen is passed to its constructor.
                        _paymentPlanDepositViewModel.TenderTypeObject = new TenderType(_paymentPlanDepositViewModel.IsTouchscreen);
                       
                        _paymentPlanDepositViewModel.TenderTypeObject.MethodName = tenderTypes.Name;
                        // The trimmed, upper-cased copy is used only for the exclusion test;
                        // MethodName keeps the original text.
                        var methodName = _paymentPlanDepositViewModel.TenderTypeObject.MethodName.Trim().ToUpper();

                        // These three names get no row and use up no shortcut number.
                        if ((methodName != "INSTALLMENT SALE" && 
                             methodName != "SPLIT PAYMENT" && 
                             methodName != "ON ACCOUNT"))
                        {
                            shortCutKeyNumber++;
                            _paymentPlanDepositViewModel.TenderTypeObject.MethodShortcutKey = "F" + shortCutKeyNumber;

                            // An inactive tender type gets no GL account, and its InActive flag
                            // becomes OnAccount, which leaves its amount out of the non-account
                            // total.
                            if (!tenderTypes.InActive) _paymentPlanDepositViewModel.TenderTypeObject.MethodAccount = tenderTypes.GLNumber;

                            _paymentPlanDepositViewModel.TenderTypeObject.MethodDisplayOrder = tenderTypes.DisplayOrder;
                            _paymentPlanDepositViewModel.TenderTypeObject.OnAccount = tenderTypes.InActive;
                            // When editing is not allowed, the amount is disabled and no focus,
                            // amount or shortcut handler is attached.
                            _paymentPlanDepositViewModel.TenderTypeObject.ValueEnabled = _paymentPlanDepositViewModel.IsCanEdit;

                            if (_paymentPlanDepositViewModel.IsCanEdit)
                            {
                                _paymentPlanDepositViewModel.TenderTypeObject.MethodGotFocus += MethodGotFocusEvent;
                                _paymentPlanDepositViewModel.TenderTypeObject.MethodAmountChanged += MethodAmountChangedEvent;
                                _paymentPlanDepositViewModel.TenderTypeObject.MethodShortcutKeyPressed += MethodShortCutKeyPressedEvent;
                            }

                            // Adds one grid row per control so that Grid.SetRow places each
                            // control on its own line.
                            TenderTypeUserControlGrid.RowDefinitions.Add(new RowDefinition());
                            Grid.SetRow(_paymentPlanDepositViewModel.TenderTypeObject, counter++);
                            TenderTypeUserControlGrid.Children.Add(_paymentPlanDepositViewModel.TenderTypeObject);

                            // For read-only, non-credit use, saved deposit amounts are loaded.
                            // This call runs after each row is added, so amounts are re-applied to
                            // all rows built so far.
                            if (!_paymentPlanDepositViewModel.IsCanEdit && !_paymentPlanDepositViewModel.IsCredit)
                            {
                                GetPaymentPlanDeposit();
                            }
                        }
                    }
                }
                else
                {
                    // With no tender types, a configuration message is shown instead of rows.
                    AddTenderTypeLabelInfo();
                }

                // Sets the change figures and the OK state for the freshly built rows, including
                // any saved amounts loaded above.
                GoodToGo();
            }
            catch (Exception ex)
            {
                // On failure, any partly built rows are replaced by the configuration message
                // before the error is shown.
                TenderTypeUserControlGrid.Children.Clear();
                AddTenderTypeLabelInfo();
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the centred message panel; it is the only child added here that is not a
        /// TenderType, which is why other loops test the child type.
        /// </summary>
        private void AddTenderTypeLabelInfo() 
        {
            var label = new Label();
            label.Content = SystemVariables.TenderTypeConfigurationLabel;
            label.HorizontalAlignment = HorizontalAlignment.Center;
            label.Margin = new Thickness(0, 40, 0, 0);
            label.FontFamily = new System.Windows.Media.FontFamily("Segoe UI");
            label.FontSize = 9.75;
            label.FontWeight = FontWeights.Bold;

            var stackPanel = new StackPanel {Height = 100, Background = System.Windows.Media.Brushes.White, Orientation = Orientation.Vertical};
            stackPanel.Children.Add(label);

            TenderTypeUserControlGrid.Children.Add(stackPanel);
        }

        private void GetPaymentPlanDeposit()
        {
            // Leaves the rows untouched when no saved deposits exist.
            if (_paymentPlanDepositViewModel.PaymentPlanDepositEntities == null || _paymentPlanDepositViewModel.PaymentPlanDepositEntities.Count == 0)
            {
                return;
            }

            foreach (PaymentPlanDepositEntity paymentPlanDepositEntity in _paymentPlanDepositViewModel.PaymentPlanDepositEntities)
            {
                foreach (object child in TenderTypeUserControlGrid.Children)
                {
                    // Every child is cast to TenderType; this method is called only from the add
                    // handler, after a TenderType row has been added.
                    TenderType tenderType = (TenderType)(object)child;

                    // string.Compare without options is case-sensitive, so only a deposit whose
                    // payment type name matches exactly fills the row.
                    if (string.Compare(tenderType.MethodName, paymentPlanDepositEntity.PaymentTypeName) == 0)
                    {
                        decimal value = paymentPlanDepositEntity.Total;

                        // Stored totals are shown as positive amounts, so -45.00 becomes 45.00.
                        tenderType.MethodAmount = value < 0 ? value * -1 : value;
                        tenderType.Reference = paymentPlanDepositEntity.Reference;
                    }

                    // Applied to every row, whether or not it matched a deposit.
                    tenderType.ValueEnabled = _paymentPlanDepositViewModel.IsCanEdit;
                }
            }
        }

        #region private void PaymentPlanDepositViewModel_EventOkButtonClick(bool isOk)

        /// <summary>
        /// When OK is confirmed, CashAmount takes the amount of the last row named CASH; if there
        /// is no such row, it keeps its earlier value.
        /// </summary>
        private void PaymentPlanDepositViewModel_EventOkButtonClick(bool isOk)
        {
            if (isOk)
            {
                foreach (object child in TenderTypeUserControlGrid.Children)
                {
                    if (child is TenderType)
                    {
                        var method = new TenderType(false);
                        method = (TenderType)child;

                        if (method.MethodName.ToUpper() == _methodNameCash)
                        {
                            _paymentPlanDepositViewModel.CashAmount = method.MethodAmount;
                        }
                    }
                }

                // DialogResult tells the code that opened the dialog whether the user confirmed
                // it; Close follows in both branches.
                DialogResult = true;
            }
            else
            {
                DialogResult = false;
            }
            Close();
        }

        #endregion

        #region private decimal PaymentPlanDepositViewModel_EventOrderTotalNonAccountPayment()

        /// <summary>
        /// Adds only non-zero amounts on rows whose OnAccount flag is false, which are the rows
        /// built from active tender types.
        /// </summary>
        private decimal PaymentPlanDepositViewModel_EventOrderTotalNonAccountPayment()
        {
            decimal total = decimal.Zero;

            foreach (var child in TenderTypeUserControlGrid.Children)
            {
                if (child is TenderType)
                {
                    var method = new TenderType(false);
                    method = (TenderType)child;

                    //if this is not Acount 
                    if (method.MethodAmount != decimal.Zero && !method.OnAccount)
                        total += method.MethodAmount;
                }
            }

            return total;
        }

        #endregion

        #endregion

        #region OnClosing

        /// <summary>
        /// Moves focus to the first tender type before the form closes.
        /// </summary>
        /// <param name="e">CancelEventArgs</param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // The count check avoids indexing an empty grid. The first child may be the
            // information panel rather than a tender type.
            if (TenderTypeUserControlGrid.Children.Count > 0)
            {
                TenderTypeUserControlGrid.Children[0].Focus();
            }

            base.OnClosing(e);
        }

        #endregion

        #endregion
    }
}
