using System.Windows;
using Palladium.Entities.ControlPanel;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// The cash machine's dialog of the split-payment screens: it pays the cash inserted for the
    /// document back out or cancels it on the machine, and on closing tells the caller whether the
    /// cash went back out and what error the machine reported.
    /// </summary>
    public partial class CashGuardSettings : ViewBase
    {
        public delegate void DlgtCashGuardSettingsResponse(CashGuardSplitPaymentSettings cashGuardSplitPaymentSettings);
        public event DlgtCashGuardSettingsResponse eventCashGuardSettingsResponse;

        private readonly CashGuardHelper _cashGuardHelper;
        private readonly string _documentNo;
        private readonly decimal _amount;
        private bool _isPayout;

        public CashGuardSettings(CashGuardHelper cashGuardHelper, string documentNo, decimal amount)
        {
            InitializeComponent();
            _cashGuardHelper = cashGuardHelper;
            _documentNo = documentNo;
            _amount = amount;
            txtAmount.Text = "Inserted: " + amount.ToString("N2");
            ShowMachineState();
        }

        private void ShowMachineState()
        {
            txtStatus.Text = _cashGuardHelper.CGStatus + " - " + _cashGuardHelper.CGMode;
            txtError.Text = _cashGuardHelper.CashGuardErrorLog;
        }

        /// <summary>Pays the whole inserted amount back out, as no change is due against it.</summary>
        private void btnPayout_Click(object sender, RoutedEventArgs e)
        {
            if (_amount != decimal.Zero && _cashGuardHelper.PayoutChange(_amount, decimal.Zero, _documentNo))
                _isPayout = true;
            ShowMachineState();
        }

        /// <summary>Hands back all cash inserted so far, so nothing is left to tender.</summary>
        private void btnCancelAllCash_Click(object sender, RoutedEventArgs e)
        {
            if (_cashGuardHelper.CancelAllCash())
                _isPayout = true;
            ShowMachineState();
        }

        private void btnCancelLastNote_Click(object sender, RoutedEventArgs e)
        {
            _cashGuardHelper.CancelLastNote();
            ShowMachineState();
        }

        private void btnReset_Click(object sender, RoutedEventArgs e)
        {
            _cashGuardHelper.Reset();
            ShowMachineState();
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private void ViewBase_Closed(object sender, System.EventArgs e)
        {
            eventCashGuardSettingsResponse?.Invoke(new CashGuardSplitPaymentSettings
            {
                IsPayout = _isPayout,
                ErrorLog = _cashGuardHelper.CashGuardErrorLog
            });
        }
    }
}
