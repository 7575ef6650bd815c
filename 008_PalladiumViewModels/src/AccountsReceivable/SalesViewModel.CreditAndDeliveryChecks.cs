/*
 * Runs the save-time checks for a sales document: the required delivery day, the department,
 * overdue invoices, the customer credit limit and whether the reference is already used. Each
 * check returns true to let the save go on and false to stop it, and every false return leaves
 * _recordTag empty. Which prompt appears comes from settings fields and DefaultOptions: a plain
 * yes/no warning, a hard block, or an authorisation dialog. The authorisation dialog is opened
 * through EventOpenAuthorization using the shared _authorizationViewModel. Each approval it grants
 * is added to _authorizeTrackingList as an AuthorizeTrackingEntity.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using static NorreLio.Palladium.Common.Settings.mEnums;
using MessageBox = System.Windows.Forms.MessageBox;
using Application = System.Windows.Forms.Application;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using Palladium.Common.Shared;




namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Support Methods

        /// <summary>
        /// Validate delivery date of the transactions based on the settings
        /// </summary>
        /// <returns></returns>
        private async Task<bool> CheckDeliveryDate()
        {
            // Loads the days this customer is enabled to trade on for accounts receivable
            // enquiries.
            var customerLst = new List<CustomerTradingTimesEntity>(await _customerTradingTimesDB.GetCustomerEnabledDaysByEnquiryType(CustName, Common.Enums.EnquiryType.AccountReceivable.ToString()));
            if (customerLst != null && customerLst.Count > 0)
            {
                // Day names are lower-cased so they compare with the lower-cased DayOfWeek names
                // below, e.g. "Monday" becomes "monday". When the customer has no enabled days,
                // the list is not replaced and keeps its earlier contents.
                _lstAllowDeliveryDays = customerLst.Select(x => { return x.Day.ToLower(); }).ToList();
            }

            // In DefaultButShowWarning mode a non-admin user needs an authoriser when the required
            // date falls outside the trading days, while an admin only gets a yes/no warning.
            if (this._confirmDeliveryDateOnSaleDocumentRequired == PL_ARConfirmDeliveryDateOnSale.DefaultButShowWarning)
            {
                if (!CommonProperties.PL_oCurrentUser.IsAdmin)
                {
                    // The required date's weekday is lower-cased before the lookup, so a Saturday
                    // gives "saturday". When that name is in the allowed list, nothing more
                    // happens and the method returns true.
                    if (!_lstAllowDeliveryDays.Contains(RequiredDatePicker.DayOfWeek.ToString().ToLower()))
                    {
                        // Cleared before any dialog, so every refusal in this branch leaves the
                        // record tag empty. That covers cancelling the dialog and exceptions too.
                        _recordTag = string.Empty;
                        try
                        {
                            // When no handler is attached to open the window, no authorisation is
                            // asked for and the method falls through to return true.
                            if (EventOpenAuthorization != null)
                            {
                                // The title template wraps the dialog's default title. The
                                // candidate authorisers are admins or users with the
                                // confirm-delivery right, and locked-out users are left out.
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.BlockCreditLimit, false);
                                _authorizationViewModel.WindowTitle =
                                    string.Format(
                                        SystemVariables.AuthorizationConfirmDeliveryTitle,
                                        _authorizationViewModel.WindowTitle);
                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                var userList =
                                    new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());

                                foreach (UserEntity userEntity in userList.Where(u => u.IsAdmin || u.ARConfirmDeliveryAllowed))
                                {
                                    if (!userEntity.IsLockedOut)
                                    {
                                        _authorizationViewModel.UserList.Add(userEntity);
                                    }

                                }


                                // Loops until the entered password matches the selected user's. A
                                // false result from the handler means the dialog was cancelled, so
                                // loading is ended and the save is refused. After a wrong password
                                // a warning is shown, the password is cleared and the dialog
                                // reopens.
                                while (true)
                                {
                                    if (!EventOpenAuthorization(_authorizationViewModel))
                                    {
                                        IsLoadingOrConverting = false;
                                        return false;
                                    }


                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                        _authorizationViewModel.SelectedUser.Password)) break;

                                    MessageBox.Show(SystemVariables.PasswordFailure,
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                }

                                // AuthUserName is the approver picked in the dialog and UserName
                                // is the logged-in user. The reason code is copied only when one
                                // was chosen.
                                var confirmDeliveryDateAuthorization = new AuthorizeTrackingEntity
                                {
                                    DocType = 1,
                                    IsAdjust = true,
                                    AuthUserName = _authorizationViewModel.SelectedUser.UserName,
                                    UserName = CommonProperties.PL_oCurrentUser.UserName,
                                    ChangeType = 2 //Required delivery day outside of trading days
                                };

                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                {
                                    confirmDeliveryDateAuthorization.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                }

                                // Appended to the same tracking list that the overdue and credit
                                // limit checks below also add to.
                                _authorizeTrackingList.Add(confirmDeliveryDateAuthorization);

                            }
                        }
                        catch (Exception ex)
                        {
                            // Any failure while loading users or showing the dialog is reported
                            // and blocks the save.
                            ErrorDialog.ShowDialog(ex, false);
                            return false;
                        }
                    }
                }
                else
                {
                    // Admin path. An allowed day short-circuits the condition, so no box appears.
                    // Otherwise any answer but Yes refuses the save.
                    if (!_lstAllowDeliveryDays.Contains(RequiredDatePicker.DayOfWeek.ToString().ToLower()) &&
                        MessageBox.Show(ExceptionMessage.WrongDeliveryDayWarning,
                                        Application.ProductName,
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }


            }
            else if (this._confirmDeliveryDateOnSaleDocumentRequired == PL_ARConfirmDeliveryDateOnSale.ShowWarning)
            {
                //display warning message
                if (!_lstAllowDeliveryDays.Contains(RequiredDatePicker.DayOfWeek.ToString().ToLower()) &&
                        MessageBox.Show(ExceptionMessage.WrongDeliveryDayWarning,
                                        Application.ProductName,
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    // Reached in ShowWarning mode only when the day is outside the allowed list
                    // and the answer was not Yes. This mode gives admins and non-admins the same
                    // prompt, with no authorisation step.
                    _recordTag = string.Empty;
                    return false;
                }
            }
            // Reached on an allowed day, a confirmed warning, a recorded approval, or any other
            // setting value.
            return true;
        }


        /// <summary>
        /// Check the department of the transaction and control save based on settings
        /// </summary>
        /// <returns></returns>
        private bool CheckDepartment()
        {
            // The department counts as blank when none is selected, and also when the first entry
            // of DepartmentList is selected.
            if (SelectedDepartment == null || SelectedDepartment == DepartmentList.FirstOrDefault())
            {
                // RDepartmentReq 1 warns and lets the user carry on by answering Yes.
                // RDepartmentReq 2 blocks with an error. Any other value lets a blank department
                // through.
                if (DefaultOptions.RDepartmentReq == 1)
                {
                    if (MessageBox.Show(ExceptionMessage.DepartmentBlankWarning,
                       Application.ProductName,
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = String.Empty;
                        return false;
                    }
                }
                else if (DefaultOptions.RDepartmentReq == 2)
                {

                    MessageBox.Show(ExceptionMessage.DepartmentBlankError,
                                  Application.ProductName,
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            // Reached when a department is chosen, when the warning was accepted, or when the
            // setting does not require one.
            return true;
        }


        /// <summary>
        /// Handles on-account invoices for a customer whose overdue amount has reached the credit
        /// block threshold. Depending on BlockOnOverdueINV it warns, asks for authorisation, or
        /// does nothing.
        /// </summary>
        private async Task<bool> CheckOverDueInvoicesAllowed()
        {
            // The threshold is kept in the customer's currency. For a foreign-currency customer
            // the home-currency limit is divided by ExchangeValue and rounded to two places, e.g.
            // 500 / 2 gives 250.00. If that division throws, e.g. ExchangeValue 0 gives
            // DivideByZeroException, the exception is swallowed and blockOnover stays 0.
            decimal blockOnover = 0;
            if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
            {
                try
                {
                    blockOnover = Math.Round(this.DefaultOptions.CreditBlockSILimit / ExchangeValue, 2);
                }
                catch
                { }
            }
            else
            {
                blockOnover = DefaultOptions.CreditBlockSILimit;
            }

            // Applies only to on-account invoices with a positive overdue amount at or above the
            // threshold, and not while _isCreditBtnSelected. For example, overdue 300 against a
            // threshold of 250 triggers the check. An overdue amount of 0 never triggers it, even
            // when the threshold is 0.
            if (SelectedPayment == OnAccount && _transactionType == ARSalesType.Invoice
                  && _overDueAmount > 0 && _overDueAmount >= blockOnover && !_isCreditBtnSelected)
            {
                // BlockOnOverdueINV 1 shows a yes/no warning and 2 requires an authoriser; other
                // values let the invoice through.
                if (DefaultOptions.BlockOnOverdueINV == 1)
                {

                    if (MessageBox.Show(ExceptionMessage.OverDueInvoiceWarning,
                   Application.ProductName,
                   MessageBoxButtons.YesNo,
                   MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = String.Empty;
                        return false;
                    }
                }
                else if (DefaultOptions.BlockOnOverdueINV == 2)
                {
                    //Open authorisation window for approval - can't overwrite 
                    try
                    {
                        if (EventOpenAuthorization != null)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.BlockCreditLimit, false);
                            _authorizationViewModel.WindowTitle =
                                string.Format(
                                    SystemVariables
                                        .AuthorizationBlockOverdueInvoiveTitle,
                                    _authorizationViewModel.WindowTitle);
                            // Candidate authorisers are admins or users with ARCreditBlockSI who
                            // are not locked out.
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                            ObservableCollection<UserEntity> userList =
                                new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                            var userLogged = string.Empty;
                            var isAuthorizedByCurrentUser = false;
                            // Only admins and users with the credit block right are offered as
                            // authorisers. Locked-out users are left out, as in the
                            // credit limit check.
                            foreach (UserEntity userEntity in userList.Where(u => (u.IsAdmin || u.ARCreditBlockSI) && !u.IsLockedOut))
                            {
                                _authorizationViewModel.UserList.Add(userEntity);
                                // When the logged-in user is a candidate, they become the
                                // authoriser and the user and password fields are disabled. If
                                // there are reasons to choose from, the list is cut down to that
                                // user and the dialog still opens for a reason. If there are none,
                                // isAuthorizedByCurrentUser skips the dialog entirely.
                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, userEntity.UserName) == 0)
                                {
                                    userLogged = userEntity.UserName;
                                    _authorizationViewModel.UserList.Add(userEntity);
                                    _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                    if (_authorizationViewModel.AuthorizationReasonList != null
                                        && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                    {
                                        _authorizationViewModel.UserList.Clear();
                                        _authorizationViewModel.UserList.Add(userEntity);
                                    }
                                    else
                                    {
                                        isAuthorizedByCurrentUser = true;
                                    }
                                    break;
                                }

                            }

                            // When userLogged is already set, any confirmed dialog is enough and
                            // no password is checked. Otherwise the chosen user's password must
                            // match. Cancelling refuses the save. After a wrong password
                            // userLogged is reset, so the next pass reads the new selection.
                            while (!isAuthorizedByCurrentUser)
                            {
                                if (!EventOpenAuthorization(_authorizationViewModel))
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }

                                if (!string.IsNullOrEmpty(userLogged))
                                {
                                    break;
                                }

                                userLogged = _authorizationViewModel.SelectedUser.UserName;
                                if (CommonFunctions.PasswordMatches(
                                    _authorizationViewModel.Password,
                                    _authorizationViewModel.SelectedUser.Password)) break;

                                MessageBox.Show(SystemVariables.PasswordFailure,
                                    SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                userLogged = "";
                                _authorizationViewModel.Password = null;
                            }

                            // Besides the approver and current user, the record keeps the overdue
                            // amount and invoice total. IsAdjust follows IsAdjustingInv.
                            var invBlockAuthorization = new AuthorizeTrackingEntity
                            {
                                DocType = 1,
                                IsAdjust = IsAdjustingInv,
                                AuthUserName = userLogged,
                                UserName = CommonProperties.PL_oCurrentUser.UserName,
                                ChangeType = 14
                            };
                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                invBlockAuthorization.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            invBlockAuthorization.OverdueValue = _overDueAmount;
                            invBlockAuthorization.TransactionValue = Total;
                            _authorizeTrackingList.Add(invBlockAuthorization);
                        }
                    }
                    catch (Exception ex)
                    {
                        // Failures while loading users or showing the dialog are reported and stop
                        // the save.
                        ErrorDialog.ShowDialog(ex, false);
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }
            // Reached when the check does not apply, the warning was accepted, or an approval was
            // recorded.
            return true;
        }



        /// <summary>
        /// Checks on-account invoices with a positive total against the customer's credit limit.
        /// Prompts or authorisation follow BlockOverCreditLimitINV, and only when _isUseCreditLimit
        /// is set.
        /// </summary>
        private async Task<bool> CheckCustomerCreditLimit()
        {
            if (SelectedPayment == OnAccount && _transactionType == ARSalesType.Invoice && Total > 0)
            {
                //Check approval limits exceeded.
                //Get any existing amount and subtract from current invoice, if we are adjusting.
                decimal adjustingAmount = 0;

                if (IsAdjustingInv)
                {
                    // When an existing invoice is being adjusted, its saved amount for DocNumber
                    // is subtracted so it is not counted twice. For example, a balance of 800 with
                    // 200 already saved and a new total of 500 projects 1100.
                    adjustingAmount = await _salesDB.GetInvoiceAmountForDocument(DocNumber);
                }

                //taking the invoice block level from the co Options Table
                if (this._isUseCreditLimit)
                {
                    // A foreign-currency customer is measured with BalDueF and a block level
                    // converted by ExchangeValue, e.g. 1500 / 1.25 gives 1200.00. A home-currency
                    // customer uses BalDue and the raw block level.
                    decimal blockOnover = 0;
                    decimal balanceDue = 0;
                    CustomerEntity customer = await _salesDB.GetCustomerForCreditCheck(CustName);
                    if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    {
                        blockOnover = Math.Round(this.DefaultOptions.DecBlockOverCreditLimitINV / ExchangeValue, 2);
                        balanceDue = customer.BalDueF;
                    }
                    else
                    {
                        blockOnover = DefaultOptions.DecBlockOverCreditLimitINV;
                        balanceDue = customer.BalDue;
                    }
                    
                    // The standard limit is used unless the override test below replaces it. When
                    // CreditLimitExpiryDate is null, _isTemporaryLimitSet keeps its previous
                    // value.
                    this._creditLimitAmount = customer.CreditLimit;

                    //check whether we have credit limit override.
                    if (customer.CreditLimitExpiryDate != null)
                    {
                        // The override applies only while its expiry is on or after DocumentDate
                        // and the override amount is positive.
                        this._creditLimitExpiryDate = Convert.ToDateTime(customer.CreditLimitExpiryDate);
                        if (this._creditLimitExpiryDate >= DocumentDate && (customer.CreditLimitOverride > 0))
                        {
                            _creditLimitAmount = customer.CreditLimitOverride;
                            _isTemporaryLimitSet = true;
                        }
                        else
                        {
                            _isTemporaryLimitSet = false;
                        }
                    }

                    //check whether we have crossed the approval limits
                    if (balanceDue - adjustingAmount + Total > _creditLimitAmount)
                    {
                        // Reached when the projected balance exceeds the limit, e.g. 800 - 200 +
                        // 500 = 1100 against a limit of 1000. Nothing further happens unless the
                        // projection also reaches blockOnover.
                        bool isAuthorize = false;
                        // In mode 1 the prompt text depends on _isISTerm, and No refuses the save.
                        // In mode 2, admins and users with ARCreditBlockSI must confirm and then
                        // still go through authorisation, while other users go straight to
                        // authorisation.
                        if (DefaultOptions.BlockOverCreditLimitINV == 1
                            && balanceDue - adjustingAmount + Total >= blockOnover)
                        {
                            if (MessageBox.Show(this._isISTerm ? ExceptionMessage.OverCreditLimitInvWarning : ExceptionMessage.OverCreditLimitInvBlock,
                       Application.ProductName,
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) != DialogResult.Yes)
                            {
                                _recordTag = String.Empty;
                                return false;
                            }
                        }
                        else if (DefaultOptions.BlockOverCreditLimitINV == 2
                            && balanceDue - adjustingAmount + Total >= blockOnover)
                        {
                            if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.ARCreditBlockSI)
                            {
                                if (MessageBox.Show(ExceptionMessage.OverCreditLimitInvBlock,
                                   Application.ProductName,
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    _recordTag = String.Empty;
                                    return false;
                                }
                                else
                                {
                                    isAuthorize = true;
                                }
                            }
                            else
                            {
                                isAuthorize = true;
                            }
                        }
                        // Runs the same authorisation flow as the overdue invoice check, titled
                        // for an exceeded credit limit.
                        if (isAuthorize)
                        {
                            //Open authorisation window for approval - can't overwrite 
                            try
                            {
                                if (EventOpenAuthorization != null)
                                {
                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.BlockCreditLimit, false);
                                    _authorizationViewModel.WindowTitle =
                                        string.Format(
                                            SystemVariables
                                                .AuthorizationCreditLimitExceedTitle,
                                            _authorizationViewModel.WindowTitle);
                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                    var userList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                    var userLogged = string.Empty;
                                    var isAuthorizedByCurrentUser = false;
                                    // Candidates are admins or users with ARCreditBlockSI.
                                    // Locked-out users are skipped inside the loop.
                                    foreach (UserEntity userEntity in userList.Where(u => u.IsAdmin || u.ARCreditBlockSI))
                                    {
                                        if (!userEntity.IsLockedOut)
                                        {
                                            _authorizationViewModel.UserList.Add(userEntity);
                                            // The logged-in user becomes the authoriser with the
                                            // fields disabled. With reasons available the list is
                                            // cut down to them and the dialog opens for a reason.
                                            // Without reasons the dialog is skipped.
                                            if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, userEntity.UserName) == 0)
                                            {
                                                userLogged = userEntity.UserName;
                                                _authorizationViewModel.UserList.Add(userEntity);
                                                _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                                if (_authorizationViewModel.AuthorizationReasonList != null
                                                    && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                                {
                                                    _authorizationViewModel.UserList.Clear();
                                                    _authorizationViewModel.UserList.Add(userEntity);
                                                }
                                                else
                                                {
                                                    isAuthorizedByCurrentUser = true;
                                                }
                                                break;
                                            }
                                        }

                                    }

                                    // A preset userLogged accepts any confirmed dialog; otherwise
                                    // the selected user's password must match. Cancelling refuses,
                                    // and a wrong password clears userLogged and the password
                                    // before retrying.
                                    while (!isAuthorizedByCurrentUser)
                                    {
                                        if (!EventOpenAuthorization(_authorizationViewModel))
                                        {
                                            _recordTag = string.Empty;
                                            return false;
                                        }

                                        if (!string.IsNullOrEmpty(userLogged))
                                        {
                                            break;
                                        }

                                        userLogged = _authorizationViewModel.SelectedUser.UserName;
                                        if (CommonFunctions.PasswordMatches(
                                            _authorizationViewModel.Password,
                                            _authorizationViewModel.SelectedUser.Password)) break;

                                        MessageBox.Show(SystemVariables.PasswordFailure,
                                            SystemVariables.ApplicationProductName,
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        userLogged = "";
                                        _authorizationViewModel.Password = null;
                                    }

                                    // Records the approver, the overdue amount and the invoice
                                    // total for the credit limit approval.
                                    var creditAuthExceed = new AuthorizeTrackingEntity
                                    {
                                        DocType = 1,
                                        IsAdjust = IsAdjustingInv,
                                        AuthUserName = userLogged,
                                        UserName = CommonProperties.PL_oCurrentUser.UserName,
                                        ChangeType = 14
                                    };
                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    {
                                        creditAuthExceed.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                    }
                                    creditAuthExceed.OverdueValue = _overDueAmount;
                                    creditAuthExceed.TransactionValue = Total;
                                    _authorizeTrackingList.Add(creditAuthExceed);
                                }
                            }
                            catch (Exception ex)
                            {
                                // Failures during authorisation are reported and stop the save.
                                ErrorDialog.ShowDialog(ex, false);
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                }
            }

            // Reached when the invoice is not on account, the limit is not used or not exceeded,
            // the block level was not reached, or approval was given.
            return true;
        }

        /// <summary>
        /// Looks for other documents of the same transaction type for this customer that already
        /// carry the same Reference. Depending on _referenceCheckEnforced it warns or blocks.
        /// </summary>
        private async Task<bool> CheckReferenceNumberUnique()
        {
            //Return true if no reference is provided, the check is not enforced or the document is a refund
            if (!String.IsNullOrEmpty(Reference) && _referenceCheckEnforced != 0 && _transactionType != ARSalesType.Refund)
            {
                try
                {
                    var Result = await _salesDB.GetDocumentsUsingReference(_transactionType, Reference, CustName);
                    // A match with the current DocNumber is skipped so that saving a document
                    // again does not flag itself. For example, results "INV1" and "INV2" with
                    // DocNumber "INV1" build "INV2 ".
                    if (Result != null && Result.Count() > 0)
                    {
                        var SBFoundReferences = new StringBuilder();
                        foreach (string docNo in Result)
                        {
                            //If the documents are same; then it may be a case to cancel; so every thing is ok
                            if (DocNumber != docNo)
                            {
                                SBFoundReferences.Append(docNo);
                                SBFoundReferences.Append(" ");
                            }
                        }
                        // An empty builder means the only match was this document, so the save
                        // goes on.
                        if (!string.IsNullOrEmpty(Convert.ToString(SBFoundReferences)))
                        {
                            //Document(s) has been found; so follow the instructions from Settings.
                            if (_referenceCheckEnforced == 1)
                            {

                                // Enforcement 1 lists the other documents and lets the user
                                // continue by answering Yes.
                                if (MessageBox.Show(
                                        String.Format(SystemVariables.ReferenceUsedInDocumentsWarning, SBFoundReferences),
                                        Application.ProductName,
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) !=
                                    DialogResult.Yes)
                                {
                                    _recordTag = String.Empty;
                                    return false;
                                }
                            }
                            else if (_referenceCheckEnforced == 2)
                            {
                                // Enforcement 2 lists them and blocks the save; any other non-zero
                                // value lets it through.
                                MessageBox.Show(String.Format(SystemVariables.ReferenceUsedInDocumentsError, SBFoundReferences),
                                               Application.ProductName,
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Warning);
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A lookup failure is reported and stops the save.
                    ErrorDialog.ShowDialog(ex, false);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            // Reached when no reference is given, the check is off, the document is a refund, or
            // no other document uses the reference.
            return true;
        }

        #endregion
    }
}
