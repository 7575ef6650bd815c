/*
 * Records a workshop quotation, process job or job invoice from the form's current state and then
 * refreshes the form. For invoices it first runs the inventory issue form, copies the issued
 * quantities, bins and user data back onto the grid lines, and loads the payment plan. For new
 * on-account process jobs it applies the overdue-invoice and credit-limit rules. These rules may
 * ask for confirmation, require an authorizing user (logged in _authorizeTrackingList) or turn the
 * job into a quotation. It then builds a ProcessDocEntity header and ProcessDocDTEntity lines,
 * packs them with payment, ledger and tax data into a WorkshopHelperEntity, and saves through
 * RecordQuotation or RecordInvoice.
 */
#region Reference Namespace
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using Palladium.Entities.CommonEntity;
using Palladium.CustomControls;
#endregion Reference Namespace

namespace Palladium.ViewModels
{
    #region CreateQuotationViewModel Class
    /// <summary>
    /// CreateQuotationViewModel Class
    /// </summary>
    /// <seealso cref="Palladium.ViewModels.BaseViewModel" />
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Method and Function
        #region Process Invoice Method
        /// <summary>
        /// Processes the invoice.
        /// </summary>
        private async void ProcessInvoice()
        {
            // SessionLineNumber hands out the sequential line numbers for ordinary grid rows. It
            // is still 1 when the header is filled in, and that value is stored as the exchange
            // rate on home-currency documents.
            int SessionLineNumber = 1;
            try
            {
                // Validation runs first, so a false result stops the method before any dialog,
                // numbering, stock issue or save takes place.
                if (await CheckValidation() == false)
                    return;
                // Collects every input for the save call. Requisition data is added in the invoice
                // block below, and everything else is added after the header and lines are built.
                WorkshopHelperEntity workshopHelperEntity = new WorkshopHelperEntity();
                // Invoice-only step: stock must be issued through the inventory issue form before
                // the invoice can be recorded.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                {
                    // ret stays false unless the issue form is actually opened and returns true.
                    // With no EventOpenInventoryIssueForm handler, or with an empty grid, the
                    // invoice stops at the ret check below.
                    bool ret = false;
                    if (EventOpenInventoryIssueForm != null)
                    {
                        string jobNumber = string.Empty;
                        // Job number for the issue form, in priority order: the existing job being
                        // converted, then the document being updated when its ID is known, then a
                        // newly generated process-job number.
                        if (IsPJBToIJB)
                            jobNumber = _existingJobNumber;
                        else if (_isUpdateRecord && !string.IsNullOrEmpty(_quoteDocID))
                            jobNumber = _quoteDocID;
                        else
                        {
                            // Only PJBNumber from the returned set of last document numbers is
                            // used. It goes into GetNextDocNumberWorkshop together with the
                            // process-job prefix, and the first element of that result becomes the
                            // job number string.
                            var lastSalesDoc = await _createQuotationDB.GetNextDocNumberNumber();
                            jobNumber = Convert.ToString(
                            CommonFunctions.GetNextDocNumberWorkshop(new SalesHelperEntity()
                            {
                                TransactionType = (byte)Common.Enums.WSTransactionType.ProcessJob,
                                NextProcessJobNumber = lastSalesDoc.PJBNumber,
                                DocumentType = SystemVariables.WProcessJobNumber,
                                ProcessJobNumber = SystemVariables.WProcessJobNumber.ToUpper(),
                                PJBNumber = string.Empty
                            }, 0)[0]);
                        }
                        // Set to true when no line with a part number has UsedQty different from
                        // QtyFromReqvisition. For example, lines with (used 2, requisition 2) and
                        // (0, 0) give true, while (3, 2) gives false. The requisition baselines
                        // are reset to UsedQty after each invoice save near the end of the method.
                        bool isAdjustWithoutChangeInQty = false;
                        if (ProcessDocDTEntities.Where(x => x.Number != string.Empty && x.UsedQty != x.QtyFromReqvisition).Count() == 0)
                            isAdjustWithoutChangeInQty = true;
                        workshopHelperEntity.IsAdjustWithoutChangeInQty = isAdjustWithoutChangeInQty;
                        // The issue form is opened only when the grid has rows. With no rows, ret
                        // stays false and the method returns.
                        if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                        {
                            // If every line still has zero used quantity, the user must confirm.
                            // Yes switches to the no-change adjustment mode, and No abandons the
                            // invoice.
                            if (ProcessDocDTEntities.All(p => p.UsedQty == 0))
                            {
                                if (MessageBox.Show("No items have been issued to the Job. Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) == DialogResult.Yes)
                                {
                                    isAdjustWithoutChangeInQty = true;
                                }
                                else
                                {
                                    return;
                                }
                            }
                            // The issue form receives the job number, the adjustment flag and the
                            // job-to-invoice conversion flag. Its bool result decides whether
                            // invoicing continues.
                            ret = EventOpenInventoryIssueForm(jobNumber, isAdjustWithoutChangeInQty, IsPJBToIJB);
                        }
                    }
                    if (!ret)
                        return;
                    // The requisition result must be available in RequisitionHelperEntityFromIR
                    // once the issue form has returned. Without it nothing is saved.
                    if (RequisitionHelperEntityFromIR == null)
                        return;
                    workshopHelperEntity.RequisitionHelperEntityFromIR = RequisitionHelperEntityFromIR;
                    // ToList copies the bin row IDs into a separate list held by the helper
                    // entity.
                    workshopHelperEntity.ListInvBinExtRowid = RequisitionHelperEntityFromIR.ListInvBinExtRowid.ToList();
                    // From this point the requisition's selected process job number replaces
                    // _quoteDocID. It is later written to the header as QuoteDocID.
                    _quoteDocID = RequisitionHelperEntityFromIR.SelectedProcessJobNumber;
                    if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                    {
                        // InventoryRequisitionEntities is read at the same index k as the grid.
                        // Its order and length must therefore match ProcessDocDTEntities. Grid
                        // rows with no part number are skipped but still use up an index.
                        for (int k = 0; k < ProcessDocDTEntities.Count; k++)
                        {
                            if (string.IsNullOrEmpty(ProcessDocDTEntities[k].Number) == false)
                            {
                                // When something is posted, or when nothing is posted or returned,
                                // UsedQty becomes the previously posted quantity plus the newly
                                // posted one. For example, PostedQty 3 and PostQty 2 give 5, and
                                // PostedQty 3 with no post or return gives 3.
                                if (RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].PostQty > decimal.Zero || (RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].PostQty == decimal.Zero && RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].ReturnQty == decimal.Zero))
                                {
                                    ProcessDocDTEntities[k].UsedQty = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].PostedQty + RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].PostQty;
                                }
                                else if (RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].ReturnQty > decimal.Zero)
                                {
                                    ProcessDocDTEntities[k].UsedQty = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].PostedQty - RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].ReturnQty;
                                }
                                // Bin and user data are taken from the requisition line whatever
                                // happened to the quantities.
                                ProcessDocDTEntities[k].BinCode = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].BinCode;
                                ProcessDocDTEntities[k].BinId = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].BinId;
                                ProcessDocDTEntities[k].UserData = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[k].UserData;
                            }
                        }
                    }
                }
                // Invoices also need a payment plan. A false result abandons the save even though
                // the issue form has already completed.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                {
                    if (!await LoadPaymentPlan())
                        return;
                }

                // Delivery cost handling runs before the header and lines are built, so anything
                // it does to the grid or totals is reflected in them. The catch rethrows
                // unchanged, so the outer handler reports any failure.
                try
                {
                    DeliveryCostsAdd();
                }
                catch (Exception)
                {
                    throw;
                }

                // A discount line is saved only when a header discount percentage is set. Zero
                // skips it.
                if (DiscountPercent != 0)
                {
                    SaveDiscountLine();
                }
                #region Block Overdue Invoice
                // isSQGenerated records that the user agreed to convert a process job into a
                // quotation. After the save it decides whether a quotation form is opened.
                bool isSQGenerated = false;
                // The overdue and credit-limit rules apply only to new process jobs on account.
                // Updates, quotations and invoices skip this whole region.
                if (_transactionType == Common.Enums.WSTransactionType.ProcessJob && !_isUpdateRecord && _isOnAccount)
                {
                    decimal creditBlockLimit = default(decimal);
                    // The configured block limit is in home currency. For a foreign customer it is
                    // divided by the exchange value and rounded to 2 places: a limit of 1000 at
                    // exchange 2 becomes 500.00. If the division throws, for example on a zero
                    // exchange value, the empty catch leaves the limit at 0, so any positive
                    // overdue amount reaches it.
                    if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    {
                        try
                        {
                            creditBlockLimit = Math.Round(_defaultOptions.CreditBlockSOLimit / ExchangeValue, 2);
                        }
                        catch
                        {
                        }
                    }
                    else
                    {
                        creditBlockLimit = _defaultOptions.CreditBlockSOLimit;
                    }
                    // A BlockOnOverdueORD of 0, or no overdue amount, skips the check. Otherwise
                    // the overdue amount must reach the block limit: 600 overdue against a 500
                    // limit prompts, while 400 does not.
                    if (_defaultOptions.BlockOnOverdueORD != 0 && _overDueAmount > 0)
                    {
                        if (_overDueAmount >= creditBlockLimit)
                        {
                            // Setting 1 only asks the user. With the convert option it offers Yes
                            // to convert to a quotation, No to carry on as a process job, and
                            // Cancel to abandon.
                            if (_defaultOptions.BlockOnOverdueORD == 1)
                            {
                                if (_defaultOptions.BlockOnOverdueORDConvert)
                                {
                                    DialogResult dlgr = MessageBox.Show(string.Format(SystemVariables.ConvertToSalesQuotesConfirmation, "Quotation", "Process Job"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question);
                                    if (dlgr == DialogResult.Yes)
                                    {
                                        // Changing _transactionType affects the rest of the
                                        // method. The credit-limit check, which tests for
                                        // ProcessJob, is skipped, and DocType, JobStatus,
                                        // remaining quantity, the transaction GUID rule and the
                                        // save call all follow the Quote path.
                                        _transactionType = Common.Enums.WSTransactionType.Quote;
                                        isSQGenerated = true;
                                    }
                                    else if (dlgr == DialogResult.No)
                                    {
                                    }
                                    else if (dlgr == DialogResult.Cancel)
                                    {
                                        return;
                                    }
                                }
                                else
                                {
                                    // Without the convert option, only a Yes answer lets the
                                    // process job continue.
                                    DialogResult dlgr = MessageBox.Show(SystemVariables.OverdueInvoicesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);
                                    if (dlgr != DialogResult.Yes)
                                        return;
                                }
                            }
                            else if (_defaultOptions.BlockOnOverdueORD == 2)
                            {
                                // Setting 2 blocks the job. With the convert option, Yes converts
                                // it to a quotation, and No demands an authorizing user instead.
                                if (_defaultOptions.BlockOnOverdueORDConvert)
                                {
                                    DialogResult dresult = MessageBox.Show(string.Format(SystemVariables.OverdueInvoicesBlockedConfirmation, "Quotation"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                                    if (dresult == DialogResult.Yes)
                                    {
                                        _transactionType = Common.Enums.WSTransactionType.Quote;
                                        isSQGenerated = true;

                                        // Copies JobQty into Qty because each saved line's
                                        // QuotedQty is taken from Qty. A line with Qty 5 and
                                        // JobQty 3 is therefore quoted as 3.
                                        foreach (var salesDocDetail in ProcessDocDTEntities)
                                        {
                                            salesDocDetail.Qty = salesDocDetail.JobQty;
                                        }
                                    }
                                    else if (dresult == DialogResult.No)
                                    {
                                        try
                                        {
                                            // With no EventOpenAuthorization handler attached, no
                                            // authorization is requested, no tracking entry is
                                            // written and the job proceeds.
                                            if (EventOpenAuthorization != null)
                                            {
                                                _authorizationViewModel = new AuthorizationViewModel(Common.Enums.AuthorizationType.PINN_OVERDUEINVOICES, false);
                                                _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                                                // Users eligible to authorize are admins or holders
                                                // of the WSCreditBlockPJB right, and must not be
                                                // locked out.
                                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                                                    new List<UserEntity>(await _commonAccessDB.GetARUsers())
                                                    .Where(a => (a.IsAdmin || a.WSCreditBlockPJB) && !a.IsLockedOut));
                                                string userCode = string.Empty;
                                                bool isCurrentUserAuthorized = false;
                                                // If the current user is eligible, they become the
                                                // authorizer and the user and password boxes are
                                                // disabled. When authorization reasons exist, the
                                                // list is cut down to that user and the dialog is
                                                // still shown so a reason can be chosen. With no
                                                // reasons, the dialog is skipped entirely.
                                                foreach (UserEntity ue in _authorizationViewModel.UserList)
                                                {
                                                    if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, ue.UserName) == 0)
                                                    {
                                                        userCode = ue.UserName;
                                                        _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                                        if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                                        {
                                                            _authorizationViewModel.UserList.Clear();
                                                            _authorizationViewModel.UserList.Add(ue);
                                                        }
                                                        else
                                                        {
                                                            isCurrentUserAuthorized = true;
                                                        }
                                                        break;
                                                    }
                                                }
                                                // Repeats until a valid authorization is given, and
                                                // cancelling the dialog abandons the record. A
                                                // pre-set userCode (the current user) is accepted on
                                                // the first OK without a password. Any other user
                                                // must match their stored password through
                                                // PasswordMatches. A mismatch shows a warning,
                                                // clears the password and reopens the dialog.
                                                while (!isCurrentUserAuthorized)
                                                {
                                                    if (EventOpenAuthorization(_authorizationViewModel))
                                                    {
                                                        if (userCode.Length > 0)
                                                            break;
                                                        userCode = _authorizationViewModel.SelectedUser.UserName;
                                                    }
                                                    else
                                                    {
                                                        return;
                                                    }
                                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                        break;
                                                    MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                    _authorizationViewModel.Password = null;
                                                    userCode = String.Empty;
                                                }
                                                // Logs who authorized the override, with the fixed
                                                // DocType 1 and ChangeType 21, the overdue amount
                                                // and the document total. The list is passed to the
                                                // save through AuthorizeTrackingList.
                                                AuthorizeTrackingEntity authItem = new AuthorizeTrackingEntity();
                                                authItem.DocType = 1;
                                                authItem.IsAdjust = IsEnabledAdjust;
                                                authItem.AuthUserName = userCode;
                                                authItem.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                authItem.ChangeType = 21;
                                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                                {
                                                    authItem.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                                }
                                                authItem.OverdueValue = _overDueAmount;
                                                authItem.TransactionValue = Total;
                                                _authorizeTrackingList.Add(authItem);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            // Failures while authorizing are reported here and
                                            // abandon the record instead of reaching the outer
                                            // handler.
                                            ErrorDialog.ShowDialog(ex, false);
                                            return;
                                        }
                                    }
                                }
                                else
                                {
                                    // Setting 2 without the convert option goes straight to
                                    // authorization, following the same user selection, password
                                    // loop and tracking entry as the branch above.
                                    try
                                    {
                                        if (EventOpenAuthorization != null)
                                        {
                                            _authorizationViewModel = new AuthorizationViewModel(Common.Enums.AuthorizationType.PINN_OVERDUEINVOICES, false);
                                            _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                                            string userCode = string.Empty;
                                            bool isCurrentUserAuthorized = false;
                                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                                                new List<UserEntity>(await _commonAccessDB.GetARUsers())
                                                .Where(a => (a.IsAdmin || a.WSCreditBlockPJB) && !a.IsLockedOut));

                                            foreach (UserEntity ue in _authorizationViewModel.UserList)
                                            {
                                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, ue.UserName) == 0)
                                                {
                                                    userCode = ue.UserName;
                                                    _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                                    // As above, an eligible current user either confirms
                                                    // a reason in a reduced list or, when no reasons
                                                    // exist, is authorized without any dialog.
                                                    if (_authorizationViewModel.AuthorizationReasonList.Count > 0)
                                                    {
                                                        _authorizationViewModel.UserList.Clear();
                                                        _authorizationViewModel.UserList.Add(ue);
                                                    }
                                                    else
                                                    {
                                                        isCurrentUserAuthorized = true;
                                                    }
                                                    break;
                                                }
                                            }
                                            // Cancelling the dialog returns. A selected user must
                                            // pass the password check before the loop ends.
                                            while (!isCurrentUserAuthorized)
                                            {
                                                if (EventOpenAuthorization(_authorizationViewModel))
                                                {
                                                    if (userCode.Length > 0)
                                                        break;
                                                    userCode = _authorizationViewModel.SelectedUser.UserName;
                                                }
                                                else
                                                {
                                                    return;
                                                }
                                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                    break;
                                                MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                _authorizationViewModel.Password = null;
                                                userCode = string.Empty;
                                            }
                                            // Tracking entry for the overdue override, identical
                                            // in shape to the one written in the convert branch.
                                            AuthorizeTrackingEntity authItem = new AuthorizeTrackingEntity();
                                            authItem.DocType = 1;
                                            authItem.IsAdjust = IsEnabledAdjust;
                                            authItem.AuthUserName = userCode;
                                            authItem.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                            authItem.ChangeType = 21;
                                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                            {
                                                authItem.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                            }
                                            authItem.OverdueValue = _overDueAmount;
                                            authItem.TransactionValue = Total;
                                            _authorizeTrackingList.Add(authItem);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        ErrorDialog.ShowDialog(ex, false);
                                        return;
                                    }
                                }
                            }
                        }
                    }
                    #region Over Credit limit
                    // The credit-limit check runs only while the document is still a process job,
                    // so a conversion above skips it. It also needs a nonzero OverCreditLimit
                    // option and a positive total.
                    if (_transactionType == Common.Enums.WSTransactionType.ProcessJob && _defaultOptions.OverCreditLimit != 0 && Total > 0)
                    {
                        // Only customers flagged to use a credit limit are checked.
                        if (_isUseCreditLimit)
                        {
                            // Balances and limits are reloaded for the customer so the check uses
                            // current values.
                            CustomerEntity oCustomer = await _salesDB.GetCustomerForCreditCheck(CustomerName);
                            decimal OverCreditLimit;
                            decimal currentBalance;
                            // Foreign customers are compared in their own currency: the block
                            // limit is divided by the exchange value and rounded, and BalDueF is
                            // used. Unlike the overdue check, this comparison looks only at the
                            // currency codes.
                            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                            {
                                OverCreditLimit = Math.Round((_defaultOptions.DecBlockOverCreditLimitINV / ExchangeValue), 2);
                                currentBalance = oCustomer.BalDueF;
                            }
                            else
                            {
                                OverCreditLimit = _defaultOptions.DecBlockOverCreditLimitINV;
                                currentBalance = oCustomer.BalDue;
                            }
                            // The effective credit limit is CreditLimit, replaced by a positive
                            // CreditLimitOverride whose expiry date falls on or after the document
                            // date. For example, a limit of 1000 with an unexpired override of
                            // 1500 gives 1500. Once that expiry date is before the document date,
                            // the limit is 1000 again.
                            _creditLimitAmount = oCustomer.CreditLimit;
                            if (oCustomer.CreditLimitExpiryDate != null)
                            {
                                _creditLimitExpiryDate = Convert.ToDateTime(oCustomer.CreditLimitExpiryDate);
                                // Use Credit Limit Override if Credit Limit Expiry Date hasn't passed and Credit Limit Override is greater than zero
                                if (_creditLimitExpiryDate >= DocumentDate && oCustomer.CreditLimitOverride > 0)
                                {
                                    _creditLimitAmount = oCustomer.CreditLimitOverride;
                                }
                            }
                            // First gate: the balance plus this job must exceed the credit limit.
                            // A balance of 800 plus a total of 300 gives 1100, which is over 1000,
                            // so the configured option is applied.
                            if (currentBalance + Total > _creditLimitAmount)
                            {
                                switch (_defaultOptions.OverCreditLimit)
                                {
                                    // Option 1 warns only when the sum is also strictly above the
                                    // over-credit limit. With that limit at 1050, a sum of 1100
                                    // prompts and a sum of exactly 1050 does not.
                                    case 1:
                                        if ((currentBalance + Total) > OverCreditLimit)
                                        {
                                            // A quotation being converted to a job is only asked
                                            // to confirm. No further conversion back to a
                                            // quotation is offered.
                                            if (IsQuoteToPJB)
                                            {
                                                if (MessageBox.Show(string.Format(SystemVariables.SalesOrderProcessing, "Process Job"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                                System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                                                    return;
                                            }
                                            else
                                            {
                                                // With the convert option, Yes turns the job into a
                                                // quotation, No keeps it as a process job, and
                                                // Cancel abandons.
                                                if (_defaultOptions.OverCreditLimitConvert)
                                                {
                                                    DialogResult dlgr = MessageBox.Show(string.Format(SystemVariables.SalesOrderProcessConversion, "Process Job", "Quotation"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question);
                                                    if (dlgr == DialogResult.Yes)
                                                    {
                                                        _transactionType = Common.Enums.WSTransactionType.Quote;
                                                        isSQGenerated = true;
                                                    }
                                                    else if (dlgr == DialogResult.No)
                                                    {
                                                    }
                                                    else if (dlgr == DialogResult.Cancel)
                                                    {
                                                        return;
                                                    }
                                                }
                                                else
                                                {
                                                    // Without the convert option, only Yes continues.
                                                    if (MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Process Job"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                                    System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                                                        return;
                                                }
                                            }
                                        }
                                        break;
                                    // Option 2 uses greater-or-equal, so reaching the over-credit
                                    // limit exactly already blocks. Continuing then depends on
                                    // isAllow and authorization.
                                    case 2:
                                        if ((currentBalance + Total) >= OverCreditLimit)
                                        {
                                            // isAllow decides whether the authorization dialog
                                            // follows. When the user converts to a quotation it
                                            // stays false, and no authorization or tracking entry
                                            // is made.
                                            bool isAllow = false;
                                            if (IsQuoteToPJB)
                                            {
                                                // Users holding admin or WSCreditBlockPJB rights
                                                // confirm first, and No abandons. Users without
                                                // those rights go straight to authorization.
                                                if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.WSCreditBlockPJB)
                                                {
                                                    DialogResult dlgr = MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Process Job"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                                     System.Windows.Forms.MessageBoxIcon.Question);
                                                    if (dlgr == DialogResult.Yes)
                                                    {
                                                        isAllow = true;
                                                    }
                                                    else if (dlgr == DialogResult.No)
                                                    {
                                                        return;
                                                    }
                                                }
                                                else
                                                {
                                                    isAllow = true;
                                                }
                                            }
                                            else
                                            {
                                                // With the convert option, Yes converts to a
                                                // quotation without authorization, and No sends the
                                                // job to authorization.
                                                if (_defaultOptions.OverCreditLimitConvert)
                                                {
                                                    DialogResult dlgr = MessageBox.Show(string.Format(SystemVariables.SalesOrderConvertToSalesQuotes, "Process Job", "Quotation"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);
                                                    if (dlgr == DialogResult.Yes)
                                                    {
                                                        _transactionType = Common.Enums.WSTransactionType.Quote;
                                                        isSQGenerated = true;
                                                    }
                                                    else if (dlgr == DialogResult.No)
                                                    {
                                                        isAllow = true;
                                                    }
                                                }
                                                else
                                                {
                                                    // Without the convert option, rights holders confirm
                                                    // first and others are sent straight to
                                                    // authorization.
                                                    if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.WSCreditBlockPJB)
                                                    {
                                                        DialogResult dlgr = MessageBox.Show(string.Format(SystemVariables.SalesOrderExceeds, "Process Job"), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                                        System.Windows.Forms.MessageBoxIcon.Question);
                                                        if (dlgr == DialogResult.Yes)
                                                        {
                                                            isAllow = true;
                                                        }
                                                        else if (dlgr == DialogResult.No)
                                                        {
                                                            return;
                                                        }
                                                    }
                                                    else
                                                    {
                                                        isAllow = true;
                                                    }
                                                }
                                            }
                                            if (isAllow)
                                            {
                                                try
                                                {
                                                    if (EventOpenAuthorization != null)
                                                    {
                                                        _authorizationViewModel = new AuthorizationViewModel(Common.Enums.AuthorizationType.PINN_OVERDUEINVOICES, false);
                                                        _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle, _authorizationViewModel.WindowTitle);

                                                        // The list is filled from AR users with admin or
                                                        // WSCreditBlockPJB rights. Unlike the overdue flow,
                                                        // locked-out users are not filtered here.
                                                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();

                                                        var ARUsers = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                                        string userCode = string.Empty;
                                                        bool isCurrentUserAuthorized = false;
                                                        // Eligible users are added in order until the
                                                        // current user is reached. The current user then
                                                        // becomes the authorizer and the loop stops, so
                                                        // later users are not added. When reasons exist, the
                                                        // list is reduced to the current user anyway.
                                                        foreach (var item in ARUsers.Where(u => u.IsAdmin || u.WSCreditBlockPJB))
                                                        {
                                                            _authorizationViewModel.UserList.Add(item);
                                                            if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, item.UserName) == 0)
                                                            {
                                                                userCode = item.UserName;
                                                                _authorizationViewModel.UserList.Add(item);
                                                                _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                                                if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                                                {
                                                                    _authorizationViewModel.UserList.Clear();
                                                                    _authorizationViewModel.UserList.Add(item);
                                                                }
                                                                else
                                                                {
                                                                    isCurrentUserAuthorized = true;
                                                                }
                                                                break;
                                                            }
                                                        }

                                                        // Cancelling the dialog returns before anything
                                                        // else. A pre-set current user ends the loop on OK,
                                                        // and any other user needs a matching password.
                                                        while (!isCurrentUserAuthorized)
                                                        {
                                                            if (EventOpenAuthorization(_authorizationViewModel) == false)
                                                                return;
                                                            if (!string.IsNullOrEmpty(userCode))
                                                                break;

                                                            userCode = _authorizationViewModel.SelectedUser.UserName;
                                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                                break;
                                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);

                                                            _authorizationViewModel.Password = null;
                                                            userCode = string.Empty;
                                                        }
                                                        AuthorizeTrackingEntity authItem = new AuthorizeTrackingEntity();
                                                        authItem.DocType = 1;
                                                        authItem.IsAdjust = IsEnabledAdjust;
                                                        authItem.AuthUserName = userCode;
                                                        authItem.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                                        authItem.ChangeType = 21;
                                                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                                        {
                                                            authItem.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                                        }
                                                        // For the credit-limit override, OverdueValue holds
                                                        // the over-credit limit figure, not an overdue
                                                        // amount.
                                                        authItem.OverdueValue = OverCreditLimit;
                                                        authItem.TransactionValue = Total;
                                                        _authorizeTrackingList.Add(authItem);
                                                    }
                                                }
                                                catch (Exception ex)
                                                {
                                                    ErrorDialog.ShowDialog(ex, false);
                                                    return;
                                                }
                                            }
                                        }
                                        break;
                                }
                            }
                        }
                    }
                    #endregion
                }
                #endregion
                // New records get their document number here, before DocNumber is copied into the
                // header and lines. Updates keep their existing number.
                if (!_isUpdateRecord)
                {
                    GetTypeWiseDocNumber();
                }
                // Job instruction text is pulled from the rich edit control before the document is
                // built.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(false);
                }
                // The wait cursor is shown only after all dialogs. The finally block restores it
                // on every exit, including early returns.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                // A document is foreign only when multicurrency is enabled and the customer's
                // currency differs from home. This flag chooses between the home and foreign
                // amount layouts for the header and every line.
                bool isForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                ProcessDocEntity procDocEntity = new ProcessDocEntity();
                procDocEntity.ProcessDocID = DocNumber;
                procDocEntity.ServiceableItemCode = SelectedServiceableItemCode;
                // JobTemplateID comes from the JobTemplateCodeList entry whose CompanyName matches
                // the selected template. When no template is selected it is 0.
                procDocEntity.JobTemplateID = SelectedJobTemplateCode != null ? JobTemplateCodeList
                    .Where(s => s.CompanyName == SelectedJobTemplateCode.CompanyName).Select(x => x.JobTemplateID).FirstOrDefault() : Convert.ToInt64(null);
                procDocEntity.OwnerCode = OwnerName;
                procDocEntity.CustomerCode = CustomerName;
                procDocEntity.CustomerDetails = CustomerDetails;
                procDocEntity.ShipTo = ShipDescription;
                procDocEntity.SystemDate = DateTime.Today;
                procDocEntity.DocumentDate = DocumentDate;
                procDocEntity.RequiredDate = RequiredDate;
                procDocEntity.JournalDate = DocumentDate;
                // Empty optional text fields are stored as empty strings, not null.
                procDocEntity.ReferenceNumber = !string.IsNullOrEmpty(Reference) ? Reference : string.Empty;
                procDocEntity.AddInfo = !string.IsNullOrEmpty(AdditionalInfo) ? AdditionalInfo : string.Empty;
                procDocEntity.SalesName = !string.IsNullOrEmpty(SelectedSalesPerson) ? SelectedSalesPerson : string.Empty;
                // When no technician is selected, the first entry of TechnicianList is stored.
                procDocEntity.Technician = !string.IsNullOrEmpty(SelectedTechnician) ? SelectedTechnician : TechnicianList[0];
                // The department number is the first four characters of the selected entry read as
                // an integer, so an entry starting with "0012" is stored as 12. The first list
                // entry or an empty selection gives 0. A non-numeric prefix throws to the outer
                // handler.
                procDocEntity.Dept = SelectedDepartment != DepartmentList[0] && !string.IsNullOrEmpty(SelectedDepartment) ? Convert.ToInt32(SelectedDepartment.Substring(0, 4)) : 0;
                procDocEntity.Term = !string.IsNullOrEmpty(SelectedTerms) ? SelectedTerms : string.Empty;
                // DocType reflects _transactionType as it stands now, which may already have been
                // changed to Quote by the credit rules.
                procDocEntity.DocType = (int)_transactionType;
                procDocEntity.DiscPerc = DiscountPercent;
                procDocEntity.IsForeign = isForeign;
                procDocEntity.VATNo = VATNoText;
                // An order number is saved only when one is required. Otherwise it is stored as
                // empty.
                procDocEntity.LPO = IsOrderNumberRequired ? LPO : string.Empty;
                procDocEntity.QuoteDocID = _quoteDocID;
                // Home-currency documents store the grid totals as they are and zero every foreign
                // field.
                if (!isForeign)
                {
                    procDocEntity.SubTotal = SubTotal;
                    procDocEntity.DiscAmt = Discount;
                    procDocEntity.VAT = VAT;
                    procDocEntity.Total = Total;
                    procDocEntity.DeliveryCost = DeliveryCost;
                    procDocEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                    procDocEntity.SubTotalF = 0;
                    procDocEntity.DiscAmtF = 0;
                    procDocEntity.VATF = 0;
                    procDocEntity.TotalF = 0;
                    // The exchange rate is stored as 1 here, because SessionLineNumber has not yet
                    // been incremented.
                    procDocEntity.Exchange = Convert.ToDecimal(SessionLineNumber);
                    procDocEntity.DeliveryCostF = 0;
                    // _summaryAmount is read by position: 0 inventory, 1 labour, 2 buy-outs, 3
                    // recovery totals.
                    procDocEntity.InventoryTotal = _summaryAmount[0];
                    procDocEntity.LabourTotal = _summaryAmount[1];
                    procDocEntity.BuyOutsTotal = _summaryAmount[2];
                    procDocEntity.RecoveryTotal = _summaryAmount[3];
                }
                else
                {
                    // For foreign documents the grid amounts are in the customer's currency, and
                    // the home amount is the foreign amount multiplied by ExchangeValue. For
                    // example, a SubTotal of 100.00 at exchange 1.2345 is stored as 123.45 after
                    // rounding to 2 places.
                    var subTotal = SubTotal * ExchangeValue;
                    var discount = Discount * ExchangeValue;
                    var vat = VAT * ExchangeValue;
                    // The home total is the sum of the converted subtotal, discount and VAT,
                    // stored without rounding. The other converted values are rounded to 2 places.
                    var total = subTotal + discount + vat;
                    var delCost = DeliveryCost * ExchangeValue;

                    procDocEntity.SubTotal = Math.Round(subTotal, 2);
                    procDocEntity.DiscAmt = Math.Round(discount, 2);
                    procDocEntity.VAT = Math.Round(vat, 2);
                    procDocEntity.Total = total;
                    procDocEntity.DeliveryCost = Math.Round(delCost, 2);
                    procDocEntity.Currency = CustomerCurrencyCode;

                    // The original customer-currency values are kept in the F fields alongside
                    // their home-currency equivalents.
                    procDocEntity.SubTotalF = SubTotal;
                    procDocEntity.DiscAmtF = Discount;
                    procDocEntity.VATF = VAT;
                    procDocEntity.TotalF = Total;
                    procDocEntity.Exchange = ExchangeValue;
                    procDocEntity.DeliveryCostF = DeliveryCost;

                    // Summary totals are converted to home currency without rounding. Their
                    // foreign originals go into the F fields.
                    procDocEntity.InventoryTotal = _summaryAmount[0] * ExchangeValue;
                    procDocEntity.LabourTotal = _summaryAmount[1] * ExchangeValue;
                    procDocEntity.BuyOutsTotal = _summaryAmount[2] * ExchangeValue;
                    procDocEntity.RecoveryTotal = _summaryAmount[3] * ExchangeValue;

                    procDocEntity.InventoryTotalF = _summaryAmount[0];
                    procDocEntity.LabourTotalF = _summaryAmount[1];
                    procDocEntity.BuyOutsTotalF = _summaryAmount[2];
                    procDocEntity.RecoveryTotalF = _summaryAmount[3];
                }
                procDocEntity.Notes = !string.IsNullOrEmpty(Notes) ? Notes : string.Empty;
                procDocEntity.Printed = false;
                procDocEntity.Emailed = false;
                procDocEntity.Cleared = false;
                procDocEntity.RevisionNumber = Convert.ToInt32(SelectedRevisionNumber);
                // The formatted totals use the grid values with the customer's currency code, so a
                // foreign document shows its foreign amounts.
                procDocEntity.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode);
                procDocEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode);
                procDocEntity.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                procDocEntity.DiscFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode);
                // Created and updated dates hold only today's date. Both user fields are set to
                // the current user, even on updates.
                procDocEntity.CreatedDate = DateTime.Today;
                procDocEntity.UpdatedDate = DateTime.Today;
                procDocEntity.CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                procDocEntity.UpdatedBy = CommonProperties.PL_oCurrentUser.UserName;

                procDocEntity.DelMethodCode = SelectedDeliveryMethod;
                procDocEntity.TotalWeight = Weight;
                procDocEntity.TotalVolWeight = Volumetric;

                procDocEntity.IsInternalAsset = InternalAssetInfo.IsInternalAsset;
                procDocEntity.AssetNumber = InternalAssetInfo.AssetNumber;
                procDocEntity.AssetServiceCostAccount = InternalAssetInfo.AssetServiceCostAccount;
                // The saved line list is built from the grid. Rows without a part number are left
                // out.
                ObservableCollection<ProcessDocDTEntity> processDocDTList = new ObservableCollection<ProcessDocDTEntity>();
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // Builds a comma list of non-empty part numbers and trims the trailing comma,
                    // so "A1,B2," becomes "A1,B2". A grid with no part numbers passes an empty
                    // string.
                    string invPartNumber = string.Empty;
                    foreach (var doc in ProcessDocDTEntities)
                    {
                        if (string.IsNullOrEmpty(doc.Number) == false && doc.Number.Length > 0)
                        {
                            invPartNumber += doc.Number + ",";
                        }
                    }
                    if (string.IsNullOrEmpty(invPartNumber) == false)
                    {
                        invPartNumber = invPartNumber.Substring(0, invPartNumber.Length - 1);
                    }
                    var invent = await _createQuotationDB.GetInvData(invPartNumber);
                    List<InvEntity> inventoryEntities = new List<InvEntity>(invent);

                    // A second inventory lookup is built from every row's number, with blank
                    // numbers included as empty entries. It is the fallback cost source for
                    // job-to-invoice conversions.
                    List<InvEntity> invClear = new List<InvEntity>(await _createQuotationDB.GetInventoryEntriesDataForPartNumbers(string.Join(",", ProcessDocDTEntities.Select(p => p.Number))));

                    #region Grid
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number) && !string.IsNullOrWhiteSpace(ProcessDocDTEntities[i].Number))
                        {
                            // QtyRemaining is the quoted quantity for quotations and the job
                            // quantity for process jobs. Invoices leave it at 0.
                            decimal qtyRem = default(decimal);
                            switch (_transactionType)
                            {
                                case Common.Enums.WSTransactionType.Quote:
                                    qtyRem = ProcessDocDTEntities[i].QuotedQty;
                                    break;
                                case Common.Enums.WSTransactionType.ProcessJob:
                                    qtyRem = ProcessDocDTEntities[i].JobQty;
                                    break;
                                case Common.Enums.WSTransactionType.InvoiceJob:
                                    break;
                            }
                            string salesPerson = string.Empty;
                            // The line salesperson comes from the row when ARSalesPersonLevel is
                            // set, and otherwise from the header. Empty values become null.
                            if (_defaultOptions.ARSalesPersonLevel)
                            {
                                salesPerson = String.IsNullOrEmpty(ProcessDocDTEntities[i].SalesPerson) ? null : ProcessDocDTEntities[i].SalesPerson;
                            }
                            else
                            {
                                salesPerson = String.IsNullOrEmpty(SelectedSalesPerson) ? null : SelectedSalesPerson;
                            }
                            // Ordinary rows are numbered 1, 2, 3 in grid order through
                            // SessionLineNumber. Discount/tax rows get 9999, delivery-cost rows
                            // 9998 and deleted rows 99999, which keeps special rows after ordinary
                            // ones. For example, grid rows [part, delivery, part, discount] are
                            // numbered 1, 9998, 2, 9999.
                            int SEQCOUNTER4 = 99999;
                            int SEQCOUNTER3;
                            if (ProcessDocDTEntities[i].IsDiscountTAX)
                            {
                                SEQCOUNTER3 = 9999;
                            }
                            else if (ProcessDocDTEntities[i].IsCostDel)
                            {
                                SEQCOUNTER3 = 9998;
                            }
                            else if (ProcessDocDTEntities[i].IsDeletedRow)
                            {
                                SEQCOUNTER3 = SEQCOUNTER4++;
                            }
                            else
                            {
                                SEQCOUNTER3 = SessionLineNumber++;
                            }
                            // Quantities are rounded to _decPlaces. QuotedQty comes from Qty,
                            // StockQty from UsedQty, and StockQtyRemain starts at zero. Items of
                            // Type 11 carry their Cost as BuyoutCost, and a tax object is
                            // serialized only when tax codes are set up.
                            var processDocDTEntity = new ProcessDocDTEntity
                            {
                                ProcessDocID = DocNumber,
                                LineNo = SEQCOUNTER3,
                                PartNumber = ProcessDocDTEntities[i].Number,
                                Location = ProcessDocDTEntities[i].Location,
                                PartDesc = ProcessDocDTEntities[i].Description,
                                QuotedQty = Math.Round(ProcessDocDTEntities[i].Qty, _decPlaces),
                                JobQty = Math.Round(ProcessDocDTEntities[i].JobQty, _decPlaces),
                                UsedQty = Math.Round(ProcessDocDTEntities[i].UsedQty, _decPlaces),
                                QtyFromReqvisition = ProcessDocDTEntities[i].QtyFromReqvisition,
                                Unit = string.IsNullOrEmpty(ProcessDocDTEntities[i].Unit) ? string.Empty : ProcessDocDTEntities[i].Unit,
                                ItemType = ProcessDocDTEntities[i].Type,
                                TaxCode = ProcessDocDTEntities[i].TaxCode,
                                Currency = !isForeign ? SystemVariables.PL_HomeCurrencyCode : CustomerCurrencyCode,
                                IsForeign = isForeign,
                                LineDiscPerc = ProcessDocDTEntities[i].DiscountPercentage,
                                LineDiscAmtF = !isForeign ? decimal.Zero : ProcessDocDTEntities[i].Discount,
                                EaIncTaxF = !isForeign ? decimal.Zero : ProcessDocDTEntities[i].Price,
                                TotIncTaxF = !isForeign ? decimal.Zero : ProcessDocDTEntities[i].Amount,
                                IsDiscountTax = ProcessDocDTEntities[i].IsDiscountTAX,
                                StockQty = ProcessDocDTEntities[i].UsedQty,
                                StockUnit = string.IsNullOrEmpty(ProcessDocDTEntities[i].StockUnit) ? string.Empty : ProcessDocDTEntities[i].StockUnit,
                                StockQtyRemain = decimal.Zero,
                                TaxObj = ProcessDocDTEntities[i].TaxObject != null && !TaxCodes.TaxNotSetup ? modTxFunctions.TaxObjectSerialize((clTaxLine)ProcessDocDTEntities[i].TaxObject) : null,
                                PartExtendedDesc = string.IsNullOrEmpty(ProcessDocDTEntities[i].Extended) ? string.Empty : ProcessDocDTEntities[i].Extended,
                                BuyoutCost = ProcessDocDTEntities[i].Type == 11 ? ProcessDocDTEntities[i].Cost : decimal.Zero,
                                ItemWeight = ProcessDocDTEntities[i].ItemWeight,
                                VolumetricWeight = ProcessDocDTEntities[i].VolumetricWeight,
                                IsDelCost = ProcessDocDTEntities[i].IsCostDel,
                                BillingMethod = ProcessDocDTEntities[i].BillingMethod,
                                IsInvSerialType = ProcessDocDTEntities[i].IsInventorySerial,
                                UserData = ProcessDocDTEntities[i].UserData,
                                UserDataFromRequisition = ProcessDocDTEntities[i].UserDataFromRequisition,
                                QtyRemaining = qtyRem,
                                IsDeletedRow = ProcessDocDTEntities[i].IsDeletedRow,
                                CreatedDate = DateTime.Today,
                                UpdatedDate = DateTime.Today,
                                CreatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                UpdatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                BinId = ProcessDocDTEntities[i].BinId,
                                BinCode = ProcessDocDTEntities[i].BinCode,
                                BinLocation = ProcessDocDTEntities[i].BinLocation,
                                OldLocation = ProcessDocDTEntities[i].OldLocation,
                                OldQty = ProcessDocDTEntities[i].OldQty,
                                RowId = ProcessDocDTEntities[i].RowId,
                                ProjNumber = ProcessDocDTEntities[i].ProjectName,
                                SalesName = salesPerson
                            };
                            // Quotations and process jobs keep the row's TransactionFieldGUID
                            // unless its string form equals the literal in the comparison, in
                            // which case a new Guid is generated. Invoices copy the row's GUID
                            // unchanged, and any other type gets Guid.Empty.
                            if (_transactionType == Common.Enums.WSTransactionType.Quote || _transactionType == Common.Enums.WSTransactionType.ProcessJob)
                            {
                                processDocDTEntity.TransactionFieldID = (Convert.ToString(ProcessDocDTEntities[i].TransactionFieldGUID) == "00000000-0000-0000-0000-000000000000") ? Guid.NewGuid() : ProcessDocDTEntities[i].TransactionFieldGUID;
                            }
                            else
                            {
                                processDocDTEntity.TransactionFieldID = _transactionType == Common.Enums.WSTransactionType.InvoiceJob ? ProcessDocDTEntities[i].TransactionFieldGUID : Guid.Empty;
                            }
                            // Tax-inclusive line values are copied as they are for home documents.
                            // Foreign documents convert them with ExchangeValue and round to 2
                            // places, so a price of 10.00 at exchange 1.5 becomes 15.00.
                            if (!isForeign)
                            {
                                processDocDTEntity.LineDiscAmt = ProcessDocDTEntities[i].Discount;
                                processDocDTEntity.PriceEaInc = ProcessDocDTEntities[i].Price;
                                processDocDTEntity.LineTotInc = ProcessDocDTEntities[i].Amount;
                            }
                            else
                            {
                                processDocDTEntity.LineDiscAmt = Math.Round((ProcessDocDTEntities[i].Discount) * ExchangeValue, 2);
                                processDocDTEntity.PriceEaInc = Math.Round((ProcessDocDTEntities[i].Price) * ExchangeValue, 2);
                                processDocDTEntity.LineTotInc = Math.Round((ProcessDocDTEntities[i].Amount) * ExchangeValue, 2);
                            }
                            // With a tax object, tax set up and a row that is not a discount/tax
                            // row, the tax-exclusive values come from the tax object.
                            // ReturnSubTotal gives the line total and ReturnTotalTax gives the
                            // tax.
                            if (ProcessDocDTEntities[i].TaxObject != null && !TaxCodes.TaxNotSetup && !ProcessDocDTEntities[i].IsDiscountTAX)
                            {
                                decimal qty = default(decimal);
                                // The quantity used to derive a unit price depends on the
                                // document: Qty for quotations, JobQty for process jobs,
                                // InvoicedQty for invoices.
                                switch (_transactionType)
                                {
                                    case Common.Enums.WSTransactionType.Quote:
                                        qty = ProcessDocDTEntities[i].Qty;
                                        break;
                                    case Common.Enums.WSTransactionType.ProcessJob:
                                        qty = ProcessDocDTEntities[i].JobQty;
                                        break;
                                    case Common.Enums.WSTransactionType.InvoiceJob:
                                        qty = ProcessDocDTEntities[i].InvoicedQty;
                                        break;
                                }
                                // Type 1 and Type 11 rows divide by the document quantity, and
                                // other rows by StockQty. A zero divisor gives a price of 0
                                // instead of dividing. For example, a subtotal of 90 over a
                                // quantity of 4 gives 22.50.
                                decimal availableStock = ProcessDocDTEntities[i].Type == 1 || ProcessDocDTEntities[i].Type == 11 ? qty : ProcessDocDTEntities[i].StockQty;
                                decimal priceEaExc = default(decimal);
                                if (availableStock == 0)
                                {
                                    priceEaExc = 0;
                                }
                                else
                                {
                                    priceEaExc = Math.Round((((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal() / availableStock), 2);
                                }
                                // Home documents store the tax-object figures directly. Foreign
                                // ones store converted, rounded figures, with the originals kept
                                // in the F fields.
                                if (!isForeign)
                                {
                                    processDocDTEntity.PriceEaExc = priceEaExc;
                                    processDocDTEntity.LineTotExc = ((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal();
                                    processDocDTEntity.LineTaxAmt = ((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax();
                                    processDocDTEntity.PriceEaExcF = decimal.Zero;
                                    processDocDTEntity.LineTotExcF = decimal.Zero;
                                    processDocDTEntity.LineTaxAmtF = decimal.Zero;
                                }
                                else
                                {
                                    processDocDTEntity.PriceEaExc = Math.Round((priceEaExc * ExchangeValue), 2);
                                    processDocDTEntity.LineTotExc = Math.Round(((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal() * ExchangeValue, 2);
                                    processDocDTEntity.LineTaxAmt = Math.Round(((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax() * ExchangeValue, 2);
                                    processDocDTEntity.PriceEaExcF = priceEaExc;
                                    processDocDTEntity.LineTotExcF = ((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal();
                                    processDocDTEntity.LineTaxAmtF = ((clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax();
                                }
                                processDocDTEntity.TaxCode = ProcessDocDTEntities[i].TaxCode;
                            }
                            else
                            {
                                // Without a usable tax object, the row's Price, Amount and Tax are
                                // copied as the tax-exclusive values, converted for foreign
                                // documents.
                                if (!isForeign)
                                {
                                    processDocDTEntity.PriceEaExc = ProcessDocDTEntities[i].Price;
                                    processDocDTEntity.LineTotExc = ProcessDocDTEntities[i].Amount;
                                    processDocDTEntity.LineTaxAmt = ProcessDocDTEntities[i].Tax;
                                    processDocDTEntity.PriceEaExcF = decimal.Zero;
                                    processDocDTEntity.LineTotExcF = decimal.Zero;
                                    processDocDTEntity.LineTaxAmtF = decimal.Zero;
                                }
                                else
                                {
                                    processDocDTEntity.PriceEaExc = Math.Round(ProcessDocDTEntities[i].Price * ExchangeValue, 2);
                                    processDocDTEntity.LineTotExc = Math.Round(ProcessDocDTEntities[i].Amount * ExchangeValue, 2);
                                    processDocDTEntity.LineTaxAmt = Math.Round(ProcessDocDTEntities[i].Tax * ExchangeValue, 2);
                                    processDocDTEntity.PriceEaExcF = ProcessDocDTEntities[i].Price;
                                    processDocDTEntity.LineTotExcF = ProcessDocDTEntities[i].Amount;
                                    processDocDTEntity.LineTaxAmtF = ProcessDocDTEntities[i].Tax;
                                }
                                processDocDTEntity.TaxCode = ProcessDocDTEntities[i].TaxCode;
                                // When no serialized tax object exists, a tax line is built from
                                // the row's tax code and amount and then serialized. This
                                // reassigns the shared TaxCodes field to a purchase-type code set,
                                // using connect by reference. Later reads such as TaxNotSetup see
                                // that instance.
                                if (processDocDTEntity.TaxObj == null || processDocDTEntity.TaxObj.Length == 0)
                                {
                                    TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.TT_PURCHASE, ref connect);
                                    clTaxExemptions taxExemption = new clTaxExemptions();
                                    clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemption)
                                    {
                                        InputTaxCode = ProcessDocDTEntities[i].TaxCode,
                                        InputLineAmount = ProcessDocDTEntities[i].Amount
                                    };
                                    processDocDTEntity.TaxObj = modTxFunctions.TaxObjectSerialize(taxLine);
                                }
                            }
                            // Invoice lines also carry InvoicedQty, a StandardCost and a
                            // LastPPUnit. Type 11 rows use their own Cost, and other rows look up
                            // the part's costs. A part missing from the lookup yields the default
                            // value.
                            if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                            {
                                processDocDTEntity.InvoicedQty = ProcessDocDTEntities[i].InvoicedQty;
                                if (IsPJBToIJB)
                                {
                                    // When converting a job to an invoice, the costs come from the
                                    // first inventory lookup if it holds the part, and otherwise
                                    // from the second lookup built from every row number.
                                    if (inventoryEntities.Any(x => x.PartNumber == ProcessDocDTEntities[i].Number))
                                    {
                                        if (ProcessDocDTEntities[i].Type == 11)
                                        {
                                            processDocDTEntity.StandardCost = ProcessDocDTEntities[i].Cost;
                                        }
                                        else
                                        {
                                            processDocDTEntity.StandardCost = inventoryEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                        }
                                        processDocDTEntity.LastPPUnit = inventoryEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(y => y.LastPPUnit).FirstOrDefault();
                                    }
                                    else
                                    {
                                        if (ProcessDocDTEntities[i].Type == 11)
                                        {
                                            processDocDTEntity.StandardCost = ProcessDocDTEntities[i].Cost;
                                        }
                                        else
                                        {
                                            processDocDTEntity.StandardCost = invClear.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                        }
                                        processDocDTEntity.LastPPUnit = invClear.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.LastPPUnit).FirstOrDefault();

                                    }
                                }
                                else
                                {
                                    if (ProcessDocDTEntities[i].Type == 11)
                                    {
                                        processDocDTEntity.StandardCost = ProcessDocDTEntities[i].Cost;
                                    }
                                    else
                                    {
                                        processDocDTEntity.StandardCost = inventoryEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                    }
                                    processDocDTEntity.LastPPUnit = inventoryEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.LastPPUnit).FirstOrDefault();
                                }
                            }


                            processDocDTList.Add(processDocDTEntity);
                        }
                    }
                    #endregion
                }
                // SOClear stays empty unless a job is being converted to an invoice. In that case
                // the job's conversion object is loaded and updated.
                SOConvert SOClear = new SOConvert();
                if (IsPJBToIJB)
                {
                    string jobNumber = (!string.IsNullOrEmpty(_existingJobNumber)) ? _existingJobNumber : string.Empty;
                    SOClear = await _createQuotationDB.GetPJBConvertObject(jobNumber);
                    // Only rows with a part number that belong to the job being converted are
                    // considered. Rows whose line number is absent from the conversion object are
                    // skipped. The rest record UsedQty and StockQty as the quantities on invoice.
                    foreach (var salesDocDetail in ProcessDocDTEntities.Where(s => !string.IsNullOrEmpty(s.Number) && s.SODocNum == jobNumber))
                    {
                        if (!SOClear.LineExists(salesDocDetail.LineNumber))
                        {
                            continue;
                        }
                        SOClear.SOLinesByLineNo(salesDocDetail.LineNumber).QtyONINVOICE = salesDocDetail.UsedQty;
                        SOClear.SOLinesByLineNo(salesDocDetail.LineNumber).QtyONINVOICESTOCK = salesDocDetail.StockQty;
                    }
                }

                // Packs everything the save needs into the helper entity. Some flags set here may
                // be overridden by the conversion switch below.
                workshopHelperEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                workshopHelperEntity.SOClear = SOClear;
                workshopHelperEntity.SelectedStatusType = SelectedStatusType;
                workshopHelperEntity.ProcessDocEntity = procDocEntity;
                workshopHelperEntity.ProcessDocDTEntity = processDocDTList;
                workshopHelperEntity.TempGuid = _tempGuid;
                workshopHelperEntity.IsUpdate = _isUpdateRecord;
                workshopHelperEntity.Module = (int)_transactionType;
                workshopHelperEntity.IsWQToPJ = IsQuoteToPJB;                
                workshopHelperEntity.ExistingQuoteNumber = !string.IsNullOrEmpty(_existingQuoteNumber) ? _existingQuoteNumber : string.Empty;
                workshopHelperEntity.IsPJBToIJB = IsPJBToIJB;
                workshopHelperEntity.ExistingJobNumber = !string.IsNullOrEmpty(_existingJobNumber) ? _existingJobNumber : string.Empty;
                workshopHelperEntity.AuthorizeTrackingList = _authorizeTrackingList;
                workshopHelperEntity.VATNoText = VATNoText;
                // EFD invoice data comes from the Zambia helper when one exists, and otherwise
                // from EFDInvoiceData.
                workshopHelperEntity.EFDInvoiceEntity = ZambiaCountryTransactionHelperEntity != null ? ZambiaCountryTransactionHelperEntity.EFDInvoiceData : EFDInvoiceData;
                workshopHelperEntity.LPO = IsOrderNumberRequired ? LPO : string.Empty;
                // A pending quotation conversion sets the conversion flag for the current document
                // type. It is cleared afterwards so later saves do not repeat it. For process
                // jobs, _existingJobNumber is stored as ExistingQuoteNumber.
                if (fromQuoteConversion)
                {
                    switch (_transactionType)
                    {
                        case Common.Enums.WSTransactionType.Quote:
                            workshopHelperEntity.IsPJToWQ = true;
                            workshopHelperEntity.ExistingJobNumber = !string.IsNullOrEmpty(_existingJobNumber) ? _existingJobNumber : string.Empty;
                            break;
                        case Common.Enums.WSTransactionType.ProcessJob:
                            workshopHelperEntity.IsWQToPJ = true;
                            workshopHelperEntity.ExistingQuoteNumber = !string.IsNullOrEmpty(_existingJobNumber) ? _existingJobNumber : string.Empty;
                            break;
                        case Common.Enums.WSTransactionType.InvoiceJob:
                            workshopHelperEntity.IsPJBToIJB = true;
                            workshopHelperEntity.ExistingJobNumber = !string.IsNullOrEmpty(_existingJobNumber) ? _existingJobNumber : string.Empty;
                            break;
                    }
                    fromQuoteConversion = false;
                }
                // JobStatus is 1 for quotations, 2 for process jobs and 3 for invoices, based on
                // the type at this point.
                switch (_transactionType)
                {
                    case Common.Enums.WSTransactionType.Quote:
                        workshopHelperEntity.ProcessDocEntity.JobStatus = 1;
                        break;
                    case Common.Enums.WSTransactionType.ProcessJob:
                        workshopHelperEntity.ProcessDocEntity.JobStatus = 2;
                        break;
                    case Common.Enums.WSTransactionType.InvoiceJob:
                        workshopHelperEntity.ProcessDocEntity.JobStatus = 3;
                        break;
                }

                // Invoices add payment, split-payment, ledger account, tax and requisition
                // numbering data for the save.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                {
                    // Only tender types with a nonzero amount are passed on.
                    workshopHelperEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                    workshopHelperEntity.PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount;
                    workshopHelperEntity.IsISTerm = _isISTerm;
                    workshopHelperEntity.IsSplitPmtUsed = IsSplitPmtUsed;
                    workshopHelperEntity.SelectedPayment = SelectedPayment;
                    workshopHelperEntity.SelectedPaymentCurrency = SelectedPaymentCurrency;
                    workshopHelperEntity.SelectedPaymentExchangeValue = SelectedPaymentExchangeValue;
                    workshopHelperEntity.SelectedPaymentIsForeign = SelectedPaymentIsForeign;
                    workshopHelperEntity.AccountNumber = AccountNumber;
                    workshopHelperEntity.IsOnAccount = _isOnAccount;
                    workshopHelperEntity.CustomerCurrencyCode = CustomerCurrencyCode;
                    workshopHelperEntity.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
                    workshopHelperEntity.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
                    // Split-payment values are included only when a split-payment view model
                    // exists.
                    if (_splitPaymentsViewModel != null)
                    {
                        workshopHelperEntity.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                        workshopHelperEntity.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                        workshopHelperEntity.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                        workshopHelperEntity.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);
                        workshopHelperEntity.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                    }
                    // The invoice already stored under this number, if any, is fetched. Its
                    // journal date chooses the bank-dated linked accounts below.
                    InvoiceDocEntity oInvoice = await _salesDB.GetInvoiceDoc(DocNumber);
                    LinkedAccount glLinkedAccountBank = null;
                    // Linked GL accounts are resolved for three dates: the session date, the
                    // document date and the start of the current year. Each supplies the account
                    // numbers copied into the helper and GLHelper.
                    LinkedAccount glLinkedAccountBankForm = new LinkedAccount(mSysVariables.dteSessionDate);
                    LinkedAccount glLinkedAccountDoc = new LinkedAccount(DocumentDate);
                    LinkedAccount glLinkedAccountYearForm = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                    workshopHelperEntity.LinkedAccountSession_AcctNo = glLinkedAccountBankForm.DefaultBank;
                    workshopHelperEntity.LinkedAcctDoc_Deposits = glLinkedAccountDoc.Deposits;
                    workshopHelperEntity.LinkedAcctDoc_CurrencyExchange = glLinkedAccountDoc.CurrencyExchange;
                    workshopHelperEntity.LinkedAcctDoc_CurrentEarnings = glLinkedAccountDoc.CurrentEarnings;
                    workshopHelperEntity.GlLinkedAccountAR = glLinkedAccountDoc.AR;
                    workshopHelperEntity.GlLinkedAccountWorkshop = glLinkedAccountDoc.WorkshopWorkInProgress;
                    GLEntryHelperEntity GLHelper = new GLEntryHelperEntity();
                    GLHelper.CurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                    GLHelper.InventoryFix = SystemVariables.InventoryFix;
                    GLHelper.CurrentUser = CommonProperties.PL_oCurrentUser.UserName;
                    GLHelper.LinkedAcctCY_CurrentEarnings = glLinkedAccountYearForm.CurrentEarnings;
                    GLHelper.LinkedAcctCY_RetainedEarnings = glLinkedAccountYearForm.RetainedEarnings;
                    GLHelper.LinkedAcctCY_Workshop = glLinkedAccountYearForm.WorkshopWorkInProgress;
                    // Holds the session-date current-earnings account at first. It is then
                    // replaced by the account for the invoice's journal date, or for the document
                    // date when no stored invoice was found.
                    GLHelper.LinkedAcctTrans_CurrentEarnings = glLinkedAccountBankForm.CurrentEarnings;
                    workshopHelperEntity.LinkedAccountWorkInProgress = glLinkedAccountBankForm.WorkshopWorkInProgress;
                    if (oInvoice != null)
                    {
                        glLinkedAccountBank = new LinkedAccount(oInvoice.JournalDate);
                    }
                    else
                    {
                        glLinkedAccountBank = new LinkedAccount(DocumentDate);
                    }
                    if (GLHelper != null && glLinkedAccountBank != null)
                    {
                        GLHelper.LinkedAcctTrans_CurrencyExchange = glLinkedAccountBank.CurrencyExchange;
                        GLHelper.LinkedAcctTrans_CurrentEarnings = glLinkedAccountBank.CurrentEarnings;
                    }
                    workshopHelperEntity.GLHelper = GLHelper;
                    workshopHelperEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                    workshopHelperEntity.TaxNotSetup = TaxCodes.TaxNotSetup;
                    if (_splitPaymentsViewModel != null)
                    {
                        // Each split tender with a nonzero amount gets its formatted amount in the
                        // customer's currency.
                        foreach (var t in _splitPaymentsViewModel.TenderTypesEntities.Where(s => s.MethodAmount != 0))
                        {
                            t.MethodAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(t.MethodAmount, CustomerCurrencyCode);
                        }
                    }
                    if (_paymentPlanDepositViewModel != null)
                    {
                        workshopHelperEntity.OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment();
                        workshopHelperEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                    }

                    workshopHelperEntity.DueDate = _dueDate;
                    // The selected payment index is the DisplayOrder of the payment entry whose
                    // Name matches SelectedPayment.
                    workshopHelperEntity.SelectedPaymentIndex = PaymentList.Where(t => t.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault();
                    workshopHelperEntity.SelectedDepartment = SelectedDepartment;
                    // IndexOf gives -1 when the department is not in the list, and the index is 0
                    // when the list is null.
                    workshopHelperEntity.SelectedDepartmentIndex = DepartmentList != null ? DepartmentList.IndexOf(SelectedDepartment) : 0;
                    workshopHelperEntity.CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                    // ERP integration flags are always passed as false from here.
                    workshopHelperEntity.IsERPAR = false;
                    workshopHelperEntity.IsActivateERPIntegration = false;
                    workshopHelperEntity.SerialNumberAdjusts = _serialNumberAdjusts;
                    workshopHelperEntity.InvoiceData = oInvoice;
                    workshopHelperEntity.IsDTLinesChanged = _isDTLinesChanged;

                    // The next inventory requisition number is fetched, and a temporary
                    // InventoryRequisitionViewModel formats it into the document number that the
                    // save will use.
                    long invNumber = (await _createQuotationDB.GetNextDocNumberNumber()).IRNumber;
                    InventoryRequisitionViewModel irViewModel = new InventoryRequisitionViewModel("", false, false);
                    workshopHelperEntity.InventoryRequisitionDocNumber = irViewModel.GetNextDocNumber(0, invNumber);

                }
                // For internal-asset invoices, asset repair is opened before saving by resolving a
                // type by name and invoking its OpenAssetRepair method through reflection. A
                // missing type or method is skipped silently. Any exception is rethrown to the
                // outer handler, even though the asset repair may already have run.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob && InternalAssetInfo.IsInternalAsset)
                {
                    try
                    {
                        Type oWIPOptionsViewModelClass = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (oWIPOptionsViewModelClass != null)
                        {
                            object oWIPOptionsObject = Activator.CreateInstance(oWIPOptionsViewModelClass);
                            var oWIPOptionsMethod = oWIPOptionsViewModelClass.GetMethod("OpenAssetRepair");
                            if (oWIPOptionsMethod != null)
                            {
                                oWIPOptionsMethod.Invoke(oWIPOptionsObject, new Object[] { 1, DocNumber, InternalAssetInfo.AssetNumber, ProcessDocDTEntities, DocumentDate, AdditionalInfo });
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }

                // Quotations and process jobs leave workshopHelper as a new empty entity. Invoices
                // replace it with the helper returned by RecordInvoice, which
                // AfterProcessInvoiceJob receives later.
                WorkshopHelperEntity workshopHelper = new WorkshopHelperEntity();
                switch (_transactionType)
                {
                    case Common.Enums.WSTransactionType.Quote:
                    case Common.Enums.WSTransactionType.ProcessJob:
                        // Quotations and process jobs share RecordQuotation. Module, DocType and
                        // JobStatus tell them apart.
                        await _createQuotationDB.RecordQuotation(workshopHelperEntity);
                        break;
                    case Common.Enums.WSTransactionType.InvoiceJob:
                        // The payment result from ProcessPayment is attached before the invoice is
                        // saved.
                        workshopHelperEntity.FEFTPaymentList = ProcessPayment();
                        //Zambia Country Transaction
                        if (_defaultOptions.IsESDEnabled)
                        {
                            if (_defaultOptions.ESDCountry == Common.Enums.CountryTeleCodesEnum.Zambia.ToString())
                            {
                                // The Zambia helper is filled, given the grid rows and a tender
                                // type carrying only the selected payment name, then attached for
                                // the save.
                                FillDataInZambiaCountryTransactionHelperEntity();

                                ZambiaCountryTransactionHelperEntity.SalesEntities = ProcessDocDTEntities;

                                ZambiaCountryTransactionHelperEntity.SelectedTenderType = new TenderTypesEntity();
                                ZambiaCountryTransactionHelperEntity.SelectedTenderType.Name = SelectedPayment;
                                workshopHelperEntity.ZambiaCountryTransactionHelperEntity = ZambiaCountryTransactionHelperEntity;
                            }
                            else
                            {
                                workshopHelperEntity.ZambiaCountryTransactionHelperEntity = null;
                            }
                        }

                        //Kenya Country Transaction
                        if (_defaultOptions.IsESDEnabled)
                        {
                            if (_defaultOptions.ESDCountry == Common.Enums.CountryTeleCodesEnum.Kenya.ToString())
                            {
                                FillDataInKenyaCountryTransactionHelperEntity();
                                workshopHelperEntity.KenyaCountryTransactionHelperEntity = KenyaCountryTransactionHelperEntity;
                            }
                            else
                            {
                                workshopHelperEntity.KenyaCountryTransactionHelperEntity = null;
                            }
                        }

                        //Uganda Country Transaction
                        if (_defaultOptions.IsESDEnabled)
                        {
                            if (_defaultOptions.ESDCountry == Common.Enums.CountryTeleCodesEnum.Uganda.ToString())
                            {
                                workshopHelperEntity.IsUgandaCountryTransaction = true;
                            }
                            else
                            {
                                workshopHelperEntity.IsUgandaCountryTransaction = false;
                            }
                        }

                        // The invoice is recorded along with the salesperson visibility flag.
                        workshopHelper = await _createQuotationDB.RecordInvoice(workshopHelperEntity, IsVisibleSalesPerson);
                        break;
                }

                // After an invoice save, each row's requisition baseline is set to what was used.
                // The next comparison of UsedQty with QtyFromReqvisition then sees no change until
                // more stock is issued.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                {
                    if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                    {
                        for (int rowNo = 0; rowNo < ProcessDocDTEntities.Count; rowNo++)
                        {
                            ProcessDocDTEntities.ElementAt(rowNo).QtyFromReqvisition = ProcessDocDTEntities.ElementAt(rowNo).UsedQty;
                            ProcessDocDTEntities.ElementAt(rowNo).UserDataFromRequisition = ProcessDocDTEntities.ElementAt(rowNo).UserData;

                        }
                    }

                }
                // The line-change flag is cleared once the save has gone through.
                _isDTLinesChanged = false;
                // True when any saved line has an empty project number. It is computed before the
                // form is locked, and when project workshop mode is on it opens project
                // allocation.
                var IsProjectAssigned = workshopHelperEntity.ProcessDocDTEntity.Any(a => string.IsNullOrEmpty(a.ProjNumber));
                LockDownAfterRecord();
                if (_defaultOptions.ProjWorkshop)
                {
                    if (IsProjectAssigned)
                    {
                        OpenProjectAllocation();
                    }
                }
                // Invoice follow-up runs with the helper returned by RecordInvoice.
                if (_transactionType == Common.Enums.WSTransactionType.InvoiceJob)
                {
                    AfterProcessInvoiceJob(workshopHelper, IsPJBToIJB);
                }
                // For auto-printing, the in-progress flag and record tag are cleared while
                // PrintData runs, then set back to true and SystemVariables.RecordTag.
                if (_defaultOptions.ARAutoPrintInv && !_isSkipRequiredFields)
                {
                    _isRecordInProgress = false;
                    _recordTag = string.Empty;
                    PrintData();
                    _isRecordInProgress = true;
                    _recordTag = SystemVariables.RecordTag;
                }
                // The saved number is kept for navigation before the form may be cleared or
                // reloaded.
                DocNumberForNavigate = DocNumber;
                // With ARClearDocs, a new document is started only if IsMustStartNewAfterRecord is
                // set. Otherwise the saved document is reloaded according to the current type.
                if (_defaultOptions.ARClearDocs && !_isSkipRequiredFields)
                {
                    if (IsMustStartNewAfterRecord)
                        NewButtonClick();
                }
                else
                {
                    switch (_transactionType)
                    {
                        case Common.Enums.WSTransactionType.Quote:
                            LoadQuotation(false);
                            break;
                        case Common.Enums.WSTransactionType.ProcessJob:
                            string docNumber = string.Empty;
                            // Inside this branch ARClearDocs is false, so only isSQGenerated
                            // decides between the quotation handling and reloading the process
                            // job.
                            if (_defaultOptions.ARClearDocs || isSQGenerated)
                            {
                                if (isSQGenerated == true)
                                {
                                    // The document number is captured for the message, and the
                                    // type is set back to ProcessJob.
                                    docNumber = DocNumber;
                                    _transactionType = Common.Enums.WSTransactionType.ProcessJob;
                                }
                                else if (IsMustStartNewAfterRecord)
                                    NewButtonClick();
                            }
                            else
                            {
                                LoadProcessJob();
                            }
                            if (isSQGenerated)
                            {
                                bool isSalesQuoteAuthenticated = false;
                                // Users without the ARSalesQuotes right must confirm before the
                                // quotation form opens. No returns here, skipping the next-number
                                // refresh.
                                if (CommonProperties.PL_oCurrentUser.ARSalesQuotes == false)
                                {
                                    if (MessageBox.Show(string.Format(SystemVariables.SalesQuoteGenerated, docNumber),
                                                                       SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != DialogResult.Yes)
                                        return;
                                    isSalesQuoteAuthenticated = true;
                                }

                                // A new view model in quotation mode is created and handed to the
                                // form-opening event when a handler is attached.
                                CreateQuotationViewModel oCreatePJBViewModel = new CreateQuotationViewModel(Common.Enums.WSTransactionType.Quote, false);
                                if (EventOpenCreateQuotationForm != null)
                                {
                                    EventOpenCreateQuotationForm(oCreatePJBViewModel);
                                }
                                if (isSalesQuoteAuthenticated)
                                {
                                    // After a confirmed quotation by a user without ARSalesQuotes,
                                    // this form's adjust, navigation, attachment, remove and price
                                    // buttons are disabled.
                                    IsEnabledAdjust = false;
                                    IsNewEnabled = false;
                                    IsOpenEnabled = false;
                                    IsPreviousNumberEnabled = false;
                                    IsNextNumberEnabled = false;
                                    IsAttachFileEnabled = false;
                                    IsEnabledRemoveBtn = false;
                                    IsViewPriceEnabled = false;
                                }
                            }
                            break;
                        case Common.Enums.WSTransactionType.InvoiceJob:
                            // Invoices are reloaded only while adjusting is enabled.
                            if (IsEnabledAdjust)
                            {
                                LoadInvoiceJob(false);
                            }
                            break;
                    }
                }
                // Refreshes the next number for the current type. A job converted to a quotation
                // reads WQNumber here because the type may still be Quote.
                var nextDocNumber = await _createQuotationDB.GetNextDocNumberNumber();
                switch (_transactionType)
                {
                    case Common.Enums.WSTransactionType.Quote:
                        _nextDocNumber = nextDocNumber.WQNumber;
                        break;
                    case Common.Enums.WSTransactionType.ProcessJob:
                        _nextDocNumber = nextDocNumber.PJBNumber;
                        break;
                    case Common.Enums.WSTransactionType.InvoiceJob:
                        _nextDocNumber = nextDocNumber.IJBNumber;
                        break;
                }
                // When documents are cleared after recording, the form gets a fresh document
                // number for the next entry.
                if (_defaultOptions.ARClearDocs)
                {
                    GetTypeWiseDocNumber();
                }
            }
            catch (Exception ex)
            {
                // Any exception not handled earlier is shown here and not rethrown. Because the
                // method is async void, no caller observes it.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The cursor is restored on every exit, including each early return above.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            }
        }
        #endregion
        #endregion
    }
    #endregion CreateQuotationViewModel Class
}
