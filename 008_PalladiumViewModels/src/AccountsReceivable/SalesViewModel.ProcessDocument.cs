/*
 * Saves the sales order, lay-by or quote on the sales screen. It returns true only when the save
 * turned the document into a sales quote. Before saving it may open a courier item-details dialog,
 * then adds delivery-cost and discount lines and runs overdue and credit-limit checks. Those
 * checks can abort, switch the document to a quote, or require an authorizer, whose approval is
 * queued in _authorizeTrackingList and saved with the document. A new document first gets its next
 * numbers in one fetch. All screen state is copied into a SalesHelperEntity and written by
 * AddUpdateOrderDoc, with a receipt for new lay-bys. Afterwards delivery-cost lines are stripped
 * from the grid, the screen is locked, follow-up actions run, and courier parcel data is written.
 */
#region

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing.Printing;
using System.Linq;
using System.Net.Mail;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.Remoting.Proxies;
using System.Runtime.Serialization.Json;
using System.Threading.Tasks;
using System.Web.Script.Serialization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Xml.Serialization;
using Microsoft.VisualBasic.FileIO;
using Newtonsoft.Json;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.Inventory;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using MailMessage = System.Net.Mail.MailMessage;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Class SalesViewModel.
    /// Implements the <see cref="BaseViewModel" />
    /// Implements the <see cref="IDataErrorInfo" />
    /// </summary>
    /// <seealso cref="BaseViewModel" />
    /// <seealso cref="IDataErrorInfo" />
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private methods
        /// <summary>
        /// Saves the sales.
        /// </summary>
        /// <returns><c>true</c> if the document was converted to a sales quote, <c>false</c> otherwise.</returns>
        private async Task<bool> ProcessDocument()
        {
            // sisidWeightCapture stays null unless the courier branch below builds it, and the
            // parcel step near the end runs only when it is set. isConvert becomes the return
            // value and marks a switch to a sales quote. isProjNotAllocAll is sent into the save
            // and then replaced by the save's result.
            SalesInvoiceItemDetailsViewModel sisidWeightCapture = null;
            var isSalesOrder = false;
            var isConvert = false;
            var isProjNotAllocAll = false;

            try
            {
                // This courier step runs only when a handler is attached for the item-details
                // dialog, the document is a sales order or lay-by, and a delivery method is
                // chosen. Any exception in this block shows an error dialog and returns false
                // before anything is saved.
                if (EventOpenSalesInvoiceItemDetails != null && (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.Layby) && !string.IsNullOrEmpty(SelectedDeliveryMethod))
                {
                    var loEnvSetting = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);
                    if (loEnvSetting != null && loEnvSetting.IsEnableEnvironment && loEnvSetting.IsSalesOrder)
                    {
                        // A delivery method set up as a courier-enabled sales order but with an
                        // empty courier prefix stops the save, with a message naming the document
                        // type.
                        if (loEnvSetting.CourierPrefix == string.Empty)
                        {
                            string documentTypeTitle = "Sales Order";
                            if (_transactionType == ARSalesType.Layby) { documentTypeTitle = "Lay-By"; }

                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.PrefixShouldNotBlank, documentTypeTitle));
                            return false;
                        }
                        else
                        {
                            // The courier prefix gets the part of DocNumber after its first
                            // hyphen. For example, "SO-00123" with prefix "ABC" gives "ABC00123".
                            // A DocNumber without a hyphen makes loName[1] throw, which the catch
                            // below turns into an error dialog and a false result. Only the
                            // fetched setting object is changed.
                            string[] loName = DocNumber.Split(new char[] { '-' });
                            loEnvSetting.CourierPrefix = loEnvSetting.CourierPrefix + loName[1];

                            // The view model built here is kept so that its weight, dimension and
                            // address values can be read in the parcel step at the end. The dialog
                            // is raised through the event with the same values. A false answer
                            // adds a fresh grid row back and cancels the save.
                            sisidWeightCapture = new SalesInvoiceItemDetailsViewModel(DocNumber, loEnvSetting.CourierPrefix, loEnvSetting.CourierServiceType, _transactionType, IsAdjustingInv, CustName, ShipDescription);
                            if (EventOpenSalesInvoiceItemDetails(DocNumber, loEnvSetting.CourierPrefix, loEnvSetting.CourierServiceType, _transactionType, IsAdjustingInv, CustName, ShipDescription) == false)
                            {
                                ValidateGridAddNewIfNeeded(false, true, false, true);
                                return false;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }

            try
            {
                DeliveryCostsAdd(); // Must be done first.
                if (DiscountPercent != 0) { SaveDiscountLine(); }  // DeliveryCosts Modification should be done first

                // Overdue checks apply to new sales orders and lay-bys, and to adjusted ones only
                // when the customer was changed. isSalesOrder is set here and passed into the
                // save, and it stays true even if a prompt below switches the document to a quote.
                if ((_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.Layby) && (!IsAdjusting || (IsAdjusting && _isCustomerChanged)))
                {
                    isSalesOrder = true;

                    // Only on-account documents and lay-bys are checked against overdue invoices.
                    if (_isOnAccount || _transactionType == ARSalesType.Layby)
                    {
                        decimal creditBlockSOLimit = 0;

                        // With multicurrency on and a foreign customer currency, the home-currency
                        // threshold is converted and rounded to 2 places. For example, 1000 / 15.5
                        // gives 64.52. If the division throws, for example on a zero exchange
                        // value, the threshold stays 0, so any non-negative total reaches it.
                        if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                        {
                            try
                            {
                                creditBlockSOLimit = Math.Round(DefaultOptions.CreditBlockSOLimit / ExchangeValue, 2);
                            }
                            catch
                            {
                            }
                        }
                        else
                        {
                            creditBlockSOLimit = DefaultOptions.CreditBlockSOLimit;
                        }

                        // The check needs an overdue balance and a total at or above the
                        // threshold. With a threshold of 500, a total of 499 passes untouched. A
                        // BlockOnOverdueORD value of 1 takes the prompt path and 2 the block path.
                        // Any other non-zero value does nothing.
                        if (DefaultOptions.BlockOnOverdueORD != 0 && _overDueAmount > 0 && Total >= creditBlockSOLimit)
                        {
                            if (DefaultOptions.BlockOnOverdueORD == 1)
                            {
                                if (DefaultOptions.BlockOnOverdueORDConvert)
                                {
                                    string documentTypeTitle = "Sales Order";
                                    if (_transactionType == ARSalesType.Layby) { documentTypeTitle = "Lay-By"; }

                                    // Yes switches the document to a sales quote for the rest of
                                    // this method. No saves it unchanged as a sales order or
                                    // lay-by. Cancel aborts the save.
                                    DialogResult msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ConvertToSalesQuotesConfirmation, "Sales Quote", documentTypeTitle),
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                                    if (msgResult == DialogResult.Yes)
                                    {
                                        _transactionType = ARSalesType.Quote;
                                        isConvert = true;
                                    }
                                    else if (msgResult == DialogResult.No) { }
                                    else if (msgResult == DialogResult.Cancel)
                                    {
                                        return false;
                                    }
                                }
                                else
                                {
                                    // Without the convert option the user can only confirm and
                                    // continue, or abort.
                                    DialogResult msgResult = System.Windows.Forms.MessageBox.Show(SystemVariables.OverdueInvoicesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question);
                                    if (msgResult == DialogResult.Yes)
                                    { }
                                    else
                                    {
                                        return false;
                                    }
                                }
                            }
                            else if (DefaultOptions.BlockOnOverdueORD == 2) // Block
                            {
                                if (DefaultOptions.BlockOnOverdueORDConvert)
                                {
                                    // On the block path with the convert option, Yes turns the
                                    // document into a quote without any authorization. No keeps
                                    // the document type but requires an authorizer.
                                    DialogResult msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.OverdueInvoicesBlockedConfirmation, "Sales Quote"),
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                    if (msgResult == DialogResult.Yes)
                                    {
                                        _transactionType = ARSalesType.Quote;
                                        isConvert = true;
                                    }
                                    else if (msgResult == DialogResult.No)
                                    {
                                        try
                                        {
                                            // Authorization happens only when a handler is
                                            // attached. With no handler, nothing is recorded and
                                            // the save continues.
                                            if (EventOpenAuthorization != null)
                                            {
                                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Credit);
                                                _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle,
                                                    _authorizationViewModel.WindowTitle);

                                                // Only users whose SalesInvoice flag is set can
                                                // authorize.
                                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers()).Where(x => x.SalesInvoice));

                                                // If the current user is in the list, the user and
                                                // password fields are locked. When no authorization
                                                // reasons are loaded, the prompt is skipped and the
                                                // current user is recorded as authorizer. Otherwise
                                                // the list is cut down to that user, so the dialog
                                                // only asks for a reason.
                                                var userN = string.Empty;
                                                var skipPrompt = false;
                                                //Need to check current user have permission.
                                                foreach (UserEntity item in _authorizationViewModel.UserList)
                                                {
                                                    if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, item.UserName) == 0)
                                                    {
                                                        userN = item.UserName;
                                                        _authorizationViewModel.IsEnableUser = false;
                                                        _authorizationViewModel.IsEnablePassword = false;
                                                        if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                        {
                                                            skipPrompt = true;
                                                            break;
                                                        }
                                                        else
                                                        {
                                                            _authorizationViewModel.UserList.Clear();
                                                            _authorizationViewModel.UserList.Add(item);
                                                        }
                                                        break;
                                                    }
                                                }
                                                // Prompt for User and Password
                                                while (!skipPrompt)
                                                {
                                                    // The dialog repeats until it is cancelled, which
                                                    // aborts the save, or until a password matches. When
                                                    // the current user was preset, userN is already
                                                    // filled, so the loop ends after one confirmed
                                                    // dialog without a password check. A wrong password
                                                    // clears userN and the password before the next try.
                                                    if (EventOpenAuthorization(_authorizationViewModel))
                                                    {
                                                        if (userN.Length > 0) { break; }
                                                        userN = _authorizationViewModel.SelectedUser.UserName;
                                                    }
                                                    else
                                                    {
                                                        return false;
                                                    }

                                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                    {
                                                        break; // break out if password is correct
                                                    }
                                                    else
                                                    {
                                                        System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                                        userN = "";
                                                        _authorizationViewModel.Password = null;
                                                    }
                                                }

                                                // The approval record is only queued here. It is
                                                // written with the document because
                                                // _authorizeTrackingList goes into
                                                // salesHelper.AuthorizeTrackingList. ChangeType is
                                                // 23 for a lay-by and 15 otherwise.
                                                AuthorizeTrackingEntity loATE = new AuthorizeTrackingEntity();
                                                loATE.DocType = 1; //AR
                                                loATE.IsAdjust = IsAdjusting; //IN-5573:
                                                loATE.AuthUserName = userN;
                                                loATE.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                loATE.ChangeType = _transactionType == ARSalesType.Layby ? 23 : 15; // Overdue Invoice
                                                if (_authorizationViewModel.SelectedAuthorizationReason != null) { loATE.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason; }
                                                loATE.OverdueValue = _overDueAmount;
                                                loATE.TransactionValue = Total;

                                                _authorizeTrackingList.Add(loATE);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ErrorDialog.ShowDialog(ex);
                                            return false;
                                        }
                                    }
                                }
                                else
                                {
                                    try
                                    {
                                        // Without the convert option, the block path goes straight
                                        // to authorization. It uses the same user filtering,
                                        // current-user shortcut and password loop as the branch
                                        // above.
                                        if (EventOpenAuthorization != null)
                                        {
                                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Credit);
                                            _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle,
                                                _authorizationViewModel.WindowTitle);

                                            // As in the earlier branch, the user list shrinks to
                                            // just the current user when that user qualifies.
                                            var userN = string.Empty;
                                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers()).Where(x => x.SalesInvoice));

                                            var skipPrompt = false;
                                            //Need to check current user have permission.
                                            foreach (UserEntity item in _authorizationViewModel.UserList)
                                            {
                                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, item.UserName) == 0)
                                                {
                                                    userN = item.UserName;
                                                    _authorizationViewModel.IsEnableUser = false;
                                                    _authorizationViewModel.IsEnablePassword = false;
                                                    // If the current user qualifies and no reasons are
                                                    // loaded, the prompt is skipped entirely. Otherwise
                                                    // the dialog is limited to that user.
                                                    if (_authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                    {
                                                        skipPrompt = true;
                                                        break;
                                                    }

                                                    _authorizationViewModel.UserList.Clear();
                                                    _authorizationViewModel.UserList.Add(item);
                                                    break;
                                                }
                                            }
                                            // Prompt for User and Password
                                            while (!skipPrompt)
                                            {
                                                // Cancelling the dialog aborts the save. A preset
                                                // current user ends the loop without a password
                                                // check. Any other selection must pass
                                                // PasswordMatches, or the user is warned and asked
                                                // again.
                                                if (!EventOpenAuthorization(_authorizationViewModel))
                                                {
                                                    return false;
                                                }
                                                if (userN.Length > 0) { break; }
                                                userN = _authorizationViewModel.SelectedUser.UserName;

                                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                {
                                                    break; // break out if password is correct
                                                }
                                                System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                                userN = "";
                                                _authorizationViewModel.Password = null;
                                            }

                                            AuthorizeTrackingEntity loATE = new AuthorizeTrackingEntity();
                                            loATE.DocType = 1; //AR
                                            loATE.IsAdjust = IsAdjusting; //IN-5573:
                                            loATE.AuthUserName = userN;
                                            loATE.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                            loATE.ChangeType = 15; // Overdue Invoice
                                            if (_authorizationViewModel.SelectedAuthorizationReason != null) { loATE.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason; }
                                            loATE.OverdueValue = _overDueAmount;
                                            loATE.TransactionValue = Total;

                                            _authorizeTrackingList.Add(loATE);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        ErrorDialog.ShowDialog(ex);
                                        return false;
                                    }
                                }
                            }
                        }
                    }
                }

                // The credit-limit check applies only while the document is still a sales order or
                // lay-by, so a document already switched to a quote above skips it. It also needs
                // the option on, a positive total, and _isUseCreditLimit set.
                if ((_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.Layby) && (DefaultOptions.OverCreditLimit != 0 && Total > 0 && _isUseCreditLimit))
                {
                    var customerDetail = await _salesDB.GetCustomerForCreditCheck(CustName);

                    decimal loCreditBlockSOLimit = 0;
                    decimal balDue;

                    // A foreign-currency customer is compared on the foreign balance BalDueF, with
                    // the block threshold converted by the exchange value. For example, 2000 / 16
                    // gives 125.00. A home-currency customer uses BalDue and the threshold as
                    // configured.
                    if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    {
                        loCreditBlockSOLimit = Math.Round(DefaultOptions.BlockOverCreditLimitSO / Convert.ToDecimal(ExchangeValue), 2);
                        balDue = customerDetail.BalDueF;
                    }
                    else
                    {
                        loCreditBlockSOLimit = DefaultOptions.BlockOverCreditLimitSO;
                        balDue = customerDetail.BalDue;
                    }

                    // The normal credit limit applies unless an expiry date is set, that date is
                    // on or after the document date, and the override amount is positive. In that
                    // case the override replaces the limit.
                    _creditLimitAmount = customerDetail.CreditLimit;
                    if (customerDetail.CreditLimitExpiryDate != null)
                    {
                        _creditLimitExpiryDate = Convert.ToDateTime(customerDetail.CreditLimitExpiryDate);

                        if (_creditLimitExpiryDate >= DocumentDate && customerDetail.CreditLimitOverride > 0)
                        {
                            _creditLimitAmount = customerDetail.CreditLimitOverride;
                        }
                    }

                    // The limit counts as exceeded when the existing balance plus this document
                    // passes it. For example, a balance of 800 plus a total of 300 gives 1100,
                    // which is over a limit of 1000.
                    if (balDue + Total > _creditLimitAmount)
                    {
                        string documentTypeTitle = "Sales Order";
                        if (_transactionType == ARSalesType.Layby) { documentTypeTitle = "Lay-By"; }

                        switch (DefaultOptions.OverCreditLimit)
                        {
                            // OverCreditLimit 1 prompts only when balance plus total also exceeds
                            // the block threshold. OverCreditLimit 2 compares the document total
                            // alone against that threshold. Other values fall through without
                            // action.
                            case 1:  // prompt
                                if (balDue + Total > loCreditBlockSOLimit)
                                {
                                    // A quote being turned into a sales order gets a plain
                                    // continue-or-abort question and is never offered a switch
                                    // back to a quote.
                                    if (IsQuoteToSo)
                                    {
                                        DialogResult msgResult;
                                        msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderProcessing, documentTypeTitle),
                                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                        if (msgResult == DialogResult.Yes)
                                        { }
                                        else
                                        {
                                            return false;
                                        }
                                    }
                                    else
                                    {
                                        // With the convert option, Yes turns the document into a
                                        // quote, No saves it as it is, and Cancel aborts.
                                        if (DefaultOptions.OverCreditLimitConvert)
                                        {
                                            DialogResult msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderProcessConversion, documentTypeTitle, "Sales Quote"),
                                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                                            if (msgResult == DialogResult.Yes)
                                            {
                                                _transactionType = ARSalesType.Quote;
                                                isConvert = true;
                                            }
                                            else if (msgResult == DialogResult.No) { }
                                            else if (msgResult == DialogResult.Cancel)
                                            {
                                                return false;
                                            }
                                        }
                                        else
                                        {
                                            DialogResult msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, documentTypeTitle),
                                            SystemVariables.ApplicationProductName,
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                            if (msgResult == DialogResult.Yes)
                                            {  }
                                            else
                                            {
                                                return false;
                                            }
                                        }
                                    }
                                }

                                break;
                            case 2:  // block
                                // On the block path only the document total is compared with the
                                // threshold. For example, a total of 900 against a threshold of
                                // 1000 skips all of this even though the credit limit was
                                // exceeded.
                                if (Total >= loCreditBlockSOLimit)
                                {
                                    var loIsContinue = false;
                                    // For a quote being turned into a sales order, admins and
                                    // users holding the lay-by or sales-order credit-block right
                                    // are asked first, and No aborts. Every other user goes
                                    // straight to authorization.
                                    if (IsQuoteToSo == true)
                                    {
                                        if (CommonProperties.PL_oCurrentUser.IsAdmin || (_transactionType == ARSalesType.Layby ? CommonProperties.PL_oCurrentUser.ARCreditBlockLB : CommonProperties.PL_oCurrentUser.ARCreditBlockSO))
                                        {
                                            DialogResult msgResult;

                                            msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, documentTypeTitle),
                                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                            if (msgResult == DialogResult.Yes)
                                            {
                                                loIsContinue = true;
                                            }
                                            else if (msgResult == DialogResult.No)
                                            {
                                                return false;
                                            }
                                        }
                                        else
                                        {
                                            loIsContinue = true;
                                        }
                                    }
                                    else// Process for - Convert to Sales Quote??
                                    {
                                        // With the convert option, Yes makes the document a quote
                                        // with no authorization, and No leads to authorization.
                                        // Without it, the same rights check as above decides
                                        // between a confirm prompt and direct authorization.
                                        if (DefaultOptions.OverCreditLimitConvert)
                                        {
                                            DialogResult msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderConvertToSalesQuotes, documentTypeTitle, "Sales Quote"),
                                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                            if (msgResult == DialogResult.Yes)
                                            {
                                                _transactionType = ARSalesType.Quote;
                                                isConvert = true;
                                            }
                                            else if (msgResult == DialogResult.No)
                                            {
                                                loIsContinue = true;
                                            }
                                        }
                                        else
                                        {
                                            if (CommonProperties.PL_oCurrentUser.IsAdmin || (_transactionType == ARSalesType.Layby ? CommonProperties.PL_oCurrentUser.ARCreditBlockLB : CommonProperties.PL_oCurrentUser.ARCreditBlockSO))
                                            {
                                                DialogResult msgResult;

                                                msgResult = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, documentTypeTitle),
                                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                if (msgResult == DialogResult.Yes)
                                                {
                                                    loIsContinue = true;
                                                }
                                                else if (msgResult == DialogResult.No)
                                                {
                                                    return false;
                                                }
                                            }
                                            else
                                            {
                                                loIsContinue = true;
                                            }
                                        }
                                    }

                                    // loIsContinue is true when the document keeps its type past
                                    // the credit block. An approver must then be chosen, unless no
                                    // handler is attached or the current-user shortcut below
                                    // applies.
                                    if (loIsContinue)
                                    {
                                        try
                                        {
                                            if (EventOpenAuthorization != null)
                                            {
                                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Credit);
                                                _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle,
                                                    _authorizationViewModel.WindowTitle);

                                                // Here the user list is built by adding users with
                                                // the SalesInvoice flag one by one from the fetched
                                                // list, rather than by replacing the list.
                                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();


                                                ObservableCollection<UserEntity> loUserList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());

                                                var userN = string.Empty;
                                                var skipPrompt = false;
                                                //Need to check current user have permission.

                                                foreach (UserEntity item in loUserList.Where(x => x.SalesInvoice))
                                                {
                                                    _authorizationViewModel.UserList.Add(item);
                                                    if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, item.UserName) == 0)
                                                    {
                                                        userN = item.UserName;
                                                        _authorizationViewModel.UserList.Add(item);
                                                        _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;

                                                        if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                        {
                                                            skipPrompt = true;
                                                            break;
                                                        }

                                                        _authorizationViewModel.UserList.Clear();
                                                        _authorizationViewModel.UserList.Add(item);
                                                        break;
                                                    }

                                                }
                                                // Prompt for User and Password
                                                while (!skipPrompt)
                                                {
                                                    if (!EventOpenAuthorization(_authorizationViewModel))
                                                    {
                                                        return false;
                                                    }
                                                    if (!String.IsNullOrEmpty(userN))
                                                    {
                                                        break;
                                                    }

                                                    // The first user in the list is taken as the
                                                    // authorizer when none was selected. When the
                                                    // current user qualified, the list was cut down
                                                    // to that user.
                                                    if (_authorizationViewModel.SelectedUser == null)
                                                    {
                                                        _authorizationViewModel.SelectedUser = _authorizationViewModel.UserList.ElementAt(0);
                                                    }
                                                    userN = _authorizationViewModel.SelectedUser.UserName;
                                                    // The chosen user's stored password must match what
                                                    // was typed. A mismatch warns, clears the password
                                                    // and shows the dialog again.
                                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                                        _authorizationViewModel.SelectedUser.Password))
                                                    {
                                                        break; // break out if password is correct
                                                    }
                                                    System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                                        MessageBoxIcon.Exclamation);
                                                    userN = "";
                                                    _authorizationViewModel.Password = null;
                                                }

                                                AuthorizeTrackingEntity loATE = new AuthorizeTrackingEntity();
                                                loATE.DocType = 1; //AR
                                                loATE.IsAdjust = IsAdjusting; //IN-5573:
                                                loATE.AuthUserName = userN;
                                                loATE.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                loATE.ChangeType = _transactionType == ARSalesType.Layby ? 23 : 15; // Credit limit exceeded
                                                if (_authorizationViewModel.SelectedAuthorizationReason != null) { loATE.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason; }
                                                // For a credit-limit approval, OverdueValue holds
                                                // the block threshold, not an overdue amount.
                                                loATE.OverdueValue = loCreditBlockSOLimit;
                                                loATE.TransactionValue = Total;
                                                _authorizeTrackingList.Add(loATE);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ErrorDialog.ShowDialog(ex);
                                            return false;
                                        }
                                    }
                                }

                                break;
                        }
                    }
                }

                // Only new documents get numbers here. An adjusted document keeps its DocNumber.
                // All next numbers are cached in fields that GetNextDocNumber and the helper below
                // use, and the ones for quotes, sales orders and lay-bys are advanced after a
                // successful save.
                if (!IsAdjusting) // New Entry
                {
                    // This is optimised to get all DocNumbers in one Database Hit.
                    LastIDEntity laLastID = await _salesDB.GetNextDocNumbersSales();

                    _nextInvoiceNumber = laLastID.InvNumber;
                    _nextSONumber = laLastID.SONumber;
                    _nextLBNumber = laLastID.LBNumber;
                    _nextQuoteNumber = laLastID.QuoteNumber;
                    _nextCNNumber = laLastID.CNNumber;
                    _nextCRNumber = laLastID.CRNumber;

                    DocNumber = await GetNextDocNumber(0);
                }

                #region Sales History Analysis - Copy by Reference - Begin
                // The helper is a snapshot of the screen that the save reads, and the save also
                // writes results back into it. A department of "- none -", in any letter case, is
                // stored as null. Null optional fields 1 to 12 become empty strings, while fields
                // 13 and 14 pass through as they are. Amounts are also formatted in the customer's
                // currency.
                var salesHelper = new SalesHelperEntity
                {
                    IsAdjusting = IsAdjusting,
                    CustomerCurrencyCode = CustomerCurrencyCode,
                    DocumentNumber = DocNumber,
                    TransactionType = (byte)(int)_transactionType,
                    JournalDate = DocumentDate,
                    Required = RequiredDatePicker,
                    CustName = CustName,
                    UserName = CommonProperties.PL_oCurrentUser.UserName,
                    SoldTo = CustDesc,
                    ShipTo = ShipDescription,
                    Reference = Reference ?? string.Empty,
                    DiscountPercentage = DiscountPercent,
                    VAT = VAT,
                    Total = Total,
                    DeliveryCost = DeliveryCost,
                    ExchangeValue = ExchangeValue,
                    DiscountAmount = Discount,
                    SubTotal = SubTotal,
                    Notes = Notes,
                    SelectedSalesPerson = SelectedSalesPerson,
                    AdditionalInfo = AdditionalInfo,
                    Term = SelectedTerms,
                    SelectedDepartment = string.Compare(SelectedDepartment.ToLower(), "- none -") == 0 ? null : SelectedDepartment,
                    Field1 = OptionalField0 ?? string.Empty,
                    Field2 = OptionalField1 ?? string.Empty,
                    Field3 = OptionalField2 ?? string.Empty,
                    Field4 = OptionalField3 ?? string.Empty,
                    Field5 = OptionalField4 ?? string.Empty,
                    Field6 = OptionalField5 ?? string.Empty,
                    Field7 = OptionalField6 ?? string.Empty,
                    Field8 = OptionalField7 ?? string.Empty,
                    Field9 = OptionalField8 ?? string.Empty,
                    Field10 = OptionalField9 ?? string.Empty,
                    Field11 = OptionalField10 ?? string.Empty,
                    Field12 = OptionalField11 ?? string.Empty,
                    SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode),
                    DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode),
                    VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode),
                    TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode),
                    DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode),
                    Field13 = OptionalField12,
                    Field14 = OptionalField13,
                    IsSalesFreehandQuotes = IsSalesFreeHandQuotes,
                    SalesFQDocNumber = SalesFQDocNumber,
                    SelectedStatusType = SelectedStatusType,
                    IsBookmarkChecked = IsBookmarkChecked,
                    IsBookmarkChkVisible = IsBookMarkChkVisible,
                    SelectedCreditNote = SelectedCreditNote,
                    IsRepairChecked = IsRepairChecked,
                    IsDeliveryMethodVisible = IsDeliveryMethodVisible,
                    SelectedDeliveryMethod = SelectedDeliveryMethod,
                    IsActivateProcessingDoc = DefaultOptions.ActivateProcessingDocument,
                    TotalWeight = Weight,
                    TotalVolWeight = Volumetric,
                    SelectedRevisionNumber = SelectedRevisionNumber,
                    IsAllowReceiptOnSalesOrder = _defaultSalesPersons.IsAllowReceiptOnSalesOrder,
                    IsFixDocNumber = _isFixDocNumber,
                    IsCreditRequestConvert = _isCreditRequestConvert,
                    NextInvoiceNumber = _nextInvoiceNumber,
                    InvNumber = CommonProperties.PL_oCurrentUser.InvNumber,
                    SONumber = CommonProperties.PL_oCurrentUser.SONumber,
                    LBNumber = CommonProperties.PL_oCurrentUser.LBNumber,
                    CNNumber = CommonProperties.PL_oCurrentUser.CNNumber,
                    CRNumber = CommonProperties.PL_oCurrentUser.CRNumber,
                    QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber,
                    DocumentType = DocumentType,
                    Title = _title,
                    NextSONumber = _nextSONumber,
                    NextLBNumber = _nextLBNumber,
                    NextCNNumber = _nextCNNumber,
                    NextCRNumber = _nextCRNumber,
                    NextQuoteNumber = _nextQuoteNumber,
                    CreditNote = SystemVariables.CreditNote,
                    CreditRequest = SystemVariables.CreditRequest,
                    TaxNotSetup = TaxCodes.TaxNotSetup,
                    SalesEntities = SalesEntities,
                    IsSPLineLevel = DefaultOptions.ARSalesPersonLevel,
                    DimensionsList = DimensionsList,
                    IsISTerm = _isISTerm,
                    IsQuoteToSo = IsQuoteToSo, //Order -> Sales Quote -> sales order
                    ExistingQuoteNumber = _existingQuoteNumber, //The number of originator Quote for a predefined sales order
                    AuthorizeTrackingList = _authorizeTrackingList,
                    IsCustomerChanged = _isCustomerChanged,
                    OldCustomerName = _oldCustomerName,
                    TempGuid = _tempGuid,
                    PODGuid = _pODGuid,
                    IsProjNotAllocAll = isProjNotAllocAll,
                    
                    //Sales History Analysis - Begin
                    PL_MulticurrencyEnabled = SystemVariables.PL_MulticurrencyEnabled,
                    PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled,
                    //Sales History Analysis - End

                    IsSalesOrder = isSalesOrder
                };

                // Only the location name is sent, and null when no delivery location is selected.
                if (DeliveryLocationSelected != null)
                {
                    salesHelper.DeliveryLocationSelected = DeliveryLocationSelected.LocationName;
                }
                else
                {
                    salesHelper.DeliveryLocationSelected = null;
                }

                salesHelper.EDI = EDI; //Universal Monitor
                salesHelper.IsPODRequired = IsPODRequired;
                salesHelper.IsWorkshop = IsWorkshop;
                // Split-payment values are copied for any lay-by that has a split-payments view
                // model. The amount on account is the order total minus the non-account payments.
                // For example, 1000 − 400 gives 600.
                if ((_transactionType == ARSalesType.Layby) && _splitPaymentsViewModel != null)
                {
                    salesHelper.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                    salesHelper.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                    salesHelper.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                    salesHelper.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);
                    salesHelper.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                    salesHelper.PaymentAccount = _splitPaymentsViewModel.OrderTotal() - _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                }

                // A negative total outside a conversion records the picked document as the invoice
                // being returned. Otherwise the field is empty.
                salesHelper.ReturnInvoiceNo = !_isConverting && Total < 0 ? PickedDocumentNumber : string.Empty;

                //Get ESD setting
                if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString())
                {
                    // The flag is set only when ESD is enabled and its country is Uganda.
                    salesHelper.IsUgandaCountryTransaction = true;
                }
                else
                {
                    salesHelper.IsUgandaCountryTransaction = false;
                }

                var returnDoc = default(SalesHelperEntity);
                // A new lay-by is saved together with a receipt for what was paid now. Tenders
                // marked OnAccount are left out of that amount. For example, cash 200 and card 100
                // with 700 on account gives 300. Adjusted lay-bys and every other type are saved
                // without a receipt.
                if (!IsAdjusting && _transactionType == ARSalesType.Layby)
                {
                    decimal nonOnAccountPaymentAmount = default(decimal);
                    PaymentList = _splitPaymentsViewModel.TenderTypesEntities;
                    foreach (TenderTypesEntity payment in PaymentList)
                    {
                        if (!payment.OnAccount)
                        {
                            nonOnAccountPaymentAmount += payment.MethodAmount;
                        }
                    }
                    salesHelper.TotalLaybyTendered = nonOnAccountPaymentAmount;
                    salesHelper.SelectedDocDepartment = salesHelper.SelectedDepartment;
                    ReceiptsHelper receiptsHelper = await PrepareLaybyReceiptHelperEntity(salesHelper);

                    var loReturn = await _salesDB.AddUpdateOrderDoc(salesHelper, receiptsHelper);
                    returnDoc = loReturn;
                }
                else
                {
                    var laSaleHelp = await _salesDB.AddUpdateOrderDoc(salesHelper, null);
                    returnDoc = laSaleHelp;
                }

                // The saved document's lines, number, temp guid and project-allocation flag
                // replace the screen's values, so DocNumber may differ from the number requested
                // above. Module is read from the helper, which the save may have updated.
                _tempGuid = returnDoc.TempGuid;
                Module = salesHelper.Module;

                IsSalesFreeHandQuotes = salesHelper.IsSalesFreehandQuotes;
                isProjNotAllocAll = returnDoc.IsProjNotAllocAll;
                SalesEntities = returnDoc.SalesEntities;
                DocNumber = returnDoc.DocumentNumber;

                if (_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.SalesInvoice ||
                        _transactionType == ARSalesType.Layby)
                {
                    GetRevisionDetails();
                }

                SaveOptionalFieldsAutoComplete();

                // Only new documents advance the cached counter for their type. For example,
                // saving a new quote numbered 120 leaves _nextQuoteNumber at 121.
                if (!IsAdjusting && _transactionType == ARSalesType.Quote)
                {
                    _nextQuoteNumber = _nextQuoteNumber + 1;
                }
                else if (!IsAdjusting && _transactionType == ARSalesType.SalesInvoice)
                {
                    _nextSONumber = _nextSONumber + 1;
                }
                else if (!IsAdjusting && _transactionType == ARSalesType.Layby)
                {
                    _nextLBNumber = _nextLBNumber + 1;
                }

                salesHelper = null;
                #endregion Sales History Analysis - Copy by Reference - End
            }
            catch (Exception ex)
            {
                int count;
                // When the save fails, grid lines with no item number are removed, delivery-cost
                // lines are taken back out, and a fresh entry row is added. This leaves the grid
                // editable for another try before the error is shown and false is returned.
                for (count = 0; count < SalesEntities.Count; count++)
                {
                    var loSalesEntityForTextLookup = SalesEntities.ElementAt(count);
                    if (string.IsNullOrEmpty(loSalesEntityForTextLookup.Number))
                    {
                        SalesEntities.Remove(loSalesEntityForTextLookup);
                    }
                }
                

                #region Delivery Cost
                // The delivery-cost list is rebuilt from the grid before the cost lines are
                // removed, so the lines added at the start can be added again on the next save.
                DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
                int lnDCREmoving;
                if (SalesEntities != null)
                {
                    // The loop walks backwards so RemoveAt does not shift lines that have not been
                    // checked yet.
                    for (lnDCREmoving = SalesEntities.Count() - 1; lnDCREmoving >= 0; lnDCREmoving--)
                    {
                        try
                        {
                            SalesEntity loT1 = SalesEntities.ElementAt(lnDCREmoving);
                            if (loT1.IsCostDel)
                            {
                                SalesEntities.RemoveAt(lnDCREmoving);
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
                #endregion Delivery Cost

                ValidateGridAddNewIfNeeded(false, false, false, true);
                ErrorDialog.ShowDialog(ex);
                return false;
            }

            #region Delivery Cost
            // After a successful save the same removal runs. The delivery-cost lines added before
            // saving are kept in DeliveryCostList and removed from the visible grid.
            DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
            int lnDCRemoving;
            if (SalesEntities != null)
            {
                for (lnDCRemoving = SalesEntities.Count() - 1; lnDCRemoving >= 0; lnDCRemoving--)
                {
                    try
                    {
                        SalesEntity loT1 = SalesEntities.ElementAt(lnDCRemoving);
                        if (loT1.IsCostDel)
                        {
                            SalesEntities.RemoveAt(lnDCRemoving);
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            #endregion Delivery Cost

            // Each line's original and remaining sales-order quantities are reset to its stock
            // quantity after the save.
            foreach (var firstOrDefault in SalesEntities)
            {
                firstOrDefault.OrigSOQtyStock = firstOrDefault.StockQty;
                firstOrDefault.SOQtyRemain = firstOrDefault.StockQty;
            }

            LockDownAfterRecord();

            var projectAllocated = false;
            string quoteNumber = string.Empty;
            // The project allocation screen opens only when project sales is enabled and the save
            // reported lines not fully allocated. The document is then reloaded below unless the
            // screen is being cleared.
            if (DefaultOptions.ProjSales && isProjNotAllocAll)
            {
                OpenProjectAllocation();
                projectAllocated = true;
            }

            SendSMSIfNecessary();
            // When the document became a quote, its saved number is kept for the message below and
            // the type is set back to SalesInvoice. Otherwise, if the option to clear documents is
            // on for anything but an invoice, the screen starts a new sale when
            // IsMustStartNewAfterRecord is set.
            if ((DefaultOptions.ARClearDocs && _transactionType != ARSalesType.Invoice) || isConvert == true)
            {
                if (isConvert == true)
                {
                    quoteNumber = DocNumber;
                    _transactionType = ARSalesType.SalesInvoice;
                }
                else if (IsMustStartNewAfterRecord)
                {
                    NewSales();
                }
            }
            else
            {
                // Reloading picks up the allocations made in the project screen.
                if (projectAllocated)
                {
                    LoadDocument(DocNumber);
                }
            }

            if (isConvert == true)
            {
                var showCQ = false;
                // Users without the sales-quotes right are told the quote number. No returns false
                // here even though the quote was saved, and it skips the parcel step. Users with
                // the right go straight on.
                if (!CommonProperties.PL_oCurrentUser.ARSalesQuotes)
                {
                    if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesQuoteGenerated,
                        quoteNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        showCQ = true;
                    }
                    else
                    {
                        return false;
                    }
                }
                // A new, empty quote screen is raised through EventOpenSalesForm when a handler is
                // attached.
                SalesViewModel salesViewModel = new SalesViewModel (ARSalesType.Quote, false, false, false, "", false);
                _sqDocNumber = quoteNumber; //Allows detection of the generated transaction, invoked from Sales screen only.

                if (EventOpenSalesForm != null)
                { EventOpenSalesForm(salesViewModel); }

                // For a user without the quotes right who chose to see the quote, the toolbar
                // actions on this screen are all disabled.
                if (showCQ == true)
                {
                    IsNewEnabled = false;
                    IsOpenEnabled = false;
                    IsAdjustEnabled = false;
                    IsPreviousNumberEnabled = false;
                    IsNextNumberEnabled = false;
                    IsProjectEnabled = false;
                    IsAttachFileEnabled = false;
                    IsOptionalEnabled = false;
                    IsChangeCustomerEnabled = false;
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                    IsFileFormsSetupEnabled = false;
                    IsViewPriceEnabled = false;
                    IsCRMEnabled = false;
                }
            }

            #region Universal Monitor - Delivery Methods

            // The delivery-method setting is fetched again and must still mark the method as a
            // courier-enabled sales order before parcels are written. The save number assigned
            // above is used. A document converted to a quote skips this step.
            if ((_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.Layby) && !isConvert && SelectedDeliveryMethod != null && sisidWeightCapture != null)
            {
                // The parcel step uses the view model from the item-details step and the final
                // document number from the save. It is skipped when the document was switched to a
                // quote.
                var loEnvSetting = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);
                if (loEnvSetting != null && loEnvSetting.IsEnableEnvironment && loEnvSetting.IsSalesOrder)
                {
                    var loParcel = new InvoiceDocParcelsEntity()
                    {
                        WaybillNo = sisidWeightCapture.WaybillNumber,
                        ServiceType = sisidWeightCapture.ServiceType,
                        NoOfParcel = sisidWeightCapture.NoOfParcel,
                        Mass = sisidWeightCapture.Weight,
                        Height = sisidWeightCapture.Height,
                        Length = sisidWeightCapture.Length,
                        Width = sisidWeightCapture.Width,
                        ReceiverAddr1 = sisidWeightCapture.Street1,
                        ReceiverAddr2 = sisidWeightCapture.Street2,
                        ReceiverAddr3 = sisidWeightCapture.Suburb,
                        ReceiverAddr4 = sisidWeightCapture.City,
                        ReceiverAddr5 = sisidWeightCapture.PostCode,
                    };
                    // The parcel row is written first. Per-parcel dimensions are written only when
                    // more than one entry was captured, and with one entry or none only the parcel
                    // row is kept. The integration process runs after both.
                    await _salesDB.OrderDocParcelInsert(DocNumber, loParcel);
                    if (sisidWeightCapture.ParcelDetailData != null)
                    {
                        if (sisidWeightCapture.ParcelDetailData.Count > 1)
                        {
                            await _salesDB.OrderDocParcelDimensionInsert(DocNumber, sisidWeightCapture.ParcelDetailData.ToList());
                        }
                    }

                    //Parcel
                    await EnvironIntegrationProcess();

                }
            }
            #endregion Universal Monitor - Delivery Methods            

            // Paths that reach this line return true only when a prompt switched the document to a
            // sales quote. Every abort or error path returns false earlier.
            return isConvert;
        }
        #endregion Private methods
    }
}
