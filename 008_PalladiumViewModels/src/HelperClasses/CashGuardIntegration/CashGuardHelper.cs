/*
 * Drives a CashGuard cash device for a view model: it loads the current user's CashGuard settings,
 * opens a session, and then offers one method per device command such as amount due, payout,
 * dispense, deposit, cancel, enable and reset. A session is opened by registering callbacks, then
 * initialising the connection, then logging in, and it is closed with CloseConnection. Most
 * command methods share one pattern: return early when CashGuard is inactive, fail when the device
 * object has not been created, call the device with out status and extInfo, treat status 0 as
 * success, and otherwise throw a message built from extInfo. That exception is caught, logged and
 * stored in CashGuardErrorLog, and the method returns false. Money goes to the device as whole
 * cents after rounding to the nearest 0.05, and callback amounts are divided by 100 before the
 * class re-raises them through its own public events.
 */
using System;
using System.Windows.Controls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities.ControlPanel;
using Palladium.CustomControls;
using System.Windows;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;

namespace Palladium.ViewModels.HelperClasses.CashGuardIntegration
{

    /// <summary>
    /// Derives from BaseViewModel so that CashGuardErrorLog can raise property change notifications
    /// to bound views.
    /// </summary>
    public class CashGuardHelper : BaseViewModel
    {
        /// <summary>
        /// Starts as an empty entity and is later replaced by the loaded settings. APIType chooses
        /// which listener registration is used, and ConfigType chooses how the connection string is
        /// built.
        /// </summary>
        public CashGuardSettingEntity SelectedSettings;

        /// <summary>
        /// The last amount reported by the device's status callback, converted from cents to
        /// currency units, for example 1235 becomes 12.35.
        /// </summary>
        public decimal InsertedCashGaurdAmount;

        /// <summary>
        /// These five delegate instances are created once in the constructor around the private
        /// handlers and passed to the device when listeners are registered.
        /// </summary>
        public CashGuardIntegration.CgIntegrationStatusCallDelegate StatusEventDelegate;
        public CashGuardIntegration.CgIntegrationErrorCallDelegate ErrorEventDelegate;
        public CashGuardIntegration.CgIntegrationLevelWarningCallDelegate LevelWarningEventDelegate;
        public CashGuardIntegration.CgIntegrationInformationCallDelegate InformationEventDelegate;
        public CashGuardIntegration.CgIntegrationCashSessionCallDelegate CashSessionEventDelegate;

        /// <summary>
        /// The public events mirror the device callbacks for subscribers, except that the status
        /// and cash session amounts are given as decimal currency units instead of integer cents.
        /// </summary>
        public delegate void CgIntegrationStatusCallDelegate(decimal amount, Status status, StatusMode mode);
        public event CgIntegrationStatusCallDelegate EventIntegrationStatusCall;
        public delegate void CgIntegrationErrorCallDelegate(int errorCode, string errorText, string extInfo);
        public event CgIntegrationErrorCallDelegate EventIntegrationErrorCall;
        public delegate void CgIntegrationLevelWarningCallDelegate(LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo);
        public event CgIntegrationLevelWarningCallDelegate EventIntegrationLevelWarningCall;
        public delegate void CgIntegrationInformationCallDelegate(string informationMessage);
        public event CgIntegrationInformationCallDelegate EventIntegrationInformationCall;
        public delegate void CgIntegrationCashSessionCallDelegate(InfoType infoType, decimal amount, string extInfo);
        public event CgIntegrationCashSessionCallDelegate EventIntegrationCashSessionCall;

        #region -- Public Properties --

        /// <summary>
        /// Holds the most recent error text or level warning message. It is written by
        /// logErrorAndShowMessage and by the error and warning callbacks.
        /// </summary>
        private string _cashGuardErrorLog;
        public string CashGuardErrorLog
        {
            get { return _cashGuardErrorLog; }
            set
            {
                _cashGuardErrorLog = value;
                // Raising the change notification lets a bound view show each new error as it
                // arrives.
                RaisePropertyChanged(() => CashGuardErrorLog);
            }
        }

        #endregion

        /// <summary>
        /// Null until RegisterEventListeners creates it. Every device command checks it before
        /// calling and logs a "not initialized" error when it is still null.
        /// </summary>
        private CashGuardIntegration _cashGuard;

        /// <summary>
        /// Sent to LoginCG as the register and cashier identifiers; the constructor may replace
        /// both.
        /// </summary>
        private string CashRegister = "CR", Cashier = "CS";

        /// <summary>
        /// Becomes false only when the settings lookup returns null. After that, each device method
        /// returns early with false, an empty string or nothing, and no device call is made.
        /// </summary>
        bool isCashGuardActive = true;

        /// <summary>
        /// Display text for the last device status and mode. GetCashGuardStatusAndMode updates
        /// both.
        /// </summary>
        public string CGStatus = "OK";

        public string CGMode = "Opened by Cash Register";

        /// <summary>
        /// A null or whitespace-only argument falls back to the current user's name. Omitted
        /// arguments keep the literal defaults "CR" and "CS", because those are not whitespace.
        /// </summary>
        public CashGuardHelper(string cashRegister = "CR", string cashier = "CS")
        {
            CashRegister = string.IsNullOrWhiteSpace(cashRegister) ? CommonProperties.PL_oCurrentUser.UserName : cashRegister;

            Cashier = string.IsNullOrWhiteSpace(cashier) ? CommonProperties.PL_oCurrentUser.UserName : cashier;

            SelectedSettings = new CashGuardSettingEntity();

            // The handlers are wrapped in the device class's own delegate types. The private
            // handlers take the amount as an int in cents, while this class's public delegates use
            // decimal.
            StatusEventDelegate = new CashGuardIntegration.CgIntegrationStatusCallDelegate(CGIntegrationStatusEvent);
            ErrorEventDelegate = new CashGuardIntegration.CgIntegrationErrorCallDelegate(CGIntegrationErrorEvent);
            LevelWarningEventDelegate = new CashGuardIntegration.CgIntegrationLevelWarningCallDelegate(CGIntegrationLevelWarningEvent);
            InformationEventDelegate = new CashGuardIntegration.CgIntegrationInformationCallDelegate(CGIntegrationInformationEvent);
            CashSessionEventDelegate = new CashGuardIntegration.CgIntegrationCashSessionCallDelegate(CGIntegrationCashSessionEvent);

            // GetUserCashGuardSettings is async void and is not awaited, so the constructor
            // returns before the settings load finishes. Until then SelectedSettings is the empty
            // entity and isCashGuardActive is still true.
            GetUserCashGuardSettings();
        }

        public async void GetUserCashGuardSettings()
        {
            try
            {
                var userName = CommonProperties.PL_oCurrentUser.UserName;

                // The lookup is keyed on the current user's name. A null result disables every
                // later CashGuard call through isCashGuardActive.
                SelectedSettings = await new CashGuardSettingDB().GetCashGuardSettingsListByUserName(CommonProperties.PL_oCurrentUser.UserName);

                if (SelectedSettings == null)
                    isCashGuardActive = false;
            }
            catch (Exception ex)
            {
                // Failures are only logged and recorded. isCashGuardActive stays true and
                // SelectedSettings keeps its previous value.
                logErrorAndShowMessage(ex, false);
            }
        }

        public void InitializeAPI()
        {
            if (!isCashGuardActive)
                return;

            try
            {
                // Short-circuit evaluation keeps the required order. InitiateAPI needs the device
                // object that RegisterEventListeners creates, and Login runs only after a
                // successful initialisation. The first false stops the chain.
                if (!RegisterEventListeners() || !InitiateAPI() || !Login())
                    throw new Exception("CashGuard API could not be opened.");
            }
            catch (Exception ex)
            {
                // Tears down whatever part of the session was opened. CloseConnection catches its
                // own failures, so the original error is still logged afterwards.
                CloseConnection();

                logErrorAndShowMessage(ex, false);
            }
        }

        public void CloseConnection()
        {
            if (!isCashGuardActive)
                return;

            try
            {
                // ExitApi runs before ExitApplication so that the device session ends before
                // logging stops. If ExitApi throws, its catch stops ExitApplication from running,
                // but ExitApi normally catches its own errors.
                ExitApi();
                ExitApplication();
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        /// <summary>
        /// Every call in this class passes false, so no message box is shown from here. The error
        /// is always logged and copied into CashGuardErrorLog. A failure inside logging is itself
        /// logged, so this method does not throw.
        /// </summary>
        private void logErrorAndShowMessage(Exception ex, bool showMessage = true)
        {
            try
            {
                ErrorDialog.LogError(ex);

                if (showMessage) MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Error);
                
                CashGuardErrorLog = ex.Message;
            }
            catch (Exception exp)
            {
                ErrorDialog.LogError(exp);
            }
        }

        public bool RegisterEventListeners()
        {
            if (!isCashGuardActive) return false;

            try
            {
                // The device object is created lazily, and only once per helper. Verbose logging
                // is turned on when it is created.
                if (_cashGuard == null)
                {
                    _cashGuard = new CashGuardIntegration();
                    _cashGuard.SetVerboseLogging(true);
                }

                short Status;
                string extInfo;

                // APIType 0 uses the registration that takes no information callback. Any other
                // value uses the variant that also passes InformationEventDelegate.
                if (SelectedSettings.APIType == 0)
                    _cashGuard.RegisterEventListenersCG(StatusEventDelegate,
                                                                                    ErrorEventDelegate,
                                                                                    LevelWarningEventDelegate,
                                                                                    CashSessionEventDelegate,
                                                                                    out Status, out extInfo);
                else
                    _cashGuard.RegisterEventListeners4CG(StatusEventDelegate,
                                                                                    ErrorEventDelegate,
                                                                                    LevelWarningEventDelegate,
                                                                                    InformationEventDelegate,
                                                                                    CashSessionEventDelegate,
                                                                                    out Status, out extInfo);

                if (Status == 0)
                    return true;

                // A nonzero status is turned into an exception so that the shared catch logs it
                // with extInfo and the method returns false.
                throw new Exception(string.Concat("Register Event Listeners : ", extInfo));
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }

            return false;
        }

        public bool InitiateAPI()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    // These defaults are what remains when ConfigType is neither 0 nor 1. InitCG
                    // is not called, Status stays -1, and the method returns false without logging
                    // anything.
                    short Status = -1;
                    string extInfo = "No communication port selected";

                    if (SelectedSettings.ConfigType == 0)
                    {
                        // ConfigType 0 addresses the device by COM port name, for example
                        // "Type:RS232;Name:COM3".
                        _cashGuard.InitCG(string.Concat("Type:RS232;Name:", SelectedSettings.COMPort), "", out Status, out extInfo);
                    }
                    else if (SelectedSettings.ConfigType == 1)
                    {
                        _cashGuard.InitCG(string.Concat("Type:RS232;Name:", SelectedSettings.IPAddress, ":", SelectedSettings.PortNumber), "", out Status, out extInfo);
                    }

                    // Unlike the other commands, a nonzero status from InitCG is not thrown, so
                    // its extInfo is neither logged nor stored. InitializeAPI still reports the
                    // overall failure.
                    if (Status == 0)
                        return true;
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API event listeners have not been registered.")), false);

            return false;
        }

        public bool Login()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    // Logs in with the register and cashier names chosen in the constructor.
                    _cashGuard.LoginCG(CashRegister, Cashier, out Status, out extInfo);
                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Login : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool SetAmountDue(decimal amountDue, string invID)
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    int transactionNumber;
                    // Formatting through "{0}" turns a null invoice id into an empty string rather
                    // than passing null to the device.
                    string reference = String.Format("{0}", invID);

                    // Rounds to the nearest 0.05 by scaling by 20. Math.Round on decimal rounds
                    // midpoints to even. For example, 12.37 becomes 247.4, then 247, then 12.35;
                    // 12.375 becomes 247.5, then 248, then 12.40; 12.325 becomes 246.5, then 246,
                    // then 12.30.
                    amountDue = (Math.Round(amountDue * 20)) / 20;

                    // The device takes whole cents, so 12.35 is sent as 1235. A value beyond the
                    // int range makes Convert.ToInt32 throw OverflowException, which is caught and
                    // logged, and the method returns false. The transaction number out value is
                    // discarded.
                    _cashGuard.AmountDueCG(Convert.ToInt32(amountDue * 100), reference, out transactionNumber, out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Set Amount Due : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool PayoutChange(decimal amountChange, decimal amountInserted, string invID)
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status; string extInfo;
                    string reference = String.Format("{0}", invID);
                    int transactionNumber;

                    // Both the change and the inserted amount are rounded to 0.05 independently
                    // before they are converted to cents. For example, 3.12 change becomes 3.10
                    // and is sent as 310.
                    amountChange = (Math.Round(amountChange * 20)) / 20;
                    amountInserted = (Math.Round(amountInserted * 20)) / 20;

                    _cashGuard.PayoutCG(Convert.ToInt32(amountChange * 100), Convert.ToInt32(amountInserted * 100), reference, out transactionNumber, out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Payout Change : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool AskPayout(decimal amountAskPayout)
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    // The same 0.05 rounding and cents conversion as the other amount commands. No
                    // reference string is sent with this request.
                    amountAskPayout = (Math.Round(amountAskPayout * 20)) / 20;

                    short Status;
                    string extInfo;
                    int transactionNumber;

                    _cashGuard.AskPayoutCG(Convert.ToInt32(amountAskPayout * 100), out transactionNumber, out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Ask Payout : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool ExitApi()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    _cashGuard.ExitCG(out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Exit Api : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }            
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        /// <summary>
        /// Only stops the device object's logging; the object itself is kept. There is no try/catch
        /// here, so an exception reaches the caller, which is caught by CloseConnection when it is
        /// called from there.
        /// </summary>
        public void ExitApplication()
        {
            if (!isCashGuardActive) return;

            if (_cashGuard != null)
            {
                _cashGuard.StopLogging();
            }
        }

        public bool Logout()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short status;
                    string extInfo;
                    _cashGuard.LogoutCG(out status, out extInfo);

                    if (status == 0)
                        return true;

                    throw new Exception(string.Concat("Logout : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool CancelAllCash()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    // Cancellation type 1 is the only difference from CancelLastNote, which passes
                    // 0 to the same RegretCG call.
                    int cancellationType = 1;
                    short status;
                    string extInfo;
                    _cashGuard.RegretCG(cancellationType, out status, out extInfo);

                    if (status == 0)
                        return true;

                    throw new Exception(string.Concat("Cancel All Cash : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool CancelLastNote()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    // Cancellation type 0; otherwise identical to CancelAllCash.
                    int cancellationType = 0;
                    short status;
                    string extInfo;
                    _cashGuard.RegretCG(cancellationType, out status, out extInfo);

                    if (status == 0)
                        return true;

                    throw new Exception(string.Concat("Cancel Last Note : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool Change()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    _cashGuard.ChangeCG(out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Change : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        private int _transactionNumber = 1;

        public bool Dispense(string amountDispense, string amountInserted, string invID)
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    string reference = String.Format("{0}", invID);
                    decimal inputAmount;
                    // TryParse uses the current culture. Non-numeric text fails here as well as
                    // empty text, and both report the same "empty" message.
                    if (!decimal.TryParse(amountDispense, out inputAmount))
                        throw new Exception("Dispense : Amount field can't be empty.");

                    // For example, an input of "7.42" parses to 7.42, becomes 148.4 and then 148
                    // when scaled by 20, gives 7.40, and is sent as 740 cents.
                    inputAmount = (Math.Round(inputAmount * 20)) / 20;

                    short Status;
                    string extInfo;
                    int transactionNumber;

                    _cashGuard.DispenseCG(Convert.ToInt32(inputAmount * 100), reference, out transactionNumber, out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Dispense : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool Deposit(string invID)
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    string reference = String.Format("{0}", invID);
                    // Only the invoice reference is sent; the amount deposited is not given here.
                    _cashGuard.DepositCG(reference, out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Deposit : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool Disable()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    // Turns off cash intake on the device; Enable reverses it with EnablePayinCG.
                    _cashGuard.DisablePayinCG(out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Disable : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public bool Enable()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    _cashGuard.EnablePayinCG(out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Enable : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        public string InfoCG()
        {
            // Returns an empty string, rather than false, when inactive, not initialised or
            // failed, so callers cannot tell those cases apart from the result.
            if (!isCashGuardActive) return "";

            if (_cashGuard != null)
            {
                try
                {
                    int oLevel;
                    string oCommands, oMaster, oInfo;
                    short Status;
                    string extInfo;
                    _cashGuard.InfoCG(out oLevel, out oCommands, out oMaster, out oInfo, out Status, out extInfo);

                    if (Status == 0)
                    {
                        // On success the two parts are joined by a space, for example "level=2,
                        // commands=X master=Y, info=Z".
                        var strLevel = string.Format("level={0}, commands={1}", oLevel, oCommands);
                        var strStatus = string.Format("master={0}, info={1}", oMaster, oInfo);

                        return strLevel + " " + strStatus;
                    }

                    throw new Exception(string.Concat("InfoCG : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return "";
        }

        public bool Reset()
        {
            if (!isCashGuardActive) return false;

            if (_cashGuard != null)
            {
                try
                {
                    short Status;
                    string extInfo;
                    _cashGuard.ResetCG(out Status, out extInfo);

                    if (Status == 0)
                        return true;

                    throw new Exception(string.Concat("Reset : ", extInfo));
                }
                catch (Exception ex)
                {
                    logErrorAndShowMessage(ex, false);
                }
            }
            else
                logErrorAndShowMessage(new Exception(string.Concat("CashGuard API has not been initialized.")), false);

            return false;
        }

        /// <summary>
        /// Maps the device status and mode enums to display text. A value not listed in a switch
        /// leaves the previous text unchanged.
        /// </summary>
        public void GetCashGuardStatusAndMode(Status status, StatusMode mode)
        {
            switch (status)
            {
                case Status.Ok:
                    CGStatus = "OK";
                    break;
                case Status.Busy:
                    CGStatus = "Busy";
                    break;
                case Status.Error:
                    CGStatus = "Error";
                    break;
                case Status.NoCash:
                    CGStatus = "No Cash";
                    break;
            }

            switch (mode)
            {
                case StatusMode.OpenFromCR:
                    CGMode = "Opened by Cash Register";
                    break;
                case StatusMode.OpenFromBO:
                    CGMode = "Opened by Back Office";
                    break;
                case StatusMode.OpenByAdmin:
                    CGMode = "Opened by Admin";
                    break;
                case StatusMode.Closed:
                    CGMode = "Closed";
                    break;
            }
        }

        /// <summary>
        /// Called by the device with the amount in cents. Dividing by 100.0 gives a double, and
        /// converting it gives decimal units, so 1235 becomes 12.35. The stored amount is updated
        /// before subscribers are notified.
        /// </summary>
        private void CGIntegrationStatusEvent(int amount, Status status, StatusMode mode)
        {
            try
            {
                InsertedCashGaurdAmount = Convert.ToDecimal(amount / 100.0);

                // Subscriber exceptions are caught below and logged, so they do not propagate back
                // into the device's callback.
                if (EventIntegrationStatusCall != null)
                    EventIntegrationStatusCall(Convert.ToDecimal(amount / 100.0), status, mode);
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        private void CGIntegrationErrorEvent(int errorCode, string errorText, string extInfo)
        {
            try
            {
                // Concatenates the code, " - ", the text and extInfo, with no separator before
                // extInfo. For example, code 12, text "text" and info "info" produce "12 -
                // textinfo".
                CashGuardErrorLog = string.Concat(errorCode, " - ", errorText, extInfo);

                if (EventIntegrationErrorCall != null)
                    EventIntegrationErrorCall(errorCode, errorText, extInfo);
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        private void CGIntegrationLevelWarningEvent(LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo)
        {
            try
            {
                // A level warning overwrites CashGuardErrorLog with its message, replacing any
                // earlier error text.
                CashGuardErrorLog = warningMessage;
                if (EventIntegrationLevelWarningCall != null)
                    EventIntegrationLevelWarningCall(warningType, denomination, numberOf, typeString, denominationString, warningMessage, extInfo);
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        /// <summary>
        /// Only reached when the listeners were registered with the information callback, which
        /// happens when APIType is not 0.
        /// </summary>
        private void CGIntegrationInformationEvent(string informationMessage)
        {
            try
            {

                if (EventIntegrationInformationCall != null)
                    EventIntegrationInformationCall(informationMessage);
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        private void CGIntegrationCashSessionEvent(InfoType infoType, int amount, string extInfo)
        {
            try
            {
                if (EventIntegrationCashSessionCall != null)
                    EventIntegrationCashSessionCall(infoType, Convert.ToDecimal(amount / 100.0), extInfo);
            }
            catch (Exception ex)
            {
                logErrorAndShowMessage(ex, false);
            }
        }

        delegate void StatusStatusmodeParameterDelegate(Status value1, StatusMode value2);
        delegate void NoParameterDelegate();
        delegate void ControlStringParameterDelegate(Control value1, string value2);
        delegate void IntIntParameterDelegate(int value1, int value2);
        delegate void IntParameterDelegate(int value);
        delegate void IntStringParameterDelegate(int value1, string value2);
        delegate void ShortStringParameterDelegate(short value1, string value2);
        delegate void StatusParameterDelegate(Status value);
        delegate void StatusmodeParameterDelegate(StatusMode value);
        delegate void StringParameterDelegate(string value);
    }
}
