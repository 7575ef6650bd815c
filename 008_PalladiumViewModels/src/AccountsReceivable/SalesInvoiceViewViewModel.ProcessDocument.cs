/*
 * Saves a sales document in one long async pass. New sales orders and lay-bys may first go through
 * a courier details step. New on-account sales orders then face overdue-invoice and credit-limit
 * checks, which may turn the order into a sales quote or require an authorization. Everything is
 * then persisted through a SalesHelperEntity handed to the sales database. After the save, the
 * method rebuilds delivery-cost lines and totals, locks the form, may open project allocation,
 * send an SMS and open the new quote in its own form, and ends by writing courier parcel data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using Palladium.ViewModels.HelperClasses;
using Palladium.Entities.AccountsReceivable;
using DevExpress.Xpf.Grid;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Web;
using Palladium.CustomControls;

using System.ComponentModel;
using Palladium.Entities;
using Palladium.Reports;
using System.Threading.Tasks;

using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Newtonsoft.Json;

using System.Xml.Serialization;
using System.Dynamic;
using GrapeCity.ActiveReports.Viewer.Win;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region EventHandlers

        /// <summary>
        /// Shared fields such as _transactionType, DocNumber, SalesEntities,
        /// _authorizationViewModel and _authorizeTrackingList change along the way, and later steps
        /// read them. An early return after DeliveryCostsAdd leaves the added delivery-cost and
        /// discount lines in the grid. Only the save's catch and the success path move
        /// delivery-cost lines back out.
        /// </summary>
        public async Task<bool> ProcessDocument()
        {
            // Stays null unless the courier branch below runs. The parcel block near the end reads
            // its waybill, size and address properties from this instance.
            SalesInvoiceItemDetailsViewModel salesItemDetailsViewModel = null;
            try
            {
                // The courier step runs only when a handler is attached to
                // EventOpenSalesInvoiceItemDetails, the document is a sales order or lay-by, and a
                // delivery method is chosen. Otherwise processing goes straight to the
                // delivery-cost, discount and credit steps.
                if (EventOpenSalesInvoiceItemDetails != null && (_transactionType == ARSalesType.SalesOrders || _transactionType == ARSalesType.LayBy) && !string.IsNullOrEmpty(SelectedDeliveryMethod))
                {
                    // Courier settings are looked up by the delivery method name. A null result, a
                    // disabled environment or a courier not flagged for sales orders skips the
                    // details step without any message.
                    DeliveryMethodsEntity courier = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);
                    if (courier != null && courier.IsEnableEnvironment && courier.IsSalesOrder)
                    {
                        // An enabled courier needs a prefix because the prefix is combined with
                        // the document number below. An empty prefix stops processing with a
                        // message naming the document kind, either Sales Order or Lay-By.
                        if (courier.CourierPrefix == string.Empty)
                        {
                            string documentName = "Sales Order";
                            if (_transactionType == ARSalesType.LayBy)
                            {
                                documentName = "Lay-By";
                            }
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.PrefixShouldNotBlank, documentName));
                            return false;
                        }

                        // DocNumber must contain a hyphen: the second segment after splitting on
                        // hyphens is appended to the prefix, so prefix ABC with SO-1001 gives
                        // ABC1001. Without a hyphen, the index throws and the catch below reports
                        // it and returns false. The prefix uses DocNumber as it stands before the
                        // save step renumbers new documents.
                        string[] docNumberParts = DocNumber.Split('-');
                        // The combined value is written onto the fetched courier entity only. It
                        // is then passed both to the view model constructor and to the event
                        // handler.
                        courier.CourierPrefix = courier.CourierPrefix + docNumberParts[1];
                        salesItemDetailsViewModel = new SalesInvoiceItemDetailsViewModel(DocNumber, courier.CourierPrefix, courier.CourierServiceType, _transactionType, IsAdjustingInv, CustName, ShipDescription);
                        // The handler receives the same arguments as the constructor, not the view
                        // model itself. A false result restores the grid's add-new row through
                        // ValidateGridAddNewIfNeeded and stops processing before any delivery-cost
                        // or discount line is added.
                        if (!EventOpenSalesInvoiceItemDetails(DocNumber, courier.CourierPrefix, courier.CourierServiceType, _transactionType, IsAdjustingInv, CustName, ShipDescription))
                        {
                            ValidateGridAddNewIfNeeded(false, true, false);
                            return false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure in the courier step, including the settings lookup, is shown and
                // ends the method while the grid and document are still unchanged.
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            // Set when the user agrees to turn the sales order into a sales quote. It changes the
            // saved transaction type and which counter advances, and it drives the quote-opening
            // step after the save. It is also the method's return value.
            bool isPutSalesQuoteFlag = false;
            // Marks a new sales order and is passed to the save as IsSalesOrder.
            bool isCreateProject = false;
            // Stays false until the save result fills it; when true and project sales are enabled,
            // project allocation opens after the save.
            bool isProjNotAllocAll = false;

            try
            {
                // Delivery-cost and discount lines go into the grid before the checks and the
                // save. A zero DiscountPercent adds no discount line.
                DeliveryCostsAdd();
                if (DiscountPercent != 0)
                {
                    SaveDiscountLine();
                }

                //Select sales order, opening create project
                if (_transactionType == ARSalesType.SalesOrders && !IsAdjusting)
                {
                    // Only new sales orders reach the overdue and credit checks; adjustments and
                    // every other document type go straight to the save.
                    isCreateProject = true;
                    // The overdue-invoice block and the credit-limit check below both sit inside
                    // this on-account condition, so an order that is not on account is never
                    // checked.
                    if (_isOnAccount)
                    {
                        // The overdue threshold is held in home currency in the options. For a
                        // foreign-currency customer with multicurrency enabled, it is divided by
                        // ExchangeValue and rounded to two places: 1000 at an exchange value of 15
                        // gives 66.67.
                        decimal creditBlockSOLimit = 0;
                        if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                        {
                            try
                            {
                                // If the division or rounding throws, the empty catch leaves the
                                // threshold at 0. Any positive overdue amount then meets it.
                                creditBlockSOLimit = Math.Round(_defaultOptions.CreditBlockSOLimit / ExchangeValue, 2);
                            }
                            catch
                            {
                            }
                        }
                        else
                        {
                            creditBlockSOLimit = _defaultOptions.CreditBlockSOLimit;
                        };

                        // BlockOnOverdueORD 0 skips this check and 1 asks the user to confirm. 2
                        // requires either a conversion to a quote or an authorization. Any other
                        // value passes without a check.
                        if (_defaultOptions.BlockOnOverdueORD != 0)
                        {
                            if (_defaultOptions.BlockOnOverdueORD == 1)
                            {
                                // Triggers only when something is overdue and the amount reaches
                                // the threshold. With a threshold of 500, an overdue amount of 500
                                // triggers and 499.99 does not. An overdue amount of zero never
                                // triggers, even against a zero threshold.
                                if (_overDueAmount > 0 && _overDueAmount >= creditBlockSOLimit)
                                {
                                    if (_defaultOptions.BlockOnOverdueORDConvert)
                                    {
                                        // Yes makes the document a sales quote for the rest of
                                        // this run, which also skips the credit-limit check below.
                                        // No keeps it a sales order with nothing recorded, and
                                        // Cancel stops processing.
                                        DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ConvertToSalesQuotesConfirmation, "Sales Quote", "Sales Order"), SystemVariables.ApplicationProductName,
                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                                        if (result == System.Windows.Forms.DialogResult.Yes)
                                        {
                                            _transactionType = ARSalesType.SalesQuotes;
                                            isPutSalesQuoteFlag = true;
                                        }
                                        else if (result == System.Windows.Forms.DialogResult.No)
                                        {
                                        }
                                        else if (result == System.Windows.Forms.DialogResult.Cancel)
                                        {
                                            return false;
                                        }
                                    }
                                    else
                                    {
                                        // Without the convert option, only an explicit Yes lets
                                        // the order continue.
                                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.OverdueInvoicesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                        {
                                            return false;
                                        }
                                    }
                                }
                            }
                            else if (_defaultOptions.BlockOnOverdueORD == 2)
                            {
                                if (_overDueAmount > 0 && _overDueAmount >= creditBlockSOLimit)
                                {
                                    if (_defaultOptions.BlockOnOverdueORDConvert)
                                    {
                                        // Blocking mode offers no Cancel: Yes converts to a quote,
                                        // and No leads to the authorization dialog, whose
                                        // cancellation stops processing.
                                        DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.OverdueInvoicesBlockedConfirmation, "Sales Quote"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                        if (result == DialogResult.Yes)
                                        {
                                            _transactionType = ARSalesType.SalesQuotes;
                                            isPutSalesQuoteFlag = true;
                                        }
                                        else if (result == DialogResult.No)
                                        {
                                            try
                                            {
                                                // With no handler attached to
                                                // EventOpenAuthorization, the authorization is
                                                // skipped entirely. No tracking entry is added and
                                                // processing continues as a sales order.
                                                if (EventOpenAuthorization != null)
                                                {
                                                    // A new AuthorizationViewModel is created for each
                                                    // check and stored in the shared
                                                    // _authorizationViewModel field. Its selected user,
                                                    // password and reason are read back from there after
                                                    // the dialog closes.
                                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Admin, false);
                                                    // The window title wraps the dialog's default title
                                                    // in the overdue-block format string.
                                                    _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                                                    var allUsers = await _commonAccessDB.GetARUsers();
                                                    // Only administrators and users with the
                                                    // ARCreditBlockSO right are offered as authorizers.
                                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                                                    (from a in new List<UserEntity>(allUsers) where a.IsAdmin || a.ARCreditBlockSO select a));

                                                    string credifBlockUser = string.Empty;
                                                    bool isAuthorizationRequired = true;
                                                    // If the current user is one of the authorizers,
                                                    // their name is recorded and the user and password
                                                    // fields are locked, so no password is asked of
                                                    // them. A user not in the list leaves
                                                    // credifBlockUser empty and the full list in place.
                                                    foreach (var a in _authorizationViewModel.UserList)
                                                    {
                                                        if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, a.UserName) == 0)
                                                        {
                                                            credifBlockUser = a.UserName;
                                                            _authorizationViewModel.IsEnableUser = false;
                                                            _authorizationViewModel.IsEnablePassword = false;

                                                            // Only refine the list if the list has items, otherwise if user has specific access rights only
                                                            // they may not be able to open - this solves a problem for some clients when using specific access rights
                                                            // and fixes a problem selecting a reason which is only available for administrators
                                                            if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                            {
                                                                isAuthorizationRequired = false;
                                                                break;
                                                            }
                                                            _authorizationViewModel.UserList.Clear();
                                                            _authorizationViewModel.UserList.Add(a);
                                                            break;
                                                        }
                                                    }

                                                    if (isAuthorizationRequired)
                                                    {
                                                        // The loop ends when the dialog is cancelled, which
                                                        // stops processing, or when an authorizer is
                                                        // confirmed. A pre-filled current user breaks out on
                                                        // the first confirmation with no password check.
                                                        // Otherwise the selected user's password is checked,
                                                        // and a mismatch warns, clears the password and
                                                        // name, and reopens the dialog.
                                                        while (true)
                                                        {
                                                            if (EventOpenAuthorization(_authorizationViewModel))
                                                            {
                                                                //save credit block so user    
                                                                if (credifBlockUser.Length > 0)
                                                                {
                                                                    break;
                                                                }
                                                                credifBlockUser = _authorizationViewModel.SelectedUser.UserName;
                                                            }
                                                            else
                                                            {
                                                                return false;
                                                            }

                                                            // PasswordMatches compares the entered password with
                                                            // the selected user's stored Password, and only a
                                                            // match ends the loop.
                                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                            {
                                                                break;
                                                            }
                                                            System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                            _authorizationViewModel.Password = null;
                                                            credifBlockUser = string.Empty;
                                                        }
                                                    }

                                                    // The entry goes into _authorizeTrackingList, which
                                                    // reaches the save through
                                                    // salesHE.AuthorizeTrackingList. It is added even
                                                    // when the dialog was skipped for an authorizer with
                                                    // no reasons to pick. All three authorization paths
                                                    // use ChangeType 15 and the sales-order DocType.
                                                    AuthorizeTrackingEntity authTrackingEntity = new AuthorizeTrackingEntity();
                                                    authTrackingEntity.DocType = (int)ARDocType.SalesOrders;
                                                    authTrackingEntity.IsAdjust = IsAdjusting;
                                                    authTrackingEntity.AuthUserName = credifBlockUser;
                                                    authTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                    authTrackingEntity.ChangeType = 15;
                                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                                    {
                                                        authTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                                    }
                                                    // OverdueValue holds the customer's overdue amount
                                                    // here; the credit-limit path below stores its
                                                    // threshold in the same property instead.
                                                    authTrackingEntity.OverdueValue = _overDueAmount;
                                                    authTrackingEntity.TransactionValue = Total;
                                                    _authorizeTrackingList.Add(authTrackingEntity);
                                                }
                                            }
                                            catch (Exception ex)
                                            {
                                                ErrorDialog.ShowDialog(ex, false);
                                                return false;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Without the convert option, blocking mode goes straight
                                        // to the same authorization flow as the No answer above,
                                        // using overdueAuthUserName in place of credifBlockUser.
                                        try
                                        {
                                            if (EventOpenAuthorization != null)
                                            {
                                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Admin, false);
                                                _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                                                string overdueAuthUserName = string.Empty;
                                                var allUsers = await _commonAccessDB.GetARUsers();
                                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                                                (from a in new List<UserEntity>(allUsers) where a.IsAdmin || a.ARCreditBlockSO select a));

                                                bool isAuthorizationRequired = true;
                                                // As in the branch above, the user list is narrowed
                                                // to the current user. AuthorizationReasonList is
                                                // read here without a null check.
                                                foreach (var a in _authorizationViewModel.UserList)
                                                {
                                                    if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, a.UserName) == 0)
                                                    {
                                                        overdueAuthUserName = a.UserName;
                                                        _authorizationViewModel.IsEnableUser = false;
                                                        _authorizationViewModel.IsEnablePassword = false;
                                                        if (_authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                        {
                                                            isAuthorizationRequired = false;
                                                            break;
                                                        }
                                                        _authorizationViewModel.UserList.Clear();
                                                        _authorizationViewModel.UserList.Add(a);
                                                        break;
                                                    }
                                                }

                                                if (isAuthorizationRequired)
                                                {
                                                    // Same retry rules as the loop above: a closed
                                                    // dialog stops processing and a pre-filled current
                                                    // user skips the password. A wrong password warns
                                                    // and reopens the dialog.
                                                    while (true)
                                                    {
                                                        if (EventOpenAuthorization(_authorizationViewModel))
                                                        {
                                                            if (overdueAuthUserName.Length > 0)
                                                            {
                                                                break;
                                                            }
                                                            overdueAuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                                        }
                                                        else
                                                        {
                                                            return false;
                                                        }

                                                        if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                        {
                                                            break;
                                                        }
                                                        System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                        _authorizationViewModel.Password = null;
                                                        overdueAuthUserName = string.Empty;
                                                    }
                                                }

                                                AuthorizeTrackingEntity authTrackingEntity = new AuthorizeTrackingEntity();
                                                authTrackingEntity.DocType = (int)ARDocType.SalesOrders;
                                                authTrackingEntity.IsAdjust = IsAdjusting;
                                                authTrackingEntity.AuthUserName = overdueAuthUserName;
                                                authTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                authTrackingEntity.ChangeType = 15;
                                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                                {
                                                    authTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                                }
                                                authTrackingEntity.OverdueValue = _overDueAmount;
                                                authTrackingEntity.TransactionValue = Total;
                                                _authorizeTrackingList.Add(authTrackingEntity);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ErrorDialog.ShowDialog(ex, false);
                                            return false;
                                        }
                                    }
                                }
                            }
                        }

                        #region Credit limit check
                        // Runs only if _transactionType is still SalesOrders, so a document
                        // already converted by the overdue step is not checked again.
                        // OverCreditLimit 0, a total of zero or less, or _isUseCreditLimit false
                        // also skip it.
                        if (_transactionType == ARSalesType.SalesOrders)
                        {
                            if (_defaultOptions.OverCreditLimit != 0)
                            {
                                if (Total > 0)
                                {
                                    if (_isUseCreditLimit)
                                    {
                                        // Balance and limit figures are read fresh from the
                                        // database for the customer named on the form.
                                        CustomerEntity dbCust = await _salesDB.GetCustomerForCreditCheck(CustName);
                                        decimal creditLimitOverde = 0, balDueOverdue = 0;

                                        // This conversion does not test PL_MulticurrencyEnabled
                                        // and has no empty catch, so an exception here is handled
                                        // by the outer catch that cleans up the grid. A
                                        // foreign-currency customer is compared using BalDueF and
                                        // the converted threshold; otherwise BalDue and the
                                        // home-currency threshold are used.
                                        if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                                        {
                                            creditLimitOverde = Math.Round((decimal)_defaultOptions.BlockOverCreditLimitINV / ExchangeValue, 2);
                                            balDueOverdue = dbCust.BalDueF;
                                        }
                                        else
                                        {
                                            creditLimitOverde = (decimal)_defaultOptions.BlockOverCreditLimitINV;
                                            balDueOverdue = dbCust.BalDue;
                                        }
                                        // The effective limit is CreditLimit, replaced by
                                        // CreditLimitOverride only if the override is above zero
                                        // and its expiry is on or after the document date. Limit
                                        // 5000 with an override of 8000 expiring after the
                                        // document date gives 8000. An expiry before the document
                                        // date keeps 5000, as does an override of 0.
                                        _creditLimitAmount = dbCust.CreditLimit;
                                        if (dbCust.CreditLimitExpiryDate != null)
                                        {
                                            _creditLimitExpiryDate = Convert.ToDateTime(dbCust.CreditLimitExpiryDate);
                                            if ((_creditLimitExpiryDate >= DocumentDate) && (dbCust.CreditLimitOverride > 0))
                                            {
                                                _creditLimitAmount = dbCust.CreditLimitOverride;
                                            }
                                        }

                                        // Two figures are compared: exceeding the customer's limit
                                        // opens the switch, and the configured threshold decides
                                        // whether to act. With balance 4000, total 1500 and limit
                                        // 5000, the sum of 5500 exceeds the limit. A threshold of
                                        // 5200 then acts, while 6000 lets the order through
                                        // silently.
                                        if ((balDueOverdue + Total) > _creditLimitAmount)
                                        {
                                            switch (_defaultOptions.OverCreditLimit)
                                            {
                                                // Warning mode acts only when the sum is strictly
                                                // above the threshold. A quote being turned into an
                                                // order gets a plain Yes/No with no convert offer.
                                                // Otherwise the convert option gives Yes/No/Cancel
                                                // with the same meanings as in the overdue step;
                                                // without that option, only Yes continues.
                                                case 1:	// Give warning
                                                    if ((balDueOverdue + Total) > creditLimitOverde)
                                                    {
                                                        if (IsQuoteToSo)
                                                        {
                                                            DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderProcessing, "Sales Order"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                            if (result == System.Windows.Forms.DialogResult.No)
                                                                return false;
                                                        }
                                                        else
                                                        {
                                                            if (_defaultOptions.OverCreditLimitConvert)
                                                            {
                                                                DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(
                                                                    SystemVariables.SalesOrderProcessConversion, "Sales Order", "Sales Quote"), SystemVariables.ApplicationProductName,
                                                                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                                                                if (result == DialogResult.Yes)
                                                                {
                                                                    _transactionType = ARSalesType.SalesQuotes;
                                                                    isPutSalesQuoteFlag = true;
                                                                }
                                                                else if (result == DialogResult.No)
                                                                {
                                                                }
                                                                else if (result == DialogResult.Cancel)
                                                                {
                                                                    return false;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Sales Order"), SystemVariables.ApplicationProductName,
                                                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                                if (result == DialogResult.No)
                                                                    return false;
                                                            }
                                                        }

                                                    }
                                                    break;
                                                // Blocking mode acts when the sum reaches or passes
                                                // the threshold, so a sum exactly equal to it is
                                                // blocked here but passes warning mode.
                                                // allowOverCreditSO decides whether the
                                                // authorization dialog follows.
                                                case 2:	// Block
                                                    if ((balDueOverdue + Total) >= creditLimitOverde)
                                                    {
                                                        bool allowOverCreditSO = false;
                                                        // For a quote being turned into an order, and again
                                                        // when the convert option is off, an administrator
                                                        // or a user with ARCreditBlockSO is asked Yes/No. No
                                                        // stops processing and Yes still leads to
                                                        // authorization; any other user goes to
                                                        // authorization without being asked.
                                                        if (IsQuoteToSo)
                                                        {
                                                            if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.ARCreditBlockSO)
                                                            {
                                                                var result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Sales Order"),
                                                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                                if (result == DialogResult.Yes)
                                                                {
                                                                    allowOverCreditSO = true;
                                                                }
                                                                else if (result == DialogResult.No)
                                                                {
                                                                    return false;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                allowOverCreditSO = true;
                                                            }
                                                        }
                                                        else if (_defaultOptions.OverCreditLimitConvert)
                                                        {

                                                            DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderConvertToSalesQuotes, "Sales Order", "Sales Quote"),
                                                               SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                            if (result == DialogResult.Yes)
                                                            {
                                                                _transactionType = ARSalesType.SalesQuotes;
                                                                isPutSalesQuoteFlag = true;
                                                            }
                                                            else if (result == DialogResult.No)
                                                            {
                                                                allowOverCreditSO = true;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.ARCreditBlockSO)
                                                            {
                                                                var result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Sales Order"),
                                                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                                                if (result == DialogResult.Yes)
                                                                {
                                                                    allowOverCreditSO = true;
                                                                }
                                                                else if (result == DialogResult.No)
                                                                {
                                                                    return false;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                allowOverCreditSO = true;
                                                            }
                                                        }
                                                        if (allowOverCreditSO)
                                                        {
                                                            try
                                                            {
                                                                if (EventOpenAuthorization != null)
                                                                {
                                                                    // This variant starts with an empty user list and
                                                                    // adds only the current user, if they are an
                                                                    // authorizer. Otherwise the dialog opens with no
                                                                    // users listed. The add before the reason check,
                                                                    // followed by clear-and-add, leaves that single user
                                                                    // in the list either way.
                                                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Admin, false);
                                                                    _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle, _authorizationViewModel.WindowTitle);
                                                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                                                    ObservableCollection<UserEntity> list = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                                                    string authUserName = string.Empty;
                                                                    bool isAuthorizationRequired = true;
                                                                    foreach (var u in (from u in list where u.IsAdmin || u.ARCreditBlockSO select u))
                                                                    {
                                                                        if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, u.UserName) == 0)
                                                                        {
                                                                            // AuthUserName takes the matched user's Name
                                                                            // property here, while the selected-user path below
                                                                            // and both overdue paths use UserName.
                                                                            authUserName = u.Name;
                                                                            _authorizationViewModel.UserList.Add(u);
                                                                            _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;

                                                                            // Only refine the list if the list has items, otherwise if user has specific access rights only
                                                                            // they may not be able to open - this solves a problem for some clients when using specific access rights
                                                                            // and fixes a problem selecting a reason which is only available for administrators
                                                                            if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                                                            {
                                                                                isAuthorizationRequired = false;
                                                                                break;
                                                                            }
                                                                            _authorizationViewModel.UserList.Clear();
                                                                            _authorizationViewModel.UserList.Add(u);
                                                                            break;
                                                                        }
                                                                    }

                                                                    if (isAuthorizationRequired)
                                                                    {
                                                                        // Closing the dialog stops processing. Once the
                                                                        // current user is pre-filled, confirming ends the
                                                                        // loop with no password check. Otherwise the
                                                                        // selected user's password must match, and a
                                                                        // mismatch warns, clears the password and name, and
                                                                        // reopens the dialog.
                                                                        while (true)
                                                                        {
                                                                            // Closing this dialog stops the save, as the overdue
                                                                            // dialogs above do.
                                                                            if (!EventOpenAuthorization(_authorizationViewModel))
                                                                            {
                                                                                return false;
                                                                            }

                                                                            if (!string.IsNullOrEmpty(authUserName))
                                                                            {
                                                                                break;
                                                                            }
                                                                            else
                                                                            {
                                                                                authUserName = _authorizationViewModel.SelectedUser.UserName;
                                                                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                                                {
                                                                                    break;
                                                                                }
                                                                                System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                                                _authorizationViewModel.Password = null;
                                                                                authUserName = string.Empty;
                                                                            }
                                                                        }
                                                                    }

                                                                    AuthorizeTrackingEntity authTrackingEntity = new AuthorizeTrackingEntity();
                                                                    authTrackingEntity.DocType = (int)ARDocType.SalesOrders;
                                                                    authTrackingEntity.IsAdjust = IsAdjusting;
                                                                    authTrackingEntity.AuthUserName = authUserName;
                                                                    authTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                                    authTrackingEntity.ChangeType = 15;
                                                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                                                    {
                                                                        authTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                                                    }
                                                                    // OverdueValue holds the converted credit threshold
                                                                    // here rather than an overdue amount, and
                                                                    // TransactionValue holds the document total.
                                                                    authTrackingEntity.OverdueValue = creditLimitOverde;
                                                                    authTrackingEntity.TransactionValue = Total;
                                                                    _authorizeTrackingList.Add(authTrackingEntity);
                                                                }
                                                            }
                                                            catch (Exception ex)
                                                            {
                                                                ErrorDialog.ShowDialog(ex, false);
                                                                return false;
                                                            }
                                                        }
                                                    }
                                                    break;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        #endregion
                    }
                }

                #region INSERT DETAILS TO SALES ORDER
                // New documents are numbered only here, after every check and dialog. The six
                // next-number counters are refreshed from the database. DocNumber is then
                // requested with the invoice document type whatever the transaction type, and it
                // replaces the number on the form. Adjustments keep their existing DocNumber and
                // counters.
                if (!IsAdjusting)
                {
                    LastIDEntity lastIDEntity = await _salesDB.GetNextDocNumbersSales();
                    this._nextInvoiceNumber = lastIDEntity.InvNumber;
                    this._nextSONumber = lastIDEntity.SONumber;
                    this._nextLBNumber = lastIDEntity.LBNumber;
                    this._nextQuoteNumber = lastIDEntity.QuoteNumber;
                    this._nextCNNumber = lastIDEntity.CNNumber;
                    this._nextCRNumber = lastIDEntity.CRNumber;

                    string docNumber;
                    docNumber = await GetNextDocNumber((long)ARDocType.Invoices);
                    DocNumber = docNumber;
                }

                // Everything the save needs is copied into one SalesHelperEntity, including grid
                // lines, authorization entries and next-number counters. The transaction type
                // written here already reflects any conversion to a quote.
                SalesHelperEntity salesHE = new SalesHelperEntity();

                salesHE.IsAdjusting = IsAdjusting;

                salesHE.CustomerCurrencyCode = CustomerCurrencyCode;
                salesHE.DocumentNumber = DocNumber;
                salesHE.TransactionType = (byte)_transactionType;
                salesHE.JournalDate = DocumentDate;
                salesHE.Required = RequiredDatePicker;
                salesHE.CustName = CustName;
                salesHE.UserName = CommonProperties.PL_oCurrentUser.UserName;
                salesHE.SoldTo = CustDesc;
                salesHE.ShipTo = ShipDescription;
                salesHE.Reference = Reference ?? string.Empty;
                salesHE.DiscountPercentage = DiscountPercent;
                salesHE.VAT = VAT;
                salesHE.Total = Total;
                salesHE.DeliveryCost = DeliveryCost;
                salesHE.ExchangeValue = ExchangeValue;
                salesHE.DiscountAmount = Discount;
                salesHE.SubTotal = SubTotal;
                salesHE.Notes = Notes;
                salesHE.SelectedSalesPerson = SelectedSalesPerson;
                salesHE.AdditionalInfo = AdditionalInfo;
                salesHE.Term = SelectedTerms;
                // A department of - none -, in any letter case, is saved as null.
                salesHE.SelectedDepartment = string.Compare(SelectedDepartment.ToLower(), "- none -") == 0 ? null : SelectedDepartment;
                // Optional fields
                salesHE.Field1 = OptionalField0 ?? string.Empty;
                // OptionalField0 to OptionalField11 map to Field1 to Field12, with null turned
                // into an empty string. Field13 and Field14 below are passed through as they are,
                // null included.
                salesHE.Field2 = OptionalField1 ?? string.Empty;
                salesHE.Field3 = OptionalField2 ?? string.Empty;
                salesHE.Field4 = OptionalField3 ?? string.Empty;
                salesHE.Field5 = OptionalField4 ?? string.Empty;
                salesHE.Field6 = OptionalField5 ?? string.Empty;
                salesHE.Field7 = OptionalField6 ?? string.Empty;
                salesHE.Field8 = OptionalField7 ?? string.Empty;
                salesHE.Field9 = OptionalField8 ?? string.Empty;
                salesHE.Field10 = OptionalField9 ?? string.Empty;
                salesHE.Field11 = OptionalField10 ?? string.Empty;
                salesHE.Field12 = OptionalField11 ?? string.Empty;

                // Every formatted amount uses the customer's currency code rather than the home
                // currency.
                salesHE.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode);
                salesHE.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode);
                salesHE.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode);
                salesHE.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                salesHE.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode); ;
                salesHE.Field13 = OptionalField12;
                salesHE.Field14 = OptionalField13;
                salesHE.IsSalesFreehandQuotes = IsSalesFreeHandQuotes;
                salesHE.SalesFQDocNumber = SalesFQDocNumber;
                salesHE.SelectedStatusType.StatusTypeCode = SelectedStatusType;

                salesHE.IsBookmarkChecked = IsBookmarkChecked;
                salesHE.IsBookmarkChkVisible = IsBookMarkChkVisible;

                salesHE.SelectedCreditNote = SelectedCreditNote;
                salesHE.IsRepairChecked = IsRepairChecked;
                salesHE.IsDeliveryMethodVisible = IsDeliveryMethodVisible;
                salesHE.SelectedDeliveryMethod = SelectedDeliveryMethod;
                salesHE.IsActivateProcessingDoc = _defaultOptions.ActivateProcessingDocument;
                salesHE.TotalWeight = Weight;
                salesHE.TotalVolWeight = Volumetric;
                salesHE.SelectedRevisionNumber = SelectedRevisionNumber;
                salesHE.IsAllowReceiptOnSalesOrder = _defaultSalesPersons.IsAllowReceiptOnSalesOrder;

                salesHE.IsAdjusting = IsAdjusting;
                salesHE.IsFixDocNumber = _isFixDocNumber;
                salesHE.IsCreditRequestConvert = _isCreditRequestConvert;
                salesHE.NextInvoiceNumber = _nextInvoiceNumber;

                // These number fields come from the current user's record, while the Next fields
                // come from the counters refreshed above. For adjustments, those counters hold
                // whatever values the view model already had.
                salesHE.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
                salesHE.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
                salesHE.CNNumber = CommonProperties.PL_oCurrentUser.CNNumber;
                salesHE.CRNumber = CommonProperties.PL_oCurrentUser.CRNumber;
                salesHE.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
                salesHE.DocumentType = DocumentType;
                salesHE.Title = _title;
                salesHE.NextSONumber = _nextSONumber;
                salesHE.NextCNNumber = _nextCNNumber;
                salesHE.NextCRNumber = _nextCRNumber;
                salesHE.NextQuoteNumber = _nextQuoteNumber;
                salesHE.CreditNote = SystemVariables.CreditNote;
                salesHE.CreditRequest = SystemVariables.CreditRequest;


                salesHE.TaxNotSetup = TaxCodes.TaxNotSetup;
                salesHE.SalesEntities = SalesEntities;
                salesHE.IsSPLineLevel = _defaultOptions.ARSalesPersonLevel;
                salesHE.DimensionsList = DimensionsList;
                salesHE.IsISTerm = _isISTerm;
                salesHE.IsQuoteToSo = IsQuoteToSo;
                salesHE.ExistingQuoteNumber = _existingQuoteNumber;

                salesHE.AuthorizeTrackingList = _authorizeTrackingList;
                salesHE.IsCustomerChanged = _isCustomerChanged;
                salesHE.OldCustomerName = _oldCustomerName;
                salesHE.TempGuid = _tempGuid;
                // isProjNotAllocAll is still false here; it only gets a real value from the save
                // result below.
                salesHE.IsProjNotAllocAll = isProjNotAllocAll;

                salesHE.PL_MulticurrencyEnabled = Palladium.Common.Shared.SystemVariables.PL_MulticurrencyEnabled;
                salesHE.PL_HomeCurrencyCode = Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                salesHE.PL_DepartmentsEnabled = Palladium.Common.Shared.SystemVariables.PL_DepartmentsEnabled;
                // IsSalesOrder is true for every new sales order, because the flag is set before
                // the checks. It stays true even when the order is converted to a quote.
                salesHE.IsSalesOrder = isCreateProject;
                if (DeliveryLocationSelected != null)
                {
                    salesHE.DeliveryLocationSelected = DeliveryLocationSelected.LocationName;
                }
                else
                {
                    salesHE.DeliveryLocationSelected = null;
                }
                salesHE.EDI = EDI;
                //Call function
                SalesHelperEntity salesHEOut = await _salesDB.AddUpdateOrderDoc(salesHE, null);

                // After AddUpdateOrderDoc, the temporary GUID, the project-allocation flag and the
                // grid lines come from the returned entity, and SalesEntities is replaced. Module
                // and IsSalesFreeHandQuotes are read from salesHE, the object that was passed in.
                _tempGuid = salesHEOut.TempGuid;
                Module = salesHE.Module;
                IsSalesFreeHandQuotes = salesHE.IsSalesFreehandQuotes;
                isProjNotAllocAll = salesHEOut.IsProjNotAllocAll;
                SalesEntities = salesHEOut.SalesEntities;

                // Revision details reload for orders and quotes, which includes a document just
                // converted to a quote.
                if (_transactionType == ARSalesType.SalesOrders || _transactionType == ARSalesType.SalesQuotes)
                {
                    GetRevisionDetails();
                }

                SaveOptionalFieldsAutoComplete();

                // The local counters advance by one after a new quote or order is saved, using the
                // type after any conversion. A converted document therefore advances the quote
                // counter, not the order counter; other types and adjustments leave the counters
                // unchanged.
                if (IsAdjusting == false && _transactionType == ARSalesType.SalesQuotes)
                {
                    _nextQuoteNumber = _nextQuoteNumber + 1;
                }
                else if (IsAdjusting == false && _transactionType == ARSalesType.SalesOrders)
                {
                    _nextSONumber = _nextSONumber + 1;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // On failure, grid rows whose Number is null or empty are removed. i steps back
                // after each removal so the row that moved into that index is not skipped. With
                // rows A, blank, blank, B, the index returns to 1 twice and only A and B remain.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    SalesEntity dr = SalesEntities.ElementAt(i);
                    if (string.IsNullOrEmpty(dr.Number))
                    {
                        SalesEntities.Remove(dr);
                        i--;
                    }
                }

                // Delivery-cost lines then move out of the grid into _deliveryCostList and totals
                // are recalculated, with any error ignored. After that the add-new row is restored
                // and the original exception is shown.
                _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
                if (SalesEntities != null)
                {
                    try
                    {
                        CalcTotals(false);
                    }
                    catch
                    {
                    }
                }
                ValidateGridAddNewIfNeeded(false, false, false);
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            // The success path moves delivery-cost lines out of the grid into _deliveryCostList in
            // the same way. It then recalculates totals, swallowing any error from CalcTotals.
            _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
            if (SalesEntities != null)
            {
                try
                {
                    CalcTotals(false);
                }
                catch
                {
                }
            }


            // Each saved line starts with its original and remaining sales-order quantities equal
            // to its stock quantity, so StockQty 12 gives 12 for both.
            foreach (SalesEntity d in SalesEntities)
            {
                d.OrigSOQtyStock = d.StockQty;
                d.SOQtyRemain = d.StockQty;
            }

            #region Lock Down

            // LockDownAfterRecord runs before the project allocation and SMS steps, and before the
            // form may be cleared, reloaded or switched to the quote below.
            LockDownAfterRecord();
            bool isOpenProjectAllocation = false;
            string customerQuoteNo = string.Empty;

            //Open project allocation
            if (_defaultOptions.ProjSales && isProjNotAllocAll)
            {
                // Project allocation opens only when project sales are enabled and the save
                // reported that not everything was allocated. The flag makes the saved document
                // reload below when the form is not cleared.
                OpenProjectAllocation();
                isOpenProjectAllocation = true;
            }

            SendSMSIfNecessary();
            #endregion

            #region Determine what to do, post record or convert or both

            // from records that a user without the sales-quote right agreed to open the generated
            // quote; when true, it disables this form's toolbar commands.
            bool from = false;
            SalesInvoiceViewViewModel doc;

            // A converted quote is always handled in the first branch. Otherwise, with ARClearDocs
            // set and a document other than a credit note, a new document starts only if
            // IsMustStartNewAfterRecord is set. When the form is not cleared, the saved document
            // reloads only if project allocation was opened.
            if ((_defaultOptions.ARClearDocs && !(_transactionType == ARSalesType.CreditNotes)) || isPutSalesQuoteFlag)
            {								//Decides if new doc put up or existing doc or nothing at all should be put up							
                if (isPutSalesQuoteFlag)
                {
                    // The saved number, now a quote number, is kept for opening the quote, and
                    // this form switches back to sales-order mode.
                    customerQuoteNo = DocNumber;
                    _transactionType = ARSalesType.SalesOrders;
                }
                else
                {
                    if (IsMustStartNewAfterRecord)
                    {
                        NewSales();
                    }
                }
            }
            else
            {
                if (isOpenProjectAllocation)
                    LoadDocument(DocNumber);
            }

            // The converted quote opens in a new SalesQuotes view model, which is raised through
            // EventOpenSalesForm and loaded by the saved number. A user without the ARSalesQuotes
            // right must confirm first. Declining returns false even though the quote has already
            // been saved.
            if (isPutSalesQuoteFlag)
            {
                from = false;
                if (CommonProperties.PL_oCurrentUser.ARSalesQuotes == false)
                {
                    System.Windows.Forms.DialogResult confirm;
                    confirm = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SalesQuoteGenerated, customerQuoteNo), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (confirm == System.Windows.Forms.DialogResult.Yes)
                        from = true;
                    else
                        return false;
                }

                doc = new SalesInvoiceViewViewModel(ARSalesType.SalesQuotes, false, false, false, "", "", 0, "", "", false, false);

                if (EventOpenSalesForm != null)
                {
                    EventOpenSalesForm(doc);
                };


                // LoadDocument runs even when no handler is attached to EventOpenSalesForm.
                doc.LoadDocument(customerQuoteNo);
                // These flags are set on this view model, not on the new quote view model, and
                // only for users without the sales-quote right who confirmed.
                if (from)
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
                }
            }

            // Courier parcels are written only for a sales order that was not converted to a
            // quote, and the courier settings are read again. The parcel values come from
            // salesItemDetailsViewModel, which only the courier step at the top creates.
            if (_transactionType == ARSalesType.SalesOrders && !isPutSalesQuoteFlag && SelectedDeliveryMethod != null)
            {
                DeliveryMethodsEntity selectedCourier = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);

                if (selectedCourier != null)
                {
                    if (selectedCourier.IsEnableEnvironment)
                    {
                        if (selectedCourier.IsSalesOrder)
                        {
                            InvoiceDocParcelsEntity invoiceDocParcelsEntity = new InvoiceDocParcelsEntity();
                            // The parcel record is keyed by DocNumber as assigned during the save,
                            // not the number used earlier to build the courier prefix. Receiver
                            // address lines one to five take street, second street, suburb, city
                            // and post code.
                            invoiceDocParcelsEntity.WaybillNo = salesItemDetailsViewModel.WaybillNumber;
                            invoiceDocParcelsEntity.ServiceType = salesItemDetailsViewModel.ServiceType;
                            invoiceDocParcelsEntity.NoOfParcel = salesItemDetailsViewModel.NoOfParcel;
                            invoiceDocParcelsEntity.Mass = salesItemDetailsViewModel.Weight;
                            invoiceDocParcelsEntity.Height = salesItemDetailsViewModel.Height;
                            invoiceDocParcelsEntity.Length = salesItemDetailsViewModel.Length;
                            invoiceDocParcelsEntity.Width = salesItemDetailsViewModel.Width;
                            invoiceDocParcelsEntity.ReceiverAddr1 = salesItemDetailsViewModel.Street1;
                            invoiceDocParcelsEntity.ReceiverAddr2 = salesItemDetailsViewModel.Street2;
                            invoiceDocParcelsEntity.ReceiverAddr3 = salesItemDetailsViewModel.Suburb;
                            invoiceDocParcelsEntity.ReceiverAddr4 = salesItemDetailsViewModel.City;
                            invoiceDocParcelsEntity.ReceiverAddr5 = salesItemDetailsViewModel.PostCode;
                            await _salesDB.OrderDocParcelInsert(DocNumber, invoiceDocParcelsEntity);
                            // Separate dimension rows are inserted only when there is more than
                            // one parcel detail row. With a single row, only the height, length
                            // and width on the parcel record are stored.
                            if (salesItemDetailsViewModel.ParcelDetailData != null && salesItemDetailsViewModel.ParcelDetailData.Count > 1)
                            {
                                await _salesDB.OrderDocParcelDimensionInsert(DocNumber, salesItemDetailsViewModel.ParcelDetailData.ToList());
                            }

                            // EnvironIntegrationProcess runs last, after the parcel and dimension
                            // rows are inserted.
                            await EnvironIntegrationProcess();
                        }
                    }

                }
            }
            #endregion

            // True only when the order was converted to a quote and the quote was opened. A plain
            // successful save returns false, the same as every cancelled or failed path.
            return isPutSalesQuoteFlag;
        }
        #endregion
    }
}
