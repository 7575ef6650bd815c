/*
 * Runs the cash-drawer side of the point-of-sale dashboard: switching the cashier through the
 * lock-station dialog, cashing out and closing the drawer session, refreshing the account display
 * for the selected payment method, entering returns mode, starting account-payment receipts, and
 * opening sales documents. The view model does not show its own dialogs. It raises Event delegates
 * that the view handles, then reads the results back from properties such as
 * POSChangeUsersLockStationDialogResult, LockStationPassword and _authorizationViewModel. Many
 * async data calls are blocked on with .Result. The returns and account-payment paths may point
 * SystemVariables.PL_CurrentConnectionString at the terminal server for a while, and a finally
 * block puts the saved value back. Cash out always runs in this order: confirmation,
 * CashOutProcess (drawer status 2), the print prompts, then CloseForm.
 */
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region "Methods"

        /// <summary>
        /// Loads the users who can take over the drawer and repeats the lock-station dialog until
        /// one of three things happens: a valid user takes over, the dialog is declined (which
        /// locks the station), or an exception ends the loop.
        /// </summary>
        private void ChangeUsersLockStation()
        {
            try
            {
                var changeUsers = _posDashboardDB.GetPOSChangeUsers().Result;
                ChangeUsers = changeUsers.ToList();
                // ChangedUser is preset only when the list is non-empty, so an empty list leaves
                // its earlier value for the dialog.
                if (ChangeUsers.Count > 0)
                {
                    ChangedUser = changeUsers.FirstOrDefault();
                }

                // retryLocks is cleared at the start of each pass. A wrong password, a locked-out
                // account or a user already on another drawer sets it again, and the dialog
                // reopens.
                bool retryLocks;
                do
                {
                    retryLocks = false;
                    // When no handler is subscribed, the loop body does nothing and the loop ends
                    // after a single pass.
                    if (EventChangeUsersLockStation != null)
                    {
                        {
                            EventChangeUsersLockStation();

                            // This flag, ChangedUser and LockStationPassword are filled in by the
                            // handler raised just above.
                            if (POSChangeUsersLockStationDialogResult)
                            {
                                var isAssigned = true;
                                // Only non-terminal stations check whether the user is already
                                // assigned to a drawer. Terminals skip the check and always treat
                                // the user as assignable.
                                if (!IsTerminal())
                                {
                                    if (_posDashboardDB.IsUserAssignedInDrawer(ChangedUser).Result)
                                    {
                                        isAssigned = false;
                                    }
                                }

                                if (isAssigned)
                                {
                                    // The chosen user is found by exact UserName match among the
                                    // AR users. The password is compared against that record.
                                    var users = new List<UserEntity>(_commonAccessDB.GetARUsers().Result);
                                    UserEntity arUser = users.Where(s => s.UserName == ChangedUser).FirstOrDefault();
                                    // After a wrong password the field is cleared, so the dialog
                                    // reopens empty on the next pass.
                                    if (!CommonFunctions.PasswordMatches(LockStationPassword, arUser.Password))
                                    {
                                        LockStationPassword = string.Empty;
                                        retryLocks = true;
                                    }
                                    else
                                    {
                                        // Lockout is checked only after the password matches.
                                        if (arUser.IsLockedOut)
                                        {
                                            CustomMessageBoxPOS.Show("This user account is locked out. Please contact your administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                            retryLocks = true;
                                        }
                                        else
                                        {
                                            // Cashier changes first, then the drawer session row
                                            // is updated with the new user name for
                                            // PL_POSDrawerSessionID.
                                            Cashier = ChangedUser;
                                            _posDashboardDB.UpdatePOSDrawerUserName(ChangedUser, PL_POSDrawerSessionID);

                                            // On a terminal the change is also saved as serialized
                                            // ChangeUserEntity data, so it is kept for offline
                                            // sync.
                                            if (IsTerminal())
                                            {
                                                var serializeData = new ChangeUserEntity()
                                                {
                                                    UserName = ChangedUser,
                                                    UidSessionID = PL_POSDrawerSessionID
                                                }.JSONSerilaize();

                                                _posDashboardDB.SaveOfflineChangeUserData(serializeData);
                                            }

                                            // The shared user data is updated before the view is
                                            // told about the new cashier.
                                            SetCommonVariables.SetUserData(Cashier);
                                            if (EventSetUserData != null)
                                            {
                                                EventSetUserData(Cashier);
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    LockStationPassword = string.Empty;
                                    CustomMessageBoxPOS.Show("This User is already assigned to another Cash Drawer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    retryLocks = true;
                                }
                            }
                            else
                            {
                                // Declining the dialog clears the password and locks the station.
                                // retryLocks stays false, so the loop ends.
                                LockStationPassword = string.Empty;
                                LockStation();
                            }
                        }
                    }
                } while (retryLocks);
                // Focus goes back to the search box only after the loop finishes normally. The
                // catch path skips this.
                FocusAutoSerch();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void EnterAuthorize()
        {
            if (EventOpenPOSLockStationCloseForm != null)
            {
                EventOpenPOSLockStationCloseForm();
            }
        }

        private void FinishSession()
        {
            FormClosing();
        }       

        /// <summary>
        /// Returns true only when the user confirms and CashOutProcess finishes without throwing. A
        /// sale in progress, a No answer or any exception gives false, and exceptions are shown
        /// through ErrorDialog.
        /// </summary>
        private bool CashOrAccountClose()
        {
            try
            {                
                // The exception is thrown on purpose so the catch below shows the message and
                // returns false.
                if (SaleInProgress())
                {
                    throw new InvalidUserOperationException("Please finish current sale before closing day.");
                }

                if (CustomMessageBoxPOS.Show("Are you sure you have processed all sales for the day and wish to cash out your drawer?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    return false;
                }             
                CashOutProcess();
                return true;
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
            
        }

        /// <summary>
        /// Does the same checks as CashOrAccountClose, with an optional CashGuard cash dispense
        /// before CashOutProcess. The method is async void, so errors are handled only by its own
        /// catch.
        /// </summary>
        private async void CashOutCloseDay()
        {
            try
            {
                if (SaleInProgress())
                {
                    throw new InvalidUserOperationException("Please finish current sale before closing day.");
                }

                if (CustomMessageBoxPOS.Show("Are you sure you have processed all sales for the day and wish to cash out your drawer?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {                  
                    return;
                }

                // The dispense step runs only when CashGuard integration is on and the user
                // answers Yes. Answering No still goes on to cash out.
                if (IsCashGuardIntegration)
                {
                    if (CustomMessageBoxPOS.Show("Do you want to dispense the Cash?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CashGaurd, true);

                        _authorizationViewModel.WindowTitle = "Open Cash Drawer " + _authorizationViewModel.WindowTitle;
                        // Only users flagged IsDispensingCashOnCashGuard can be picked to
                        // authorize the dispense.
                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(_commonAccessDB.GetARUsers().Result).Where(a => a.IsDispensingCashOnCashGuard == true));

                        // isAdmin is true when the current user is in that dispensing list. Such a
                        // user skips the authorization prompt.
                        var isAdmin = _authorizationViewModel.UserList.Where(s => s.UserName == CommonProperties.PL_oCurrentUser.UserName).Any();
                        if (!isAdmin)
                        {
                            bool retryLock;
                            do
                            {
                                retryLock = false;
                                bool dialogResult = false;
                                if (EventOpenAuthorization != null)
                                {
                                    dialogResult = EventOpenAuthorization(_authorizationViewModel);
                                }

                                // Cancelling authorization abandons the whole cash out, not just
                                // the dispense, so CashOutProcess is never reached.
                                if (!dialogResult)
                                {
                                    FocusAutoSerch();
                                    return;
                                }
                                // A wrong password shows the failure message, clears the password
                                // and reopens the authorization dialog.
                                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                    retryLock = true;
                                }
                            } while (retryLock);
                        }
                        // The drawer session's cash balance is paid out through CashGuard together
                        // with CashGuardInsertedAmount, under the label "Cash Out".
                        var BalanceAmount = await _posDashboardDB.GetPOSDrsCashBalanceByuidSessionID(PL_POSDrawerSessionID);
                       
                        this.cashGuardHelper.PayoutChange(BalanceAmount, this.CashGuardInsertedAmount, "Cash Out");
                    }
                }
                               
                // Reached when CashGuard is off, when the dispense was declined, or after the
                // payout finishes.
                CashOutProcess();
                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Sets the drawer session to status 2 and then prints and closes. Whether
        /// TerminalSetup.xml exists under the roaming application data folder decides which path is
        /// taken. Exceptions raised before printing go up to the caller.
        /// </summary>
        private void CashOutProcess()
        {
            var terminalXMLFileLocation = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml";
            if (System.IO.File.Exists(terminalXMLFileLocation))
            {
                var terminalSetup = new TerminalSetupDB();
                // Any invoice still waiting to sync stops the cash out before the drawer status is
                // changed.
                var isThereUnsyncInvoices = terminalSetup.IsSyncInvoicePending().Result;

                if (isThereUnsyncInvoices)
                {
                    throw new InvalidUserOperationException("There are Unsynchronized Transactions. Please wait for all Transactions to Synchronize before cashing out the Drawer");
                }

                XmlDocument xmlDoc = new XmlDocument();
                // With no resolver, loading the setup file does not fetch external DTDs or
                // entities.
                xmlDoc.XmlResolver = null;
                xmlDoc.Load(terminalXMLFileLocation);
                // The terminal id is read from /TerminalSetup/TerminalId. Text that is not numeric
                // makes Convert.ToInt32 throw, so the cash out stops before the status update.
                int terminalId = Convert.ToInt32(xmlDoc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText);

                var isValidSessionID = _posDashboardDB.IsValidTerminalForCashOutDrawer(PL_POSDrawerSessionID, terminalId).Result;

                // An admin can cash out even when the session is not valid for this terminal.
                // Anyone else gets an exception.
                if (!isValidSessionID && !CommonProperties.PL_oCurrentUser.IsAdmin)                
                {
                    throw new Exception("Error in cash out process please contact your administrator");
                }
                
                // Writes status 2 with this terminal's id. The returned flag is not checked.
                var IsUpdated = _posDashboardDB.UpdatePOSDrsStatusAndSession(2, PL_POSDrawerSessionID, terminalId).Result;

                // On a terminal, the status change is also saved as offline drawer data along with
                // the machine name and drawer name. The fixed value 5 is passed as the second
                // argument.
                if (IsTerminal())
                {
                    var serializeData = new POSDrsStatusHelperEnity()
                    {
                        POSDrawerStatus = 2,
                        POSDrawerSessionID = PL_POSDrawerSessionID,
                        Terminal = Environment.MachineName,
                        DrawerName = PL_POSDrawerName
                    }.JSONSerilaize();
                    _ = new POSDrawersDB().SaveOfflineDrawerData(serializeData, 5).Result;
                }
            }
            else
            {
                // Without the setup file, no sync check or terminal validation happens, and the
                // status is written with terminal id 0.
                var IsUpdated = _posDashboardDB.UpdatePOSDrsStatusAndSession(2, PL_POSDrawerSessionID, 0).Result;                
            }

            // The drawer status is already updated when this block starts. Exceptions from
            // printing, closing or clean-up are caught here and do not reach the caller.
            try
            {
                PrintCashOutReport();
                CloseForm();

                // Drops the last printed report document before the finalizer wait and the forced
                // collection below.
                if (this.report != null)
                {
                    this.report = null;
                }
                System.GC.WaitForPendingFinalizers();
                System.GC.Collect();
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Recursive print prompt. With auto print on, every call prints first and then asks
        /// "Re-Print". With it off, the first call asks "Print" and prints only on Yes. Each Yes
        /// prints and calls the method again. A No or a missing handler ends it. Example: auto
        /// print on, the user answers Yes then No, so the report prints twice.
        /// </summary>
        private void PrintCashOutReport(bool isReprint = false)
        {
            if (PL_POSAutoPrint)
            {
                PrintCashOut();
                isReprint = true;
            }
            string isPrint = "Re-Print";
            if (!isReprint)
                isPrint = "Print";

            if (EventOpenPOSSalesPrint != null && EventOpenPOSSalesPrint(isPrint))
            {
                // With auto print on, this print is skipped because the recursive call prints at
                // its own start.
                if (!PL_POSAutoPrint)
                    PrintCashOut();

                PrintCashOutReport(true);
            }

        }

        /// <summary>
        /// Builds the day-end report for the current drawer session and sends it to print. The
        /// method is async void, so callers do not wait for it, and its errors are shown here
        /// instead of being thrown.
        /// </summary>
        private async void PrintCashOut()
        {
            try
            {
            string ReportPath = string.Empty;
            string formPrinter = string.Empty;

            FormsSets oclassFormSet = new FormsSets(false);

            // Looks up the configured report path and printer for _transTypeForReportPathPOSDE.
            await oclassFormSet.FetchPOSReportsPath(_transTypeForReportPathPOSDE);

            if (!String.IsNullOrEmpty(oclassFormSet.POSDE))
            {
                ReportPath = oclassFormSet.POSDE;
            }
            else
            {
                // With no configured path, the report file in the Reports folder next to the
                // executing assembly is used.
                ReportPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\\Reports\\arPOSDayEnd_CPL.rdlx";
            }

            if (!String.IsNullOrEmpty(oclassFormSet.PrinterPOSDE))
            {
                formPrinter = oclassFormSet.PrinterPOSDE;
            }

            GrapeCity.ActiveReports.PageReport rpt = new GrapeCity.ActiveReports.PageReport(new System.IO.FileInfo(ReportPath));
            // Stored in the report field so that CashOutProcess can release it after printing.
            report = new GrapeCity.ActiveReports.Document.PageDocument(rpt);

            string KeepOfflineConnectionString = mSysVariables.PL_CurrentConnectionString;
            // Only the first data source is pointed at the current connection string.
            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = KeepOfflineConnectionString;
            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue parameter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            parameter.Value = PL_POSDrawerSessionID;
            // The session id is added only when the report defines the SQDrawerSession parameter.
            if (report.Parameters["SQDrawerSession"] != null)
            {
                report.Parameters["SQDrawerSession"].Values.Add(parameter);
            }

            if (!string.IsNullOrEmpty(formPrinter))
            {
                try
                {
                    // A printer name that cannot be set is rethrown as InvalidPrinterException
                    // carrying that name. Without a configured printer, the document's default
                    // printer is kept.
                    report.Printer.PrinterName = formPrinter;
                }
                catch (Exception)
                {
                    throw new InvalidPrinterException(formPrinter);
                }
            }
            // Passes false as the second argument to the print call.
            GrapeCity.ActiveReports.PrintExtension.Print(report, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }     


        /// <summary>
        /// Get Payment Details
        /// </summary>
        public async Task GetPaymentMethodDetails()
        {
            // Refreshes the on-account flag, the account number and description shown, and the
            // visibility of the payment fields for SelectedPayment.
            try
            {
                // Reset on every call, so an exception before it is reassigned leaves the payment
                // treated as not on account.
                _isOnAccount = false;

                // While an invoice is loading, only the on-account status is refreshed and the
                // account display is left as it is.
                if (!IsLoadingInv)
                {
                    // The placeholder is kept when the method has no GL number or its GL number is
                    // "0".
                    string accountNumber = "0000-0000";

                    string accountDesc = string.Empty;

                    var payMethod = await _commonAccessDB.GetPaymentMethodList(SelectedPayment);

                    // AccountNumber shows the placeholder until the access check on the
                    // method's GL number below passes.
                    AccountNumber = "0000-0000";

                    if (payMethod != null)
                    {
                        _isOnAccount = payMethod.IsAccount;

                        if (!string.IsNullOrEmpty(payMethod.GLNumber) && payMethod.GLNumber != "0")
                        {
                            accountNumber = payMethod.GLNumber;
                            accountDesc = payMethod.Description;
                        }
                    }
                    
                    IsPayWarningVisible = !_isOnAccount;

                    AccountSecurity acntSec = new AccountSecurity();
                    LinkedAccount actLnk = new LinkedAccount(mSysVariables.dteSessionDate);
                    // The access check runs even on the placeholder number. If the user has no
                    // access, both the number and the description fall back to the placeholder and
                    // empty text.
                    if (await acntSec.GLAccountAccess(accountNumber, CommonProperties.PL_oCurrentUser.UserName))
                    {
                        AccountNumber = accountNumber;
                        AccountDescription = accountDesc;
                    }
                    else
                    {
                        AccountNumber = "0000-0000";
                        AccountDescription = string.Empty;
                    }
                }
                else
                {
                    // Queries only the account status for SelectedPayment, without loading the
                    // method's GL details.
                    bool onAccount = await _commonAccessDB.GetAccountStatus(SelectedPayment);

                    _isOnAccount = onAccount;
                }

                // On-account payments, split payments and _isISTerm hide the account number,
                // description, change and pay warning. Any other case shows all four. Example: a
                // split payment whose method is not an account method still hides them.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsPayWarningVisible = false;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                    IsPayWarningVisible = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for Open Order
        /// </summary>
        private void OpenOrderCommand()
        {
            // Raises the event only when a handler is subscribed. Without one the command does
            // nothing.
            if (EventTransactionOpenOrderCommand != null)
            {
                EventTransactionOpenOrderCommand();
            }
        }

        /// <summary>
        /// Event for Open Layby
        /// </summary>
        private void OpenLaybyCommand()
        {
            if (EventTransactionOpenLaybyCommand != null)
            {
                EventTransactionOpenLaybyCommand();
            }
        }

        /// <summary>
        /// Event for Open Quote
        /// </summary>
        private void OpenQuoteCommand()
        {
            if (EventTransactionOpenQuoteCommand != null)
            {
                EventTransactionOpenQuoteCommand();
            }
        }

        /// <summary>
        /// Event for Open Adjusting Document
        /// </summary>
        /// <param name="documentType"> Sales Doc Picker Type To Find </param>
        private void OpenAdjustingDocument(SalesDocPickerTypeToFind documentType)
        {
            try
            {
                // Exceptions from the handler are shown in ErrorDialog. The Open Order, Layby and
                // Quote commands above have no such catch.
                if (EventOpenAdjustingDocumentCommand != null)
                {
                    EventOpenAdjustingDocumentCommand(documentType);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for Convert Order
        /// </summary>
        private void OpenConvertOrderCommand()
        {
            try
            {
                if (EventTransactionOpenConvertOrderCommand != null)
                {
                    EventTransactionOpenConvertOrderCommand();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for Convert Layby
        /// </summary>
        private void OpenConvertLaybyCommand()
        {
            try
            {
                if (EventTransactionOpenConvertLaybyCommand != null)
                {
                    EventTransactionOpenConvertLaybyCommand();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for Convert Quote
        /// </summary>
        private void OpenConvertQuoteCommand()
        {
            try
            {
                if (EventTransactionOpenConvertQuoteCommand != null)
                {
                    EventTransactionOpenConvertQuoteCommand();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for Open Invoice
        /// </summary>
        private void OpenInvoiceCommand()
        {
            try
            {
                if (EventTransactionOpenInvoiceCommand != null)
                {
                    EventTransactionOpenInvoiceCommand();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Event for ProcessReturn
        /// </summary>
        private void ProcessReturnClick()
        {
            // Returns mode can only start or end on an invoice document.
            if(!IsInvoiceChecked)
            {
                CustomMessageBoxPOS.Show("You cannot Return Inventory Items on Non-Invoice Documents", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                
                return;
            }

            // Clicking while already in returns mode offers to end it. Answering No keeps the mode
            // and the returns invoice number.
            if (_isProcessingReturn)
            {
                if (CustomMessageBoxPOS.Show("Would you like to End Returns Mode?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    _isProcessingReturn = false;
                    ReturnsInvoiceNo = String.Empty;
                }
            }
            else
            {
                // With a handler, the choice must be SingleReturn or MultiReturn, and anything
                // else cancels. Without a handler, the earlier _processingReturnType is kept.
                if (EventOpenPOSReturnSelectionMessageBox != null)
                {

                    var returnSelectionOption = EventOpenPOSReturnSelectionMessageBox();

                    switch (returnSelectionOption)
                    {
                        case "SingleReturn":
                            _processingReturnType = "SingleReturn";
                            break;
                        case "MultiReturn":
                            _processingReturnType = "MultiReturn";
                            break;
                        default:
                            return;
                    }

                }

                // Admin ends up true only when the current user has neither POSAuthoriseReturn nor
                // IsAdmin, and only those users must be authorized by someone else.
                bool Admin = true;
                if (CommonProperties.PL_oCurrentUser.POSAuthoriseReturn || CommonProperties.PL_oCurrentUser.IsAdmin)
                    Admin = false;
                if (Admin)
                {
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Returns, true);

                    _authorizationViewModel.WindowTitle = "Returns " + _authorizationViewModel.WindowTitle;
                    // Authorizers are users with return rights or admin rights. The next line
                    // drops any who are locked out.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(_commonAccessDB.GetARUsers().Result).Where(a => a.POSAuthoriseReturn == true || a.IsAdmin == true));

                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(_authorizationViewModel.UserList).Where(s => s.IsLockedOut == false));

                    bool retryLock;
                    do
                    {
                        retryLock = false;
                        bool dialogResult = false;
                        if (EventOpenAuthorization != null)
                        {
                            dialogResult = EventOpenAuthorization(_authorizationViewModel);
                        }

                        // Cancelling authorization leaves returns mode off and makes no tracking
                        // entry.
                        if (!dialogResult)
                        {
                            return;
                        }

                        if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                        {
                            CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            _authorizationViewModel.Password = null;
                            retryLock = true;
                        }
                    } while (retryLock);

                    // After a password matches, an invoice-return tracking entry is added with who
                    // authorized the return, for whom, and the reason if one was chosen.
                    var authorizeTracking = new AuthorizeTrackingEntity();

                    authorizeTracking.DocType = (int)PrimaryDocType.Invoice;
                    authorizeTracking.IsAdjust = false;
                    authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;

                    authorizeTracking.ChangeType = (int)AuthorizationType.Returns;

                    if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                    {
                        authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }

                    _authorizeTrackingList.Add(authorizeTracking);
                }

                // Reset so that only an invoice picked below marks the return as a credit note
                // from an invoice.
                _isCreditNoteFromInvoice = false;

                if (PL_POSReturnsRequireInvoice)
                {
                    SalesDocPickerViewModel salesDocPickerViewModel = null;
                    // Saved so the finally block can restore the connection after the server
                    // lookup, even if it throws.
                    string KeepOfflineConnectionString = SystemVariables.PL_CurrentConnectionString;
                    try
                    {
                        if (IsTerminal())
                        {
                            if (!CommonFunctions.CheckNet())
                            {
                                // An offline terminal throws here. The catch shows the message,
                                // but returns mode is still switched on below.
                                throw new InvalidUserOperationException(string.Format("{0} is not available in Offline Mode", "Returns Require Invoice"));
                            }

                            TerminalServerConfiguration terminalServerConfiguration = GetTerminalServerConfiguration();
                            // When there is no server configuration, the current connection string
                            // is left unchanged.
                            if (terminalServerConfiguration != null)
                            {
                                SystemVariables.PL_CurrentConnectionString = MakeConnectionString(terminalServerConfiguration.ServerName, terminalServerConfiguration.Database, terminalServerConfiguration.UserName, terminalServerConfiguration.Password);
                            }

                        }

                        // The cash customer searches retail invoices with an empty customer
                        // filter. Any other customer limits the search to _customer.
                        if (_customer == PL_POSCashCustomer)
                        {
                            salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.RetailInvoice, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, true);
                        }
                        else
                        {
                            salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.RetailInvoice, PickerStartDate, PickerEndDate, false, false, false, _customer, false, "", "", false, true);
                        }

                        // Only an accepted picker marks the credit note as coming from an invoice
                        // and reloads customer settings.
                        if (EventOpenSalesDocPickerForm != null && EventOpenSalesDocPickerForm(salesDocPickerViewModel))
                        {
                            _isCreditNoteFromInvoice = true;
                            RetrieveCustomerSettings("");
                        }

                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                    finally
                    {
                        SystemVariables.PL_CurrentConnectionString = KeepOfflineConnectionString;
                    }
                }

                // Also reached when the invoice picker was cancelled or failed.
                _isProcessingReturn = true;
                FocusAutoSerch();
            }
        }


        /// <summary>
        /// Opens the receipts form for an account payment to a picked customer. On a connected
        /// terminal with a server configuration, the form runs against the server, and the next
        /// receipt number is written back when it succeeds.
        /// </summary>
        private async void AccountPayment()
        {
            // isPOSSync becomes true only when a terminal is online and has a server
            // configuration.
            bool isPOSSync = false;
            string KeepOfflineConnectionString = SystemVariables.PL_CurrentConnectionString;
            try
            {
                if (SaleInProgress())
                {
                    throw new InvalidUserOperationException("Please finish current sale before processing an Account Payment.");
                }
                CustomerPickViewModel CustomerPicker = new CustomerPickViewModel(true, "", false, "", "", false, false, false, true);

                // A picker result of false returns here. The finally block still restores the
                // connection and focus, but ClearForm is skipped. With no handler, the method goes
                // on.
                if (EventCustomerPickerNewForm != null && !EventCustomerPickerNewForm(CustomerPicker))
                {
                    return;
                }

                if (_customer.Length > 0)
                {
                    Title = "Sales - " + _customer;
                }
                else
                {
                    Title = "Sales";
                }

                Palladium.Entities.PointOfSale.NextDocNumbersPosSalesEntity nextDocNumbers = new Palladium.Entities.PointOfSale.NextDocNumbersPosSalesEntity();
                // The next receipt number is read before the connection switch below.
                nextDocNumbers = _posDashboardDB.GetNextDocNumbersPosSales();
                long RCDocNo = nextDocNumbers.NextRCNumber;

                
                bool isNeedToPassOfflineConnectionString = false;

                if (IsTerminal() && CommonFunctions.CheckNet())
                {


                    TerminalServerConfiguration terminalServerConfiguration = GetTerminalServerConfiguration();

                    if (terminalServerConfiguration != null)
                    {
                        SystemVariables.PL_CurrentConnectionString = MakeConnectionString(terminalServerConfiguration.ServerName, terminalServerConfiguration.Database, terminalServerConfiguration.UserName, terminalServerConfiguration.Password);
                        isPOSSync = true;
                    }
                    // Set whenever the terminal is online, even without a server configuration. In
                    // that case the receipts form gets back the same connection string that is
                    // still in use.
                    isNeedToPassOfflineConnectionString = true;
                }


                // Built on the connection string saved before any switch, so the receipt-number
                // update below goes through that connection.
                var posDashboardRetriveDB = new POSDashboardDB(KeepOfflineConnectionString);

                var acctDescription = await _posDashboardDB.GetAccountDesc(PL_POSAcctReceipt);

                POSReceiptsViewModel posReceiptsViewModel = new POSReceiptsViewModel(CustomerPicker.CustName, CustomerPicker.CustDesc, PL_POSAcctReceipt, acctDescription, PL_POSDrawerSessionID, PL_POSAutoPrint, isPOSSync, RCDocNo);
                posReceiptsViewModel.POSDrawerName = PL_POSDrawerName;
                // The receipts form shares this dashboard's CashGuard helper.
                posReceiptsViewModel.cashGuardHelper = this.cashGuardHelper;
                if (isNeedToPassOfflineConnectionString)
                {
                    posReceiptsViewModel.KeepOfflineConnectionString = KeepOfflineConnectionString;
                }

                if (EventReceiptsNewForm != null)
                {
                    EventReceiptsNewForm(posReceiptsViewModel);
                }

                if (isPOSSync)
                {
                    // The next receipt number is stored only for a synced transaction that the
                    // receipts form reports as successful.
                    if (posReceiptsViewModel.IsPOSTransactionSuccessed)
                    {
                        posDashboardRetriveDB.UpdateNextRCNumberForTerminal(posReceiptsViewModel.NextPOSRCNumber);
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

                // Because of the check at the start, a sale in progress returns here and ClearForm
                // is skipped. The finally block still runs first.
                if (SaleInProgress())
                {
                    return;
                }
            }
            finally
            {
                // Runs on every exit, so the connection switched above is always restored and
                // focus goes back to the search box.
                SystemVariables.PL_CurrentConnectionString = KeepOfflineConnectionString;

                FocusAutoSerch();
            }

            // Reached after the receipts form returns, or after an error when no sale is in
            // progress.
            ClearForm(true);
        }

        #endregion
    }
}
