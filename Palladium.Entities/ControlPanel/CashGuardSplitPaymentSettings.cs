namespace Palladium.Entities.ControlPanel
{
    /// <summary>
    /// What the cash machine's settings dialog hands back to the split-payment screens when it
    /// closes: whether the inserted cash was paid back out, and the machine's error text.
    /// </summary>
    public class CashGuardSplitPaymentSettings : BaseEntity
    {
        private bool _isPayout;
        public bool IsPayout { get => _isPayout; set => Set(ref _isPayout, value); }
        private string _errorLog;
        public string ErrorLog { get => _errorLog; set => Set(ref _errorLog, value); }
    }
}
