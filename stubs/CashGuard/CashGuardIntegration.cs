// Stand-in for the CashGuard cash-recycler device API (the CashGuardIntegration class and the
// CashGuardAPI enums that CashGuardHelper calls). No device is attached here: the stand-in keeps the
// device's session state (initialised, cashier logged in, pay-in open, amount due, cash inserted),
// answers each call with a status (0 = done) and raises the status callback as the device would.
using Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;

namespace Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI
{
    /// <summary>
    /// Keeps the device's session state in fields, with no device attached: InitCG sets the
    /// connection and LoginCG sets the cashier. Most other calls first pass Ready, which gives
    /// result 1 and raises the error callback while there is no connection or, where a login is
    /// needed, no cashier is logged in. Report raises the status callback with the inserted amount;
    /// the status is Busy while pay-in is open and the inserted cash is below the amount due. No
    /// shown call increases the inserted cash or raises the level-warning callback, and RegretCG
    /// clears the inserted cash whatever its cancellation type.
    /// </summary>
    public enum Status { Ok, Busy, NoCash, Error }

    public enum StatusMode { Closed, OpenByAdmin, OpenFromBO, OpenFromCR }

    public enum LevelWarning { Low, High }

    public enum InfoType { Deposit, Payout }
}

namespace Palladium.ViewModels.HelperClasses.CashGuardIntegration
{
    public class CashGuardIntegration
    {
        public delegate void CgIntegrationStatusCallDelegate(int amount, Status status, StatusMode mode);
        public delegate void CgIntegrationErrorCallDelegate(int errorCode, string errorText, string extInfo);
        public delegate void CgIntegrationLevelWarningCallDelegate(LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo);
        public delegate void CgIntegrationInformationCallDelegate(string informationMessage);
        public delegate void CgIntegrationCashSessionCallDelegate(InfoType infoType, int amount, string extInfo);

        private const short Failed = 1;
        private CgIntegrationStatusCallDelegate _status;
        private CgIntegrationErrorCallDelegate _error;
        private CgIntegrationInformationCallDelegate _information;
        private CgIntegrationCashSessionCallDelegate _cashSession;
        private string _connection;
        private string _cashRegister, _cashier;
        private bool _payinOpen;
        private int _amountDue, _inserted, _transaction;
        private bool _verbose, _logging = true;

        public void SetVerboseLogging(bool verbose) => _verbose = verbose;

        public void StopLogging() => _logging = false;

        public void RegisterEventListenersCG(CgIntegrationStatusCallDelegate status, CgIntegrationErrorCallDelegate error, CgIntegrationLevelWarningCallDelegate levelWarning, CgIntegrationCashSessionCallDelegate cashSession, out short result, out string extInfo)
        {
            RegisterEventListeners4CG(status, error, levelWarning, null, cashSession, out result, out extInfo);
        }

        public void RegisterEventListeners4CG(CgIntegrationStatusCallDelegate status, CgIntegrationErrorCallDelegate error, CgIntegrationLevelWarningCallDelegate levelWarning, CgIntegrationInformationCallDelegate information, CgIntegrationCashSessionCallDelegate cashSession, out short result, out string extInfo)
        {
            _status = status;
            _error = error;
            _information = information;
            _cashSession = cashSession;
            result = 0;
            extInfo = string.Empty;
        }

        public void InitCG(string connection, string options, out short result, out string extInfo)
        {
            _connection = connection;
            result = 0;
            extInfo = string.Empty;
            _information?.Invoke("Connected: " + connection);
        }

        public void LoginCG(string cashRegister, string cashier, out short result, out string extInfo)
        {
            if (!Ready(false, out result, out extInfo)) return;
            _cashRegister = cashRegister;
            _cashier = cashier;
            Report(StatusMode.OpenFromCR);
        }

        public void LogoutCG(out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            _cashier = null;
            _payinOpen = false;
            Report(StatusMode.Closed);
        }

        public void ExitCG(out short result, out string extInfo)
        {
            _connection = null;
            _cashier = null;
            _payinOpen = false;
            result = 0;
            extInfo = string.Empty;
        }

        public void AmountDueCG(int amountDue, string reference, out int transactionNumber, out short result, out string extInfo)
        {
            transactionNumber = 0;
            if (!Ready(true, out result, out extInfo)) return;
            _amountDue = amountDue;
            _payinOpen = true;
            transactionNumber = ++_transaction;
            Report(StatusMode.OpenFromCR);
        }

        /// <summary>Pays back the change of a sale and closes it.</summary>
        public void PayoutCG(int amountChange, int amountInserted, string reference, out int transactionNumber, out short result, out string extInfo)
        {
            transactionNumber = 0;
            if (!Ready(true, out result, out extInfo)) return;
            transactionNumber = ++_transaction;
            _cashSession?.Invoke(InfoType.Payout, amountChange, reference);
            _amountDue = 0;
            _inserted = 0;
            _payinOpen = false;
            Report(StatusMode.OpenFromCR);
        }

        public void AskPayoutCG(int amount, out int transactionNumber, out short result, out string extInfo)
        {
            transactionNumber = 0;
            if (!Ready(true, out result, out extInfo)) return;
            transactionNumber = ++_transaction;
            _cashSession?.Invoke(InfoType.Payout, amount, string.Empty);
        }

        public void DispenseCG(int amount, string reference, out int transactionNumber, out short result, out string extInfo)
        {
            transactionNumber = 0;
            if (!Ready(true, out result, out extInfo)) return;
            transactionNumber = ++_transaction;
            _cashSession?.Invoke(InfoType.Payout, amount, reference);
        }

        public void DepositCG(string reference, out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            _cashSession?.Invoke(InfoType.Deposit, _inserted, reference);
        }

        /// <summary>Gives back the cash of the open sale: type 1 all of it, type 0 the last note.</summary>
        public void RegretCG(int cancellationType, out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            _inserted = 0;
            Report(StatusMode.OpenFromCR);
        }

        public void ChangeCG(out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            Report(StatusMode.OpenFromCR);
        }

        public void EnablePayinCG(out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            _payinOpen = true;
            Report(StatusMode.OpenFromCR);
        }

        public void DisablePayinCG(out short result, out string extInfo)
        {
            if (!Ready(true, out result, out extInfo)) return;
            _payinOpen = false;
            Report(StatusMode.OpenFromCR);
        }

        public void ResetCG(out short result, out string extInfo)
        {
            if (!Ready(false, out result, out extInfo)) return;
            _amountDue = 0;
            _inserted = 0;
            _payinOpen = false;
            Report(_cashier == null ? StatusMode.Closed : StatusMode.OpenFromCR);
        }

        public void InfoCG(out int level, out string commands, out string master, out string info, out short result, out string extInfo)
        {
            level = 0;
            commands = master = info = string.Empty;
            if (!Ready(false, out result, out extInfo)) return;
            commands = _payinOpen ? "payin" : string.Empty;
            master = _cashRegister ?? string.Empty;
            info = string.Concat(_connection, _cashier == null ? string.Empty : ";cashier=" + _cashier, _verbose && _logging ? ";log=verbose" : string.Empty);
        }

        private bool Ready(bool needLogin, out short result, out string extInfo)
        {
            result = 0;
            extInfo = string.Empty;
            if (_connection == null)
                extInfo = "Not initialised";
            else if (needLogin && _cashier == null)
                extInfo = "No cashier logged in";
            else
                return true;
            result = Failed;
            _error?.Invoke(Failed, extInfo, string.Empty);
            return false;
        }

        private void Report(StatusMode mode)
        {
            _status?.Invoke(_inserted, _payinOpen && _inserted < _amountDue ? Status.Busy : Status.Ok, mode);
        }
    }
}
