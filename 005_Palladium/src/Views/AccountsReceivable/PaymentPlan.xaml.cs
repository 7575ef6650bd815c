/*
 * Shows a payment plan window bound to the PaymentPlanViewModel passed in, and opens the deposit
 * dialog whenever the view model raises EventOpenPaymentPlanDeposit. The handler returns the
 * dialog's result to the view model, and on closing the window's DialogResult is set from the view
 * model's IsPropperClose flag.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for PaymentPlan.xaml
    /// </summary>
    public partial class PaymentPlan : ViewBase
    {
        PaymentPlanViewModel _paymentPlanViewModel;

        public PaymentPlan(PaymentPlanViewModel paymentPlanViewModel)
        {
            InitializeComponent();
            _paymentPlanViewModel = new PaymentPlanViewModel();
            _paymentPlanViewModel = paymentPlanViewModel;
            DataContext = _paymentPlanViewModel;
            _paymentPlanViewModel.EventOpenPaymentPlanDeposit += PaymentPlanViewModel_EventOpenPaymentPlanDeposit;
        }

        /// <summary>
        /// The deposit dialog works on the view model's _paymentPlanDeposit object, so its edits
        /// are visible to the view model once this returns.
        /// </summary>
        private bool PaymentPlanViewModel_EventOpenPaymentPlanDeposit()
        {
           
                PaymentPlanDeposit paymentPlanDepositPlanDeposit = new PaymentPlanDeposit(_paymentPlanViewModel._paymentPlanDeposit);
              return (bool)paymentPlanDepositPlanDeposit.ShowDialog();

        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            if (_paymentPlanViewModel.IsPropperClose)
            {
                this.DialogResult = true;
            }
            else
            {
                this.DialogResult = false;
            }
            base.OnClosing(e);
        }
    }
}
