/*
 * Validates a sales document before it is saved and builds its FEFTPaymentEntity payment requests.
 * CheckValidation is the entry point. It drops unnumbered lines, throws
 * InvalidUserOperationException for hard field errors, then runs the sub-checks in a fixed order
 * and stops at the first one that returns false. Settings in _defaultOptions decide whether each
 * rule passes, asks a Yes/No question or blocks the save. The overdue and credit-limit rules can
 * also demand an authorization dialog, whose outcome is appended to _authorizeTrackingList. The
 * split-payment view model set up during validation is reused later by ProcessPayment to turn the
 * chosen tenders into payment requests.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using Microsoft.VisualBasic.FileIO;
using DevExpress.Mvvm;
using Palladium.CustomControls;
using Palladium.BusinessService;
using Palladium.Common.Constants;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// A department counts as missing when it is empty or is the literal "- None -" entry.
        /// RDepartmentReq 1 asks the user whether to save without one, 2 refuses outright, and any
        /// other value lets the document through. On refusal _recordTag is cleared and false is
        /// returned, which makes CheckValidation stop before any later check runs.
        /// </summary>
        private bool CheckDepartment()
        {
            if (string.IsNullOrEmpty(SelectedDepartment) || SelectedDepartment == "- None -")
            {
                if (_defaultOptions.RDepartmentReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                        System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.RDepartmentReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankError,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Exclamation);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Follows the same warn (1) / block (2) / ignore rule as the department check, this time
        /// driven by SalesPersonReq. Sales orders are exempt: for them a blank sales person passes
        /// whatever the setting is.
        /// </summary>
        private bool CheckSalesPerson()
        {
            if (string.IsNullOrEmpty(SelectedSalesPerson) && _transactionType != WSTransactionType.SalesOrder)
            {
                if (_defaultOptions.SalesPersonReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                        System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.SalesPersonReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankError,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Exclamation);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// A reference made only of spaces counts as blank here because it is trimmed. RefReq then
        /// picks between asking (1), refusing (2) or ignoring the gap.
        /// </summary>
        private bool CheckReferenceNumberBlank()
        {
            if (Reference == null || Reference.Trim().Length == 0)
            {
                if (_defaultOptions.RefReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                        System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.RefReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankError,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Exclamation);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            return true;
        }
       
        /// <summary>
        /// Looks for other documents of the same transaction type and customer that already use
        /// this reference. The search is skipped when the reference is null or empty, when
        /// enforcement is NoCheck, or for embedded invoices. Any failure in the lookup is reported
        /// through ErrorDialog and treated as a failed check rather than a pass.
        /// </summary>
        private async Task<bool> CheckReferenceNumberUnique()
        {
            if (!string.IsNullOrEmpty(Reference) && _referenceCheckEnforced != (int)RefrenceCheckEnforced.NoCheck &&
                _transactionType != WSTransactionType.InvoiceEmbedded)
            {
                try
                {
                    var documentList =
                        await _createQuotationDB.GetDocumentsUsingReferenceForWS(_transactionType, Reference,
                            CustomerName);

                    // No matches at all, or a null result, means the reference is unused.
                    if (documentList == null || documentList.Count() == 0)
                    {
                        return true;
                    }

                    // Builds a space-separated list of the matching document numbers, leaving out
                    // the document being edited so that re-saving it does not count as a clash.
                    // For example, matches "Q10", "Q12" and current DocNumber "Q12" give "Q10 ",
                    // which is what the message later shows.
                    var referenceList = new StringBuilder();
                    foreach (var item in documentList)
                    {
                        if (DocNumber != item)
                        {
                            referenceList.Append(item);
                            referenceList.Append(" ");
                        }
                    }

                    // If the only match was the current document the builder stays empty, and the
                    // method falls through to return true.
                    if (!string.IsNullOrEmpty(Convert.ToString(referenceList)))
                    {
                        // NoRule lets the user accept a duplicate reference after a Yes/No prompt,
                        // while MustEnter refuses it. Any other enforcement value passes without a
                        // message.
                        if (_referenceCheckEnforced == (int)RefrenceCheckEnforced.NoRule)
                        {
                            if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsWarning, referenceList),
                                System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                                System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                            {
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                        else if (_referenceCheckEnforced == (int)RefrenceCheckEnforced.MustEnter)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsError, referenceList),
                                System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                System.Windows.Forms.MessageBoxIcon.Exclamation);
                            _recordTag = string.Empty;
                            return false;
                        }
                    }
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            return true;
        }

        private async Task<bool> CheckOverDueInvoicesAllowed()
        {
            // The limit starts at zero and only changes in the branches below. If the division
            // throws, for example when ExchangeValue is zero, the empty catch leaves it at zero.
            Decimal blockOverdueInvoiceLimit = default;

            // For a foreign-currency customer with multicurrency enabled, the configured limit is
            // divided by the exchange value and rounded to two places. For example, 1000 / 0.8
            // gives 1250.00.
            if (SystemVariables.PL_MulticurrencyEnabled &&
                String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
            {
                try
                {
                    blockOverdueInvoiceLimit = Math.Round(_defaultOptions.CreditBlockSILimit / ExchangeValue, 2);
                }
                catch
                {

                }
            }
            else
            {
                blockOverdueInvoiceLimit = _defaultOptions.CreditBlockSILimit;
            }

            // Only on-account invoices are checked, and only when some amount is overdue and that
            // amount reaches the limit. With a limit of 500 and 500 overdue the rule applies,
            // because the comparison is >=.
            if (SelectedPayment == OnAccount && _transactionType == WSTransactionType.Invoice && _overDueAmount > Decimal.Zero &&
                _overDueAmount >= blockOverdueInvoiceLimit)
            {
                // Warning mode asks once; answering anything but Yes aborts the save.
                if (_defaultOptions.BlockOnOverdueINV == (int)BlockOverDueInvoices.Warning)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.OverDueInvoiceWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                        System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.BlockOnOverdueINV == (int)BlockOverDueInvoices.ErrorWithAuth)
                {
                    // ErrorWithAuth mode needs a named authoriser. When nobody listens on
                    // EventOpenAuthorization the whole block is skipped, and the check passes
                    // without adding a tracking entry.
                    try
                    {
                        if (EventOpenAuthorization != null)
                        {
                            // The dialog is built as a CreditLimit authorization, and only its
                            // title is changed here to the overdue-invoice wording.
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditLimit, false);
                            _authorizationViewModel.WindowTitle =
                                string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle,
                                _authorizationViewModel.WindowTitle);

                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                            var userList =
                                new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                            var aRAuthorizedUserName = string.Empty;
                            var isAuthorized = false;

                            // Only administrators and users with the credit block right may
                            // authorise. As in the credit limit check, locked-out users are
                            // filtered out here.
                            foreach (var user in userList.Where(u => (u.IsAdmin || u.WSCreditBlockIJB) && !u.IsLockedOut))
                            {
                                _authorizationViewModel.UserList.Add(user);
                                // When the signed-in user is one of the eligible users, that user
                                // is preselected and the user and password fields are locked. Any
                                // users not yet reached by the loop are never added to the list.
                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, user.UserName) == 0)
                                {
                                    aRAuthorizedUserName = user.UserName;
                                    _authorizationViewModel.UserList.Add(user);
                                    _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;

                                    // With no reasons to pick from there is nothing to ask, so the
                                    // eligible current user counts as authorised at once and no
                                    // dialog is shown.
                                    if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                    {
                                        isAuthorized = true;
                                        break;
                                    }

                                    // Otherwise the list is cut down to the current user alone, so
                                    // the dialog is only used to choose a reason.
                                    _authorizationViewModel.UserList.Clear();
                                    _authorizationViewModel.UserList.Add(user);

                                    break;
                                }
                            }

                            // Repeats the dialog until it is authorised; cancelling the dialog at
                            // any point aborts the save. A preselected current user is accepted
                            // without a password. A user picked from the list must type a matching
                            // password: a mismatch shows a warning, clears the password and the
                            // recorded name, and shows the dialog again.
                            while (!isAuthorized)
                            {
                                if (!EventOpenAuthorization(_authorizationViewModel))
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }

                                if (String.IsNullOrEmpty(aRAuthorizedUserName))
                                {
                                    aRAuthorizedUserName = _authorizationViewModel.SelectedUser.UserName;

                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                        _authorizationViewModel.SelectedUser.Password))
                                        break;

                                    System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure,
                                        SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                        System.Windows.Forms.MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                    aRAuthorizedUserName = string.Empty;
                                }
                                else
                                    break;
                            }

                            // Records who approved the override so it can be saved with the
                            // document. The overdue amount and the document Total are stored with
                            // it, and the reason is added only if one was picked.
                            var authorizeTracking = new AuthorizeTrackingEntity
                            {
                                DocType = 4,
                                IsAdjust = IsEnabledAdjust,
                                AuthUserName = aRAuthorizedUserName,
                                UserName = CommonProperties.PL_oCurrentUser.UserName,
                                ChangeType = 20
                            };

                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                authorizeTracking.ReasonCode =
                                    _authorizationViewModel.SelectedAuthorizationReason;
                            }

                            authorizeTracking.OverdueValue = _overDueAmount;
                            authorizeTracking.TransactionValue = Total;
                            _authorizeTrackingList.Add(authorizeTracking);
                        }
                    }
                    catch (Exception exception)
                    {
                        ErrorDialog.ShowDialog(exception);
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Credit-limit check for on-account invoices with a positive Total; it only runs when
        /// _isUseCreditLimit is set. Like the overdue check, it can warn, or require authorization
        /// through the same dialog loop, and it adds a tracking entry when an override is approved.
        /// </summary>
        private async Task<bool> CheckCustomerCreditLimit()
        {
            if (SelectedPayment == OnAccount && _transactionType == WSTransactionType.Invoice && Total > Decimal.Zero)
            {
                Decimal adjustingAmount = default;

                // When an existing document is being adjusted, the invoice amount already stored
                // for DocNumber is taken off the balance so that it is not counted twice.
                if (IsEnabledAdjust)
                    adjustingAmount = await _salesDB.GetInvoiceAmountForDocument(DocNumber);

                if (_isUseCreditLimit)
                {
                    Decimal blockOverdueInvoiceLimit = default;
                    Decimal customerBalance = default;
                    CustomerEntity caCustomer = await _salesDB.GetCustomerForCreditCheck(CustomerName);

                    // Unlike the overdue check, this branch is chosen by currency code alone. A
                    // foreign-currency customer is measured on BalDueF with the limit divided by
                    // ExchangeValue, and a home-currency customer on BalDue with the raw limit.
                    if (String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    {
                        blockOverdueInvoiceLimit = Math.Round(_defaultOptions.DecBlockOverCreditLimitINV / ExchangeValue, 2);
                        customerBalance = caCustomer.BalDueF;
                    }
                    else
                    {
                        blockOverdueInvoiceLimit = _defaultOptions.DecBlockOverCreditLimitINV;
                        customerBalance = caCustomer.BalDue;
                    }

                    _creditLimitAmount = caCustomer.CreditLimit;

                    // A temporary override limit replaces the normal credit limit while its expiry
                    // date is on or after the document date and the override is positive. With no
                    // expiry date, _isTemporaryLimitSet keeps whatever value it already had.
                    if (caCustomer.CreditLimitExpiryDate != null)
                    {
                        _creditLimitExpiryDate = Convert.ToDateTime(caCustomer.CreditLimitExpiryDate);

                        if (_creditLimitExpiryDate >= DocumentDate && caCustomer.CreditLimitOverride > Decimal.Zero)
                        {
                            _creditLimitAmount = caCustomer.CreditLimitOverride;
                            _isTemporaryLimitSet = true;
                        }
                        else
                            _isTemporaryLimitSet = false;
                    }

                    // Projected balance = balance - adjusting amount + Total. For example, 800 -
                    // 200 + 500 = 1100, which is over a limit of 1000. The warn or authorize rules
                    // below then apply only if 1100 also reaches blockOverdueInvoiceLimit.
                    if ((customerBalance - adjustingAmount + this.Total) > _creditLimitAmount)
                    {
                        bool isValidmove = false;
                        // In warning mode, the message text depends on _isISTerm. A Yes lets the
                        // save continue without authorization, because isValidmove stays false.
                        if (_defaultOptions.BlockOverCreditLimitINV == (int)BlockOverDueInvoices.Warning && (customerBalance - adjustingAmount + Total) >= blockOverdueInvoiceLimit)
                        {
                            if (System.Windows.Forms.MessageBox.Show(_isISTerm ? ExceptionMessage.OverCreditLimitInvWarning : ExceptionMessage.OverCreditLimitInvBlock, System.Windows.Forms.Application.ProductName,
                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                            {
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                        else if (_defaultOptions.BlockOverCreditLimitINV == (int)BlockOverDueInvoices.ErrorWithAuth && (customerBalance - adjustingAmount + Total) >= blockOverdueInvoiceLimit)
                        {
                            // In ErrorWithAuth mode, an admin or a user holding the credit-block
                            // right confirms first and then goes through the dialog. Any other
                            // user is sent straight to the dialog so that someone else can
                            // authorise.
                            if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.WSCreditBlockIJB)
                            {
                                if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.OverCreditLimitInvBlock, System.Windows.Forms.Application.ProductName,
                                    System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                {
                                    isValidmove = true;
                                }
                                else
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                            else
                            {
                                isValidmove = true;
                            }
                        }

                        if (isValidmove)
                        {
                            try
                            {
                                if (EventOpenAuthorization != null)
                                {
                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditLimit, false);
                                    _authorizationViewModel.WindowTitle =
                                        string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle,
                                        _authorizationViewModel.WindowTitle);

                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                    var userList =
                                        new ObservableCollection<UserEntity>(
                                        await _commonAccessDB.GetARUsers());
                                    var aRAuthorizedUserName = string.Empty;
                                    var isAuthorized = false;

                                    // Same user selection and retry loop as in
                                    // CheckOverDueInvoicesAllowed. Here locked-out users are
                                    // skipped inside the loop rather than in the filter, which
                                    // gives the same list.
                                    foreach (var user in userList.Where(u => u.IsAdmin || u.WSCreditBlockIJB))
                                    {
                                        if (!user.IsLockedOut)
                                        {
                                            _authorizationViewModel.UserList.Add(user);
                                            if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, user.UserName) == 0)
                                            {
                                                aRAuthorizedUserName = user.UserName;
                                                _authorizationViewModel.UserList.Add(user);
                                                _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;

                                                if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                {
                                                    isAuthorized = true;
                                                    break;
                                                }

                                                _authorizationViewModel.UserList.Clear();
                                                _authorizationViewModel.UserList.Add(user);

                                                break;
                                            }
                                        }
                                    }

                                    while (!isAuthorized)
                                    {
                                        if (!EventOpenAuthorization(_authorizationViewModel))
                                        {
                                            _recordTag = string.Empty;
                                            return false;
                                        }

                                        if (String.IsNullOrEmpty(aRAuthorizedUserName))
                                        {
                                            aRAuthorizedUserName = _authorizationViewModel.SelectedUser.UserName;

                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                break;

                                            System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure,
                                                SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                                System.Windows.Forms.MessageBoxIcon.Warning);
                                            _authorizationViewModel.Password = null;
                                            aRAuthorizedUserName = string.Empty;
                                        }
                                        else
                                            break;
                                    }

                                    // Same tracking fields as the overdue override except DocType,
                                    // so the two kinds of approval can be told apart.
                                    var authorizeTracking = new AuthorizeTrackingEntity
                                    {
                                        DocType = 1,
                                        IsAdjust = IsEnabledAdjust,
                                        AuthUserName = aRAuthorizedUserName,
                                        UserName = CommonProperties.PL_oCurrentUser.UserName,
                                        ChangeType = 20
                                    };

                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    {
                                        authorizeTracking.ReasonCode =
                                            _authorizationViewModel.SelectedAuthorizationReason;
                                    }

                                    authorizeTracking.OverdueValue = _overDueAmount;
                                    authorizeTracking.TransactionValue = Total;
                                    _authorizeTrackingList.Add(authorizeTracking);
                                }
                            }
                            catch (Exception exception)
                            {
                                ErrorDialog.ShowDialog(exception);
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Checks the document lines themselves. A blank grid, or a grid holding a single line with
        /// no Number, is rejected. Each numbered line needs a tax code unless it is a discount-tax
        /// line, a zero price must be confirmed, and a missing unit throws. Unlike the other
        /// checks, the rejections here leave _recordTag untouched.
        /// </summary>
        private async Task<bool> CheckIfValidLineToPost()
        {
            try
            {
                if (ProcessDocDTEntities != null)
                {
                    if (ProcessDocDTEntities.Count == 0 || (ProcessDocDTEntities.Count == 1 &&
                        ProcessDocDTEntities.Any(x => String.IsNullOrEmpty(x.Number) || x.Number == String.Empty)))
                    {
                        System.Windows.Forms.MessageBox.Show(
                            string.Format(ExceptionMessage.InvalidLineMessage),
                            System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation);

                        return false;
                    }

                    if (ProcessDocDTEntities.Count > 0)
                    {
                        // lineIndex counts every row, numbered or not, so the 1-based line number
                        // in each message matches the row's position in the collection.
                        var lineIndex = 0;
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (!String.IsNullOrEmpty(item.Number))
                            {
                                if (!item.IsDiscountTAX)
                                {
                                    if (string.IsNullOrEmpty(item.TaxCode) || string.IsNullOrWhiteSpace(item.TaxCode))
                                    {
                                        System.Windows.Forms.MessageBox.Show(
                                            string.Format(ExceptionMessage.TaxCodeBlank, lineIndex + 1),
                                            System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                            System.Windows.Forms.MessageBoxIcon.Exclamation);

                                        return false;
                                    }
                                }

                                // A zero price needs a Yes, except on rows marked deleted and when
                                // the document is for an internal asset.
                                if (item.Price == Decimal.Zero && !item.IsDeletedRow && !InternalAssetInfo.IsInternalAsset)
                                {
                                    if (System.Windows.Forms.MessageBox.Show(
                                        ExceptionMessage.ZeroSellingPriceWarning, SystemVariables.ApplicationProductName,
                                        System.Windows.Forms.MessageBoxButtons.YesNo,
                                        System.Windows.Forms.MessageBoxIcon.Question) !=
                                        System.Windows.Forms.DialogResult.Yes)
                                        return false;
                                }

                                // Throwing rather than returning lets the catch below show the
                                // message through ErrorDialog and return false.
                                if (item.Unit == null || String.IsNullOrEmpty(item.Unit))
                                {
                                    throw new InvalidUserOperationException("Line #" + (lineIndex + 1) + " Does Not Have a Buy Unit.");
                                }
                            }

                            lineIndex += 1;
                        }
                    }

                    // For a sales order on HP terms while receipts on sales orders are disabled, a
                    // No answer turns the setting on in the database and in _defaultSalesPersons,
                    // and validation continues. Any other answer throws the cancellation message.
                    if (_transactionType == WSTransactionType.SalesOrder)
                    {
                        var terms = await _salesDB.GetISTerm(SelectedTerms);
                        if (terms.IsHP && !_defaultSalesPersons.IsAllowReceiptOnSalesOrder)
                        {
                            if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ActivateSettingConfirmation, SystemVariables.ApplicationProductName,
                                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) !=
                                                System.Windows.Forms.DialogResult.No)
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionCancelledForReceiptProcessing);

                            await _salesDB.UpdateReceiptOnSalesOrder();
                            _defaultSalesPersons.IsAllowReceiptOnSalesOrder = true;
                        }
                    }
                }
                else
                {
                    // A null line collection is treated the same as an empty one.
                    System.Windows.Forms.MessageBox.Show(
                        string.Format(ExceptionMessage.InvalidLineMessage),
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Exclamation);

                    return false;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Runs the full validation in order: hard field checks that throw, then date prompts, then
        /// the sub-checks. Every exception, including the InvalidUserOperationException thrown for
        /// user errors, is shown through ErrorDialog and ends in false, so callers only ever see
        /// true or false.
        /// </summary>
        private async Task<bool> CheckValidation()
        {
            try
            {
                // Replaces the line collection with a copy that holds only numbered lines, so
                // every later check, and anything that reads the collection after validation, sees
                // the filtered set.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>(ProcessDocDTEntities.Where(x => !String.IsNullOrEmpty(x.Number)));

                if (SelectedServiceableItemName != null)
                {
                    if (SelectedServiceableItemName != null && (string.IsNullOrEmpty(SelectedServiceableItemName.ServiceableItemName) ||
                        string.IsNullOrWhiteSpace(SelectedServiceableItemName.ServiceableItemName)))
                    {
                        throw new InvalidUserOperationException(SystemVariables.SelectServiceableItem);
                    }
                }

                if (String.IsNullOrEmpty(CustomerName) ||
                    String.IsNullOrWhiteSpace(CustomerName))
                {
                    throw new InvalidUserOperationException(SystemVariables.CustomerNameRequired);
                }

                // Any line of Type 11 with a cost of zero or less stops the save.
                if (ProcessDocDTEntities.Any(s => s.Type == 11 && s.Cost <= 0))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ZeroCostBOItemsMessage);
                }

                // Customers on credit hold cannot be invoiced for a positive Total. A zero Total
                // is also refused when the first line's InvoicedQty, read here as weekNumber, is
                // above zero. A negative Total passes.
                if (_isCreditHold && _transactionType == WSTransactionType.Invoice)
                {
                    var weekNumber = ProcessDocDTEntities.FirstOrDefault() != null
                        ? ProcessDocDTEntities.FirstOrDefault().InvoicedQty
                        : 0;
                    if (Total > 0 || (Total == 0 && weekNumber > 0))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CustOnCreditHoldWorkshopMessage);
                    }
                }

                if (_transactionType == WSTransactionType.Invoice && SelectedPayment == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.PaymentMethodRequuired);
                }
                else if (_transactionType == WSTransactionType.Invoice && SelectedPayment != null)
                {
                    // A payment method that is not on account, not split payment and not on an IS
                    // term must have a GL account number.
                    if (!_isOnAccount && SelectedPayment != SystemVariables.SplitPayment && !_isISTerm &&
                    string.IsNullOrEmpty(AccountNumber))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.GLAccountRequired);
                    }
                }

                if (SelectedTerms == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTermRequired);
                }

                // An on-account invoice on an IS term is refused while _accountBalanceTag is
                // positive.
                if (SelectedPayment == OnAccount && _transactionType == WSTransactionType.Invoice &&
                    _accountBalanceTag > Decimal.Zero && _isISTerm)
                {
                    _recordTag = string.Empty;
                    throw new InvalidUserOperationException(ExceptionMessage.DebitSalesTermNotAllowed);
                }

                // Dates more than seven days either side of the session date need confirmation.
                // The comparisons are strict, so a document dated exactly seven days ahead passes
                // silently and one dated eight days ahead prompts.
                if (DocumentDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(7) &&
                           System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate,
                           System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                           System.Windows.Forms.MessageBoxIcon.Question) !=
                           System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }

                if (DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7) &&
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate,
                    System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                    System.Windows.Forms.MessageBoxIcon.Question) !=
                    System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }

                // The sub-checks run in this order and each short-circuits the rest, so a user who
                // declines an earlier prompt never sees the authorization or split-payment
                // dialogs.
                if (!CheckReferenceNumberBlank())
                {
                    return false;
                }

                if (!CheckSalesPerson())
                {
                    return false;
                }

                if (!CheckDepartment())
                {
                    return false;
                }

                if (!await CheckOverDueInvoicesAllowed())
                {
                    return false;
                }

                if (!await CheckCustomerCreditLimit())
                {
                    return false;
                }

                if (!await CheckIfValidLineToPost())
                {
                    return false;
                }

                // The split-payment dialog runs before the reference uniqueness lookup, so the
                // lookup happens only once payment is settled.
                if (!await CallSplitPaymentAuto())
                {
                    return false;
                }

                if (!await CheckReferenceNumberUnique())
                {
                    return false;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return false;
            }
            
            return true;
        }

        /// <summary>
        /// Thin wrapper that passes on the result of SplitPaymentAutoInvoke.
        /// </summary>
        private async Task<bool> CallSplitPaymentAuto()
        {
            if (!await SplitPaymentAutoInvoke())
                return false;

            return true;
        }

        /// <summary>
        /// For invoices, opens the split-payment form when the payment is split, or when COD split
        /// payment is switched on and the customer is a COD customer. Closing the form without
        /// accepting aborts the save, and any exception is shown and also aborts it.
        /// </summary>
        private async Task<bool> SplitPaymentAutoInvoke()
        {
            if (_transactionType == WSTransactionType.Invoice)
            {
                try
                {
                    // Created once and kept, so the tenders entered here are still available when
                    // ProcessPayment runs later.
                    if (_splitPaymentsViewModel == null)
                        _splitPaymentsViewModel = new SplitPaymentsViewModel(false);

                    if ((_defaultOptions.ARSplitPmtOnCOD && _isCODCustomer == true) || SelectedPayment == SystemVariables.SplitPayment)
                    {
                        // Without multicurrency the home currency is used even for foreign
                        // customers.
                        var currency = SystemVariables.PL_MulticurrencyEnabled
                            ? CustomerCurrencyCode
                            : SystemVariables.PL_HomeCurrencyCode;

                        // With a zero Total no split is needed, and the payment method falls back
                        // to the customer's default tender type, or to null if that tender is not
                        // in PaymentList.
                        if (Total != Decimal.Zero)
                        {
                            // The form reopens only when no split has been recorded yet or the
                            // total changed since. For example, a Total of -150 against an
                            // OrderValue of 150 does not reopen it, because the absolute value is
                            // compared.
                            if (!IsSplitPmtUsed || _splitPaymentsViewModel.OrderValue != Math.Abs(Total))
                            {
                                bool isNonDisplayLocations = false;
                                // When the selected terms are one of the COD term names, the form
                                // is loaded with isNonDisplayLocations set.
                                if (_CODTermNames != null && _CODTermNames.Any() && _CODTermNames.Contains(SelectedTerms))
                                    isNonDisplayLocations = true;

                                await _splitPaymentsViewModel.LoadTheForm(Total, IsEnabledRecordButton, false, DocNumber, currency,
                                    IsSplitPmtUsed, isNonDisplayLocations, "", false, false, "", false, false, false, false, false,
                                    Decimal.Zero, ExchangeValue);

                                if (OpenSplitPayment())
                                {
                                    // After the user accepts, the payment shows as split payment
                                    // if PaymentList offers it and becomes null otherwise.
                                    // IsSplitPmtUsed then stops the form from reopening on the
                                    // next validation unless the total changes.
                                    SelectedPayment = PaymentList.Any(p => p.Name == SystemVariables.SplitPayment)
                                        ? SystemVariables.SplitPayment
                                        : (string)null;
                                    IsSplitPmtUsed = true;
                                }
                                else
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                        }
                        else
                            SelectedPayment = PaymentList.Any(p => p.Name == _customerDefaultTenderType)
                                ? _customerDefaultTenderType
                                : (string)null;
                    }
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception);
                    _recordTag = string.Empty;
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Builds the payment requests for a saved invoice with a non-zero Total. Other documents,
        /// and zero totals, return an empty list.
        /// </summary>
        public List<FEFTPaymentEntity> ProcessPayment()
        {

            if (_transactionType == WSTransactionType.Invoice)
            {
                if (Total != Decimal.Zero)
                {
                    var paymentDB = new TenderTypesDB();

                    // Uses the same condition as SplitPaymentAutoInvoke, so the tenders captured
                    // in that form are the ones sent. If the view model was never created,
                    // execution falls through to the empty list.
                    if ((_defaultOptions.ARSplitPmtOnCOD && _isCODCustomer == true) || SelectedPayment == SystemVariables.SplitPayment)
                    {
                        if (_splitPaymentsViewModel != null)
                            return _splitPaymentsViewModel.PrepairFEFTServiceRequest(_splitPaymentsViewModel.TenderTypesEntities
                                , DocNumber, false);
                    }
                    else
                    {
                        if (_splitPaymentsViewModel == null)
                            _splitPaymentsViewModel = new SplitPaymentsViewModel(false);

                        // A single, non-split payment is wrapped as one tender carrying the whole
                        // Total, so both paths go through PrepairFEFTServiceRequest.
                        var aTenderList = new TenderTypesEntity();
                        aTenderList.Name = SelectedPayment;
                        aTenderList.MethodAmount = Total;

                        if (_splitPaymentsViewModel != null)
                            return _splitPaymentsViewModel.PrepairFEFTServiceRequest((new ObservableCollection<Entities.TenderTypesEntity> { aTenderList }),
                                DocNumber, false);
                    }
                }
            }

            return new List<FEFTPaymentEntity>();
        }



    }
}
