/*
 * Drives a cash-handling device through one CashGuardHelper from bound commands, and shows each
 * result as text. RegisterCashGuard gives the helper fixed connection settings and then runs a
 * startup sequence. Each other command calls one helper operation, parsing the bound InvoiceAmount
 * and Amount strings where needed, and appends a labelled result line to ResponceMessage. Helper
 * events either update Amount and StatusMessage or show their text in ErrorDialog. Every handler
 * catches its own exceptions, so a failed call appears as a dialog and does not escape the
 * command.
 */
using GalaSoft.MvvmLight.Command;
using System;
using System.Windows;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.Entities.ControlPanel;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    public class CashGuardMainViewModel : BaseViewModel
    {
        #region // Global Variables

        /// <summary>
        /// Created once in the constructor; every command and all five subscribed events share this
        /// one instance.
        /// </summary>
        CashGuardHelper cashGuardHelper;

        #endregion

        #region // Properties

        private string _amount;
        /// <summary>
        /// PayoutChange and Dispense read this bound text, but the status event overwrites it with
        /// the device amount, so typed input can be replaced whenever a status arrives.
        /// </summary>
        public string Amount
        {
            get { return _amount; }
            set
            {
                _amount = value;
                RaisePropertyChanged(() => Amount);
            }
        }

        private string _invoiceAmount;
        /// <summary>
        /// SetAmountDue, PayoutChange and AskPayout parse this with Convert.ToDecimal in the
        /// current culture: null becomes 0, and non-numeric text throws FormatException, which the
        /// command shows in ErrorDialog.
        /// </summary>
        public string InvoiceAmount
        {
            get { return _invoiceAmount; }
            set
            {
                _invoiceAmount = value;
                RaisePropertyChanged(() => InvoiceAmount);
            }
        }

        private string _statusMessage;
        /// <summary>
        /// Set only by the status event handler, as the status and mode names joined by "/".
        /// </summary>
        public string StatusMessage
        {
            get { return _statusMessage; }
            set
            {
                _statusMessage = value;
                RaisePropertyChanged(() => StatusMessage);
            }
        }

        private string _responceMessage;
        /// <summary>
        /// Running log that only grows: each command appends a newline and a labelled result, and
        /// because it starts null the first entry begins with a blank line.
        /// </summary>
        public string ResponceMessage
        {
            get { return _responceMessage; }
            set
            {
                _responceMessage = value;
                RaisePropertyChanged(() => ResponceMessage);
            }
        }

        #endregion

        #region // Commands

        /// <summary>
        /// Each command is bound in the constructor to the method of the matching name
        /// (RegisterCommond to RegisterCashGuard); none has a CanExecute predicate, so all are
        /// always enabled.
        /// </summary>
        public RelayCommand RegisterCommond { get; set; }

        public RelayCommand SetAmountDueCommond { get; set; }

        public RelayCommand PayoutChangeCommond { get; set; }

        public RelayCommand AskPayoutCommond { get; set; }

        public RelayCommand ExitApiCommond { get; set; }

        public RelayCommand ExitApplicationCommond { get; set; }

        public RelayCommand LogoutCommond { get; set; }

        public RelayCommand CancelAllCashCommond { get; set; }

        public RelayCommand CancelLastNoteCommond { get; set; }

        public RelayCommand ChangeCommond { get; set; }

        public RelayCommand DispenseCommond { get; set; }

        public RelayCommand DepositCommond { get; set; }

        public RelayCommand DisableCommond { get; set; }

        public RelayCommand EnableCommond { get; set; }

        public RelayCommand InfoCGCommond { get; set; }

        public RelayCommand ResetCommond { get; set; }

        #endregion

        #region // Construtor

        public CashGuardMainViewModel()
        {
            cashGuardHelper = new CashGuardHelper("CR","CS");
            RegisterCommond = new RelayCommand(RegisterCashGuard);
            SetAmountDueCommond = new RelayCommand(SetAmountDue);
            PayoutChangeCommond = new RelayCommand(PayoutChange);
            AskPayoutCommond = new RelayCommand(AskPayout);
            ExitApiCommond = new RelayCommand(ExitApi);
            ExitApplicationCommond = new RelayCommand(ExitApplication);
            LogoutCommond = new RelayCommand(Logout);
            CancelAllCashCommond = new RelayCommand(CancelAllCash);
            CancelLastNoteCommond = new RelayCommand(CancelLastNote);
            ChangeCommond = new RelayCommand(Change);
            DispenseCommond = new RelayCommand(Dispense);
            DepositCommond = new RelayCommand(Deposit);
            DisableCommond = new RelayCommand(Disable);
            EnableCommond = new RelayCommand(Enable);
            InfoCGCommond = new RelayCommand(InfoCG);
            ResetCommond = new RelayCommand(Reset);

            // The status event feeds bound properties; the other four events only show their text
            // in ErrorDialog.
            cashGuardHelper.EventIntegrationStatusCall+=CashGuardHelper_EventIntegrationStatusCall;
            cashGuardHelper.EventIntegrationErrorCall+=CashGuardHelper_EventIntegrationErrorCall;
            cashGuardHelper.EventIntegrationLevelWarningCall+=CashGuardHelper_EventIntegrationLevelWarningCall;
            cashGuardHelper.EventIntegrationInformationCall+=CashGuardHelper_EventIntegrationInformationCall;
            cashGuardHelper.EventIntegrationCashSessionCall+=CashGuardHelper_EventIntegrationCashSessionCall;
        }

        #endregion

        #region // Methods

        private void SetAmountDue()
        {
            try
            {
                // E.g. InvoiceAmount "12.50" sends 12.50m with a fixed reference string and
                // appends "SetAmountDue : " plus the result's text.
                ResponceMessage = ResponceMessage + Environment.NewLine + "SetAmountDue : " + cashGuardHelper.SetAmountDue(Convert.ToDecimal(InvoiceAmount), "INV-001").ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void PayoutChange()
        {
            try
            {
                // Amount is passed first and InvoiceAmount second; a bad value in either throws
                // before the helper is reached.
                ResponceMessage = ResponceMessage + Environment.NewLine + "PayoutChange : " + cashGuardHelper.PayoutChange(Convert.ToDecimal(Amount), Convert.ToDecimal(InvoiceAmount), "INV-001").ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void AskPayout()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "AskPayout : " + cashGuardHelper.AskPayout(Convert.ToDecimal(InvoiceAmount)).ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExitApi()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "ExitApi : " + cashGuardHelper.ExitApi().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExitApplication()
        {
            try
            {
                // This call's result is not used, so "Done" is logged only when it returns without
                // throwing.
                cashGuardHelper.ExitApplication();
                ResponceMessage = ResponceMessage + Environment.NewLine + "ExitApplication : Done";
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Logout()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "ResponceMessage : " + cashGuardHelper.Logout().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CancelAllCash()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "CancelAllCash : " + cashGuardHelper.CancelAllCash().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CancelLastNote()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "CancelLastNote : " + cashGuardHelper.CancelLastNote().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Change()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "Change : " + cashGuardHelper.Change().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Dispense()
        {
            try
            {
                // Unlike SetAmountDue and PayoutChange, passes both values as raw strings, so no
                // parsing happens here, and it uses a different reference string.
                ResponceMessage = ResponceMessage + Environment.NewLine + "Dispense : " + cashGuardHelper.Dispense(InvoiceAmount, Amount, "INV-0001").ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Deposit()
        {
            try
            {
                // Sends only the reference string; no bound amount is used.
                ResponceMessage = ResponceMessage + Environment.NewLine + "Deposit : " + cashGuardHelper.Deposit("INV-0001").ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Disable()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "Disable : " + cashGuardHelper.Disable().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Enable()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "Enable : " + cashGuardHelper.Enable().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void InfoCG()
        {
            try
            {
                // Concatenated without ToString, so a null result appends only the label.
                ResponceMessage = ResponceMessage + Environment.NewLine + "InfoCG : " + cashGuardHelper.InfoCG();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void Reset()
        {
            try
            {
                ResponceMessage = ResponceMessage + Environment.NewLine + "Reset : " + cashGuardHelper.Reset().ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The device-reported amount replaces Amount, and e.g. status A with mode B shows "A/B".
        /// </summary>
        private void CashGuardHelper_EventIntegrationStatusCall(decimal amount, Status status, StatusMode mode)
        {
            try
            {
                Amount = amount.ToString();
                StatusMessage = status.ToString() + "/" + mode.ToString();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CashGuardHelper_EventIntegrationErrorCall(int errorCode, string errorText, string extInfo)
        {
            try
            {
                // Wraps the report in an Exception so ErrorDialog can show it; e.g. code 5, text
                // "Jam", extInfo "Slot 2" shows "5 : Jam" with "Slot 2" on the next line.
                ErrorDialog.ShowDialog(new Exception(errorCode + " : " + errorText + Environment.NewLine + extInfo), false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Only warningMessage and extInfo are shown; the type, denomination, count and their
        /// string forms are not used.
        /// </summary>
        private void CashGuardHelper_EventIntegrationLevelWarningCall(LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo)
        {
            try
            {
                ErrorDialog.ShowDialog(new Exception(warningMessage + Environment.NewLine + extInfo), false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CashGuardHelper_EventIntegrationInformationCall(string informationMessage)
        {
            try
            {
                ErrorDialog.ShowDialog(new Exception(informationMessage), false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Shows only extInfo; infoType and amount are not used.
        /// </summary>
        private void CashGuardHelper_EventIntegrationCashSessionCall(InfoType infoType, decimal amount, string extInfo)
        {
            try
            {
                ErrorDialog.ShowDialog(new Exception(extInfo), false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void RegisterCashGuard()
        {
            try
            {
                // Fixed settings (loopback address, port 3838, config type 1, ID 1) are assigned
                // before the startup calls below.
                cashGuardHelper.SelectedSettings = new CashGuardSettingEntity()
                {
                    ConfigType = 1,
                    ID = 1,
                    IPAddress = "127.0.0.1",
                    PortNumber = 3838
                };
                // && short-circuits, so InitiateAPI runs only if RegisterEventListeners returns
                // true, and Login only if both do; a false result ends quietly with no message.
                if (cashGuardHelper.RegisterEventListeners() && cashGuardHelper.InitiateAPI())
                    cashGuardHelper.Login();
            }
            catch (Exception ex)
            {
                // Unlike the other methods, a failure here shows only the exception message in a
                // MessageBox.
                MessageBox.Show(ex.Message);
            }
        }
        #endregion
    }
}
