/*
 * Works out the footer totals, grid allocations and exchange rates of a point-of-sale receipt
 * screen, and runs its customer lookup, reversal and reset actions. An edit to a grid cell goes
 * through GridAfterEdit. It fixes the sign of the edited row's discount and receipt amount and
 * caps them against the row's due amount, works out the row's tax-exclusive receipt figure, and
 * then calls CalcIT. CalcIT rebuilds the footer totals and finally calls CalcCustExchange.
 * AutoMatchClick and MatchAllClick fill the grid in bulk and send each changed row through the
 * same GridAfterEdit path. ClearForm resets the shared state and can refuse when the user keeps
 * unsaved allocations. The _isLoading, _isWTChanged, _isDepositChanged and _isCalcCustExchange
 * flags decide which parts of the recalculation run.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Net.NetworkInformation;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Windows.Threading;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using PrintForms = System.Drawing.Printing;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        #region methods

        /// <summary>
        /// Calculates and populates the Footer Group box entries
        /// </summary>
        public void CalcIT(bool isLoadRC = false)
        {
            // Any call made while _isLoading is set returns without recalculating, including a
            // call reached during the WithholdTaxAmt assignment below, where CalcIT sets the flag
            // itself.
            if (_isLoading)
            {
                return;
            }

            try
            {
                decimal lAllocatedReceipt = 0;
                decimal lWithholdTax = 0;
                decimal lDiscMatched = 0;

                // Sums three figures over every grid row: DiscTaken into discount matched,
                // ReceiptAmount into allocated receipt, and ReceiptsAmt (the tax-exclusive share
                // set by GridAfterEdit) into the base for withholding tax. A null or empty list
                // leaves all three at zero.
                if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                {
                    try
                    {
                        foreach (var item in CustomersListBinding)
                        {
                            lDiscMatched += item.DiscTaken;
                            lAllocatedReceipt += item.ReceiptAmount;
                            lWithholdTax += item.ReceiptsAmt;
                        }
                    }
                    catch (Exception)
                    {
                        // If reading any row fails, all three totals are reset together, so a
                        // partial sum is never shown.
                        lDiscMatched = lAllocatedReceipt = lWithholdTax = 0;
                    }

                }

                DiscMatched = lDiscMatched;
                AllocatedReceipt = lAllocatedReceipt;
                // The flag is raised around this assignment so that a CalcIT call reached from it
                // returns at once instead of recursing.
                _isLoading = true;
                if (!_isWTChanged)
                {
                    // Recalculated only while the withholding amount has not been changed by hand.
                    // The expression reduces to -(base × WithholdTax / 100). For example, a base
                    // of 1000 at 5 gives (1000 − 1000 × 0.95) × −1 = −50, so withholding lowers
                    // the total.
                    WithholdTaxAmt = (lWithholdTax - (lWithholdTax * (1 - WithholdTax / 100))) * -1;
                }
                _isLoading = false;

                // Withholding is already negative, so it is added rather than subtracted. For
                // example, allocated 1000, withholding −50 and deposit 20 give a total of 970,
                // rounded to two places.
                decimal total = AllocatedReceipt + WithholdTaxAmt + DepositValue;

                Total = Math.Round(total, 2);

                // When the deposit has just been edited and the total now exceeds the amount
                // received, the deposit is cut back. The flag is then cleared, so this happens
                // once per deposit edit.
                if (_isDepositChanged && CustReceiptAmt != 0 && Total > CustReceiptAmt)
                {
                    // The test uses the allocated receipt alone, but the new deposit also allows
                    // for withholding. For example, received 1000, allocated 900 and withholding
                    // −50 give 1000 − (900 − 50) = 150. When allocations reach or pass the amount
                    // received, the deposit becomes 0.
                    DepositValue = CustReceiptAmt - AllocatedReceipt > 0 ? CustReceiptAmt - (AllocatedReceipt + WithholdTaxAmt) : 0;
                    _isDepositChanged = false;
                }

                if (CustReceiptAmt != 0)
                {
                    // Unmatched is the amount received minus the total. For example, 1000 received
                    // against a total of 970 leaves 30, and over-allocation makes it negative.
                    // With no receipt amount entered, it stays 0.
                    CustReceiptUnmatched = (Total - CustReceiptAmt) * -1;
                }
                else
                {
                    CustReceiptUnmatched = 0;
                }


                // The exchange step runs last so that it sees the final figures. It does nothing
                // unless _isCalcCustExchange was set beforehand.
                CalcCustExchange();

            }
            catch (Exception ex)
            {
                // On any error the form is force-cleared, so unsaved allocations are dropped
                // without a discard prompt.
                ErrorDialog.ShowDialog(ex, true);
                ClearForm(true);
            }
        }

        /// <summary>
        /// Calculate the exchange rate of Customer.
        /// </summary>
        public void CalcCustExchange()
        {
            // The block runs only when the flag has been set since the last call. The flag is
            // cleared at the end either way.
            if (_isCalcCustExchange)
            {
                if (BankExchangeValue > 0)
                {
                    // The local amount is the bank amount converted at the bank rate. For example,
                    // 500 at a rate of 2 gives 1000. A rate of 0 or less keeps the previous
                    // LocalAmount.
                    this.LocalAmount = this.BankAmount * this.BankExchangeValue;
                }
                if (CustReceiptAmt > 0)
                {
                    // The customer rate is local amount over receipt amount. For example, 1000 /
                    // 800 = 1.25. It is computed only for a positive receipt amount, which rules
                    // out division by zero; otherwise the previous rate is kept.
                    _custExchangeLocal = LocalAmount / CustReceiptAmt;
                }
                if (_custExchangeLocal == 0)
                {
                    // A zero rate falls back to 1 so that CustExchange is never set to zero.
                    _custExchangeLocal = 1;
                }
                CustExchange = _custExchangeLocal;
            }

            // Callers must set _isCalcCustExchange again before each call that should recompute
            // the rate.
            _isCalcCustExchange = false;

        }

        /// <summary>
        /// Retrieves the Payment Plan.
        /// </summary>
        /// <param name="JEDocID"></param>
        public async void RetreivePaymentPlan(string JEDocID)
        {
            try
            {
                // Because the method is async void, the caller cannot await it. paymentPlanEntity
                // is filled some time after the method returns, and failures surface only through
                // the error dialog.
                paymentPlanEntity = await _browserARDB.GetPaymentPlanData(JEDocID);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Calculates the remaining discount available from the total discount remaining
        /// </summary>
        /// <param name="fcPrtn">Discount Step</param>
        /// <param name="lastFcPrtn">Discount Remainder</param>
        /// <param name="remainingMonths">Number of months for discount available to be taken</param>
        /// <returns></returns>
        public decimal AvailableDiscount(decimal fcPrtn, decimal lastFcPrtn, int remainingMonths)
        {
            // The result is one final portion plus a full step for every other remaining month.
            // For example, a step of 10, a remainder of 4 and 3 months give 4 + 2 × 10 = 24. With
            // 0 months the formula gives the remainder minus one step.
            decimal discountTaken;
            if (remainingMonths == 1)
            {
                discountTaken = lastFcPrtn;
            }
            else
            {
                discountTaken = lastFcPrtn + (remainingMonths - 1) * fcPrtn;
            }

            return discountTaken;
        }

        /// <summary>
        /// Counts whole months from Date1 to Date2, rounded down: a month counts only once Date2's
        /// day reaches Date1's day. Time of day is ignored, and dates in reverse order give 0.
        /// </summary>
        public int nAccountingPeriod(DateTime Date1, DateTime Date2)
        {
            // The raw difference uses only year and month. For example, 31 Jan to 28 Feb is 1
            // before the day check.
            int monthsApart = (Date2.Year - Date1.Year) * 12 + (Date2.Month - Date1.Month);

            // Continuing the example, day 28 is earlier than day 31, so 31 Jan to 28 Feb gives 0,
            // while 15 Jan to 15 Mar stays at 2.
            if (Date2.Day < Date1.Day)
            {
                monthsApart--;
            }

            if (monthsApart < 0)
            {
                monthsApart = 0;
            }

            return monthsApart;
        }

        public int nAccountingPeriodUp(DateTime Date1, DateTime Date2)
        {
            // Before clamping, this is always exactly one more than nAccountingPeriod for the same
            // dates, so identical dates give 1.
            int monthsApart = (Date2.Year - Date1.Year) * 12 + (Date2.Month - Date1.Month);

            // This is the rounded-up variant: the month in progress counts once its day is
            // reached. For example, 15 Jan to 15 Mar gives 3 and to 14 Mar gives 2. Dates in
            // reverse order give 0.
            if (Date2.Day >= Date1.Day)
            {
                monthsApart++;
            }

            if (monthsApart < 0)
            {
                monthsApart = 0;
            }

            return monthsApart;
        }

        /// <summary>
        /// Handles when user clicks on New Add button.
        /// </summary>
        public void NewAddForm()
        {
            // The return value is not checked here. CustLookUPClick calls ClearForm again and
            // stops if the user keeps the current allocations.
            ClearForm(false);
            FileCount = 0;

            CustLookUPClick();

            // The credit request action is enabled only when it is also visible.
            if (ProccessCreditRequestVisible)
            {
                IsProccessCreditRequestEnabled = true;
            }
        }

        public void CustLookUPClick()
        {
            // Stops when the user declines to discard unsaved allocations.
            if (ClearForm(false) == false)
            {
                return;
            }

            if (EventOpenCustomerPickerForm != null)
            {
                // The picker model is stored in customerPickViewModel before the event is raised,
                // and its SelectedCustomerEntity is read back afterwards.
                customerPickViewModel = new CustomerPickViewModel(true, string.Empty, false, string.Empty,
                        string.Empty, false, false, false, true);
                
                customerPickViewModel.IsInActiveVisible = true;

                // A true result means a selection was confirmed, and the list must then hold at
                // least one entity. CustNumber takes the entity's CustName and CustName takes its
                // CustDesc.
                if (EventOpenCustomerPickerForm())
                {
                    CustNumber = customerPickViewModel.SelectedCustomerEntity[0].CustName;
                    CustName = customerPickViewModel.SelectedCustomerEntity[0].CustDesc;
                }
            }
            
            // The refresh runs even when the picker was cancelled or no handler is attached.
            RefreshForm();

            //Get the customer exchange rate on Selecting the customer
            LoadCustExchangeRate();
        }

        public void CustExchangeClick()
        {
            LoadCustExchangeRate();
        }

        /// <summary>
        /// Load the Customer Currency Exchange Rate for SelectedCurrency Code and DocumentDate[Phase2 Change-to async]
        /// </summary>
        public async void LoadCustExchangeRate()
        {
            try
            {
                // Without a currency code, for example right after ClearForm empties it, the
                // current rate is left unchanged.
                if (string.IsNullOrEmpty(CustomerCurrencyCode))
                {
                    return;
                }

                //If OC Currency code and Home Currency code are same then exchange value will be 1
                if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    // The home currency needs no lookup. string.Compare here is case-sensitive, so
                    // codes that differ only in case still go to the database.
                    CustExchange = 1;
                    return;
                }

                // The method returns to its caller at this await. CustExchange is set later, so
                // code that runs right after a call can still see the old rate.
                string customerExchangeValue = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, DocumentDate);

                // A null lookup result keeps the current rate. A non-numeric string makes
                // Convert.ToDecimal throw, which ends in the error dialog below.
                CustExchange = customerExchangeValue != null ? Convert.ToDecimal(customerExchangeValue) : CustExchange;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Load the Bank Currency Exchange Rate for SelectedCurrency Code and DocumentDate[Phase2 Change-to async]
        /// </summary>
        public async void LoadBankExchangeRate()
        {
            try
            {
                // Same flow as LoadCustExchangeRate, but for the bank currency and
                // BankExchangeValue, which CalcCustExchange uses to derive LocalAmount.
                if (string.IsNullOrEmpty(BankCurrencyCode))
                {
                    return;
                }

                //If Bank Currency code and Home currency code are same then exchange value will be 1
                if (string.Compare(BankCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    BankExchangeValue = 1;
                    return;
                }

                string bankExchangeValue = await _commonAccessDB.GetExchangeRate(BankCurrencyCode, DocumentDate);
                // A null result keeps the current bank rate.
                BankExchangeValue = bankExchangeValue != null ? Convert.ToDecimal(bankExchangeValue) : BankExchangeValue;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Load the POS Settings
        /// </summary>
        public void LoadPOSSettings()
        {
            // In POS mode the customer is fixed: the menu strip and customer lookup are hidden,
            // and New and Open are disabled.
            ClearForm(false);
            IsMenuStrip1Visible = false;
            IsNewEnabled = IsOpenEnabled = false;

            //Set this to store the Customer name in DB even in case of POS 
            CustNumber = CustomerName;
            CustName = CustomerName;

            CustLookUPVisible = false;

            RefreshForm();

            //Get the customer exchange rate on Selecting the customer
            LoadCustExchangeRate();

            // Both rate loads are async void and start without waiting for each other, so they can
            // finish in either order and after this method returns.
            LoadBankExchangeRate();
        }

        /// <summary>
        /// Reverse the Payment for existing Sales Invoice
        /// </summary>
        public async void ReverseClick()
        {
            // Only a loaded and posted receipt can be reversed; anything else returns without a
            // message.
            if (_payIDLoaded == 0 || !_isPosted)
            {
                return;
            }

            bool checkAuthorisation = true;
            
            //Check if the User has authorisation for Revering Previous Invoice.
            //If the Current User is Admin then no need to get authorization
            if (CommonProperties.PL_oCurrentUser.IsAdmin)
            {
                checkAuthorisation = false;
            }

            //Check for Authorization
            if (checkAuthorisation)
            {
                // Users who are not admins need an authoriser. The candidate list is loaded
                // synchronously through Result and keeps only admins and users allowed
                // POSReversePreviousReceipts.
                AuthorizationViewModel authorisationViewModel = new AuthorizationViewModel(AuthorizationType.ReversePreviousReceipts, false);
                authorisationViewModel.WindowTitle = "Reverse Previous Receipts " +
                                                   authorisationViewModel.WindowTitle;

                //Get the User Who have authorization to Reverse
                authorisationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(_commonAccessDB.GetARUsers().Result))
                    .Where(a => a.IsAdmin || a.POSReversePreviousReceipts));

                // The dialog repeats until the chosen user's password matches, or until it is
                // cancelled.
                bool isPasswordNotMatched;
                do
                {
                    isPasswordNotMatched = false;
                    bool _isValidUser = false;
                    if (EventOpenAuthorization != null)
                    {
                        _isValidUser = EventOpenAuthorization(authorisationViewModel);
                    }

                    // A cancelled dialog, or no handler for the event, ends the reversal before
                    // anything changes.
                    if (_isValidUser == false)
                    {
                        return;
                    }

                    if (CommonFunctions.PasswordMatches(authorisationViewModel.Password, authorisationViewModel.SelectedUser.Password) == false)
                    {
                        MessageBox.Show(SystemVariables.PasswordFailure,
                            SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);

                        // The typed password is cleared so that the next pass starts empty.
                        authorisationViewModel.Password = null;
                        isPasswordNotMatched = true;
                    }

                } while (isPasswordNotMatched);

                //Save the Tracking For Authorization
                AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                authorizeTrackingEntity.DocType = 2; //AR
                authorizeTrackingEntity.IsAdjust = false;
                authorizeTrackingEntity.AuthUserName = authorisationViewModel.SelectedUser.UserName;
                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                authorizeTrackingEntity.ChangeType = 8;
                if (!string.IsNullOrEmpty(authorisationViewModel.SelectedAuthorizationReason))
                {
                    authorizeTrackingEntity.ReasonCode = authorisationViewModel.SelectedAuthorizationReason;
                }
                // The record is only queued in _authorizeTrackingList here, with the authoriser
                // and the current user. It is added once, after the password matches.
                _authorizeTrackingList.Add(authorizeTrackingEntity);

            }


            bool _isBankIsForeign = false;

            // The bank counts as foreign whenever its currency differs from the home currency. The
            // flag is passed to the reversal helper.
            if (string.Compare(SystemVariables.PL_HomeCurrencyCode, BankCurrencyCode) != 0)
            {
                _isBankIsForeign = true;
            }

            
            try
            {
                // These checks run before the reversal form opens. Any failure shows its message
                // and aborts.
                if (DepositValue != 0)
                {
                    //Get the TRX Number from Transaction Table
                    long trJNumber = await _receiptsDB.GetTrJNumber(_payIDLoaded);
                    // A receipt with a deposit cannot be reversed once a transaction number is
                    // found for it, and that number is shown in the message.
                    if (trJNumber > 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.NoDepositsCreatedByThisTransaction, trJNumber));
                    }
                }

                //Cannot reverse as this info not available
                if (await _receiptsDB.GetFromInvPaymt(_payIDLoaded))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ReceiptDidNotComeFromInvoices);
                }

                // The drawer session's cash balance must be at least the amount GetDecAmountValue
                // returns for this receipt; otherwise the reversal is refused.
                decimal currentCashBal = await _posDashboardDB.GetPOSDrsCashBalanceByuidSessionID(_pOSDrawerSessionID);

                var decAmountValue = await _receiptsDB.GetDecAmountValue(_payIDLoaded);

                if (currentCashBal < decAmountValue)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InsufficientDrawerBalanceForReversalMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                return;
            }

            try
            {
                // The form is shown through the event, and a false result stops the reversal. With
                // no handler, nothing is reversed but the form is still force-cleared below.
                reversalViewModel = new ReversalViewModel(ReversalType.Receipt, DocumentDate);
                if (EventOpenReversalForm != null)
                {
                    if (EventOpenReversalForm() == false)
                    {
                        return;
                    }

                    string lCustomerNamesList = string.Empty;

                    //Populating the Receipts customer names list
                    foreach (ReceiptsCustomerEntity customerItem in CustomersListBinding)
                    {
                        // The names are joined with a trailing comma, so two rows give "A,B,".
                        lCustomerNamesList = lCustomerNamesList + customerItem.CustName + ",";
                    }

                    ReceiptsHelper receiptsHelper = new ReceiptsHelper();
                    receiptsHelper.CustNumber = this.CustNumber;
                    receiptsHelper.PayID = _payIDLoaded;
                    receiptsHelper.DocumentDate = this.DocumentDate;
                    receiptsHelper.SourceDoc = this.SourceDoc;
                    receiptsHelper.CustomerCurrencyCode = this.CustomerCurrencyCode;
                    receiptsHelper.CustExchangeLocal = this._custExchangeLocal;
                    receiptsHelper.CustNameList = lCustomerNamesList;

                    receiptsHelper.BankIsForiegn = _isBankIsForeign;

                    receiptsHelper.PayID = _payIDLoaded;
                    receiptsHelper.CustomerDataList = new ObservableCollection<string>();
                    receiptsHelper.CurrentYearBegan =
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan;

                    // The list starts with the receipt's customer. For a consolidated customer
                    // (NAConsolidated is 1), the names of its child customers are appended.
                    receiptsHelper.CustomerDataList.Add(this.CustNumber);

                    receiptsHelper.PL_oCurrentUser = CommonProperties.PL_oCurrentUser.UserName;

                    // new Guid(string) throws a FormatException when the session id is not in GUID
                    // form; the error dialog then ends the method.
                    receiptsHelper.SessionId = new Guid(_pOSDrawerSessionID);
                    receiptsHelper.FromPOS = true;

                    if (NAConsolidated == 1)
                    {
                        ObservableCollection<CustomerEntity> childCustomers = new ObservableCollection<CustomerEntity>(await _customerDB.GetChildCustomers(CustNumber));
                        if (childCustomers != null && childCustomers.Count > 0)
                        {
                            foreach (CustomerEntity customer in childCustomers)
                            {
                                receiptsHelper.CustomerDataList.Add(customer.CustomerName);
                            }
                        }
                    }

                    receiptsHelper.CustomersListBinding = CustomersListBinding;

                    // The helper is serialised before ProcessReversal runs. The JSON is stored
                    // only on a terminal that is not syncing (_isPOSSync false), passing 1 as the
                    // second argument.
                    string offlineReceipts = Extensions.JSONSerilaize(receiptsHelper);

                    await _receiptsDB.ProcessReversal(receiptsHelper);

                    if (SystemVariables.IsTerminal && !_isPOSSync)
                    {
                        await _receiptsDB.SaveOfflineReceiptsData(offlineReceipts, 1);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                return;
            }

            // The extra refresh runs only in VPN mode. The forced clear then unloads the reversed
            // receipt without a discard prompt.
            if (mSysVariables.PL_VPNModeOn)
            {
                RefreshForm();
            }
            ClearForm(true);

        }

        #region Toolbar Buttons

        public void OpenFileBrowser()
        {

            if (EventOpenFileBrowserForm != null)
            {
                // Attachments are keyed by _tempGuid, which ClearForm keeps parsable as a GUID.
                EventOpenFileBrowserForm(FileBrowserTransactionTypes.OA_Receipts, _tempGuid);
            }

        }

        #endregion

        /// <summary>
        /// Returns false only when the receipt is unposted, the clear is not forced, and the user
        /// declines to discard. In every other case it resets the form and returns true.
        /// </summary>
        public bool ClearForm(bool ForceClear)
        {
            Guid gReturn;

            if (!_isPosted && ForceClear == false)
                if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                    {
                        // The first row with a discount plus receipt above zero triggers the
                        // prompt, and the loop breaks after Yes, so the user is asked at most
                        // once. Rows whose allocations sum to zero or less never prompt.
                        if (custController.DiscTaken + custController.ReceiptAmount > 0)
                        {
                            if (CustomMessageBoxPOS.Show(
                                    string.Format(SystemVariables.DiscardTransactionConfirmation,
                                        SystemVariables.PL_NameCustomer),
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) == DialogResult.No)
                            {
                                return false;
                            }

                            break;
                        }
                    }
            _isRecordInProgress = false;
            IsBankAmountEnable = true;
            TotalText = "Total:";

            CustUnmatchedVisible = CustRecAmountVisible = true;

            IsCustLookUPEnabled = true;
            IsAutoMatchVisible = IsMatchAllVisible = true;

            // In cash book mode the account is fixed to the cash book account; otherwise the find
            // action is enabled instead.
            if (IsUsingCashBook)
            {
                Account = CBAccount;
                AccountDesc = CBAcctDesc;
            }
            else
            {
                IsFindEnabled = true;
            }

            IsDocDateEnabled = IsPayByEnable = true;

            #region fgBaseDocs
            // The limits ResetDateCombo sets are replaced on the next two lines, so the bounds
            // that remain are dteEarliestAllowed and dteMaximumAllowed.
            ResetDateCombo();
            MinDocumentDate = mSysVariables.dteEarliestAllowed;
            MaxDocumentDate = mSysVariables.dteMaximumAllowed;
            DocumentDate = mSysVariables.dteSessionDate;
            #endregion

            Comment = string.Empty;
            IsCommentReadOnly = false;
            IsOriginalReportPrinted = false;


            //Clear Recevipts Data Grid.
            if (CustomersListBinding != null)
            {
                // An existing list is emptied in place, so anything bound to it stays attached.
                // Only the first clear creates a list, and that one starts with a single blank
                // row.
                CustomersListBinding.Clear();
            }
            else
            {
                try
                {
                    CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                    CustomersListBinding.Add(new ReceiptsCustomerEntity());
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }

            AllowEditAllColumn = true;
            IsAllowEditDiscTaken = IsAllowEditReceiptAmount = true;

            NAConsolidated = 0;
            CustomerDataList = null;
            CustomerList = null;

            CustReceiptAmt = 0;
            IsReceiptAmtReadOnly = false;
            ReceiptAmtIncreBy = 100;

            DepositValue = 0;
            IsDepositReadOnly = false;
            DepositIncreBy = 100;

            BankAmount = 0;
            BankAmountIncreBy = 100;
            IsBankExchangeEnable = true;

            DiscMatched = 0;
            CustReceiptUnmatched = 0;
            AllocatedReceipt = 0;
            Total = 0;
            // After this reset the withholding controls set at the end of the method stay
            // disabled, unless RefreshForm sets _isWithholdTaxCust again.
            _isWithholdTaxCust = false;

            SelectedTaxCode = string.Empty;
            SelectedTaxCodeHidden = string.Empty;

            IsTaxCodeComboEnabled = true;

            // Unloading the receipt makes ReverseClick return at once until another posted receipt
            // is loaded.
            _payIDLoaded = 0;
            _isPosted = false;

            CustomerCurrencyCode = string.Empty;
            IsRecordEnabled = true;
            IsReverseEnabled = false;

            CustNumber = CustName = string.Empty;

            SortCol = 0;
            SortOrder = 1;

            IsDocSearchEnable = false;
            IsDocSearchEnableBtn = false;
            DocumentSearch = string.Empty;

            IsCustExchangeLabelVisible = false;
            IsCustExchangeVisible = false;


            IsCustExchangeVisible = false;
            IsBankExchangeVisible = false;

            gReturn = default(Guid);

            // A _tempGuid that does not parse as a GUID is replaced, so OpenFileBrowser always
            // passes a parsable value.
            if (!Guid.TryParse(_tempGuid, out gReturn))
            {
                _tempGuid = new Guid().ToString();
            }
            GridColumnResize();


            RefreshForm();
            // Reverse and customer exchange are switched off again after RefreshForm, so whatever
            // it set for them does not last.
            IsReverseEnabled = IsCustExchangeVisible = false;
            
            //Disable if customer is not WithHold Tax.
            IsTaxCodeComboEnabled = IsChangeWTEnable = IsWHTaxColVisible = (_isWithholdTaxEnabled && _isWithholdTaxCust);

            return true;
        }

        /// <summary>
        /// Resets the Document date Combo box to Minimum user or global date allowed
        /// </summary>
        public void ResetDateCombo()
        {
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
        }

        /// <summary>
        /// Enquiries the AR Browser window in Quote Tab
        /// </summary>
        public void EnquiriesClick()
        {
            // Opens the AR browser for the current customer with the first quote preselected, if
            // there is one. Data and column settings are loaded before the event shows the window.
            browserARViewModel = new AccountsReceivable.BrowserARViewModel(true);
            browserARViewModel.CustomerNumber = CustNumber;
            browserARViewModel.CustomerName = CustName;

            if(browserARViewModel.ShowQuotesList != null && browserARViewModel.ShowQuotesList.Count > 0)
            {
                browserARViewModel.SelectedQuotes = browserARViewModel.ShowQuotesList.ElementAt(0);
            }
            
            browserARViewModel.RefreshData(false);
            browserARViewModel.LoadColumnSettings();
            if (EventOpenBrowserARForm != null)
            {
                EventOpenBrowserARForm();
            }
        }

        /// <summary>
        /// Handles the AutoMatch Click
        /// </summary>
        public void AutoMatchClick()
        {
            // Nothing is matched for a posted receipt or when no receipt amount has been entered.
            if (_isPosted)
            {
                return;
            }
            if (CustReceiptAmt == 0)
            {
                return;
            }

            try
            {

                if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                {
                    // Every row is zeroed first, so matching starts from scratch. Discounts stay
                    // at zero, so auto-matching never takes a discount.
                    foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                    {
                        decimal ZeroReset = 0;
                        custController.ReceiptAmount = ZeroReset;
                        custController.DiscTaken = ZeroReset;
                    }

                    //Set Balance
                    decimal Balance = CustReceiptAmt;

                    if (Balance != 0)
                    {
                        foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                        {
                            // The branch follows the sign of the amount received. Receipts are
                            // spread over positive due amounts and payments over negative ones, in
                            // grid order.
                            if (CustReceiptAmt > 0)
                            {
                                if (custController.DueAmountIncl != 0)
                                {
                                    // For example, 1000 received against dues of 600, 300 and 500
                                    // gives 600 (balance 400), then 300 (balance 100), then 100 to
                                    // the third row, and the balance reaches 0.
                                    if ((custController.DueAmountIncl - custController.DiscTaken) >= Balance && custController.DueAmountIncl > 0)
                                    {
                                        custController.ReceiptAmount = Balance;
                                        Balance = 0;
                                    }
                                    else if ((custController.DueAmountIncl - custController.DiscTaken) < Balance && custController.DueAmountIncl > 0)
                                    {

                                        custController.ReceiptAmount = custController.DueAmountIncl - custController.DiscTaken;
                                        Balance = Balance - (custController.DueAmountIncl - custController.DiscTaken);

                                    }
                                    else if ((custController.DueAmountIncl - custController.DiscTaken) < 0)
                                    {
                                        // A credit row inside a receipt takes its full negative
                                        // value and widens the balance. For example, a balance of
                                        // 400 with a −50 credit leaves the row at −50 and the
                                        // balance at 450.
                                        custController.ReceiptAmount = (custController.DueAmountIncl - custController.DiscTaken);
                                        Balance = Balance - (custController.DueAmountIncl - custController.DiscTaken);
                                    }

                                    // Each changed row goes through GridAfterEdit, which can
                                    // adjust the row again and calls CalcIT, so the footer is
                                    // rebuilt after every row.
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true), CustomersListBinding.IndexOf(custController));
                                }
                            }
                            else
                            {
                                //Invoice is negative 
                                if (custController.DueAmountIncl != 0)
                                {
                                    // This mirrors the receipt case for a payment. For example,
                                    // −300 over dues of −100 and −500 gives −100 (balance −200),
                                    // then −200 to the second row.
                                    if ((custController.DueAmountIncl - custController.DiscTaken) <= Balance && custController.DueAmountIncl < 0)
                                    {
                                        custController.ReceiptAmount = Balance;
                                        Balance = 0;
                                    }
                                    else if ((custController.DueAmountIncl - custController.DiscTaken) > Balance && custController.DueAmountIncl < 0)
                                    {
                                        custController.ReceiptAmount = custController.DueAmountIncl - custController.DiscTaken;
                                        Balance = Balance - (custController.DueAmountIncl - custController.DiscTaken);
                                    }
                                    else if ((custController.DueAmountIncl - custController.DiscTaken) > 0)
                                    {
                                        custController.ReceiptAmount = (custController.DueAmountIncl - custController.DiscTaken);
                                        Balance = Balance - (custController.DueAmountIncl - custController.DiscTaken);
                                    }

                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true), CustomersListBinding.IndexOf(custController));
                                }

                            }
                            // Stops at the first row that uses up the balance; later rows stay at
                            // zero.
                            if (Balance == 0)
                            {
                                break;
                            }
                        }
                    }
                    // Any amount left over becomes the deposit. For example, 1000 received against
                    // 800 due gives a deposit of 200. When the balance is used up, DepositValue is
                    // not changed here.
                    if (Balance != 0)
                    {
                        DepositValue = Balance;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Handles the Match All Click
        /// </summary>
        public void MatchAllClick()
        {
            // Unlike AutoMatchClick, this ignores the amount received and pays every row in full.
            // Each row takes its available discount, and its receipt is the due amount minus that
            // discount.
            if (_isPosted)
            {
                return;
            }

            try
            {

                //Reset All the values
                if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                {
                    foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                    {
                        decimal ZeroReset = 0;
                        custController.ReceiptAmount = ZeroReset;
                        custController.DiscTaken = ZeroReset;
                    }

                    //Set Discounts
                    foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                    {
                        if (custController.DiscAvailable != 0)
                        {
                            custController.DiscTaken = custController.DiscAvailable;

                            // Routing the discount through GridAfterEdit applies the sign and cap
                            // rules. For example, a discount larger than the due amount is cut to
                            // the due amount.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true), CustomersListBinding.IndexOf(custController));

                        }
                    }

                    //Set Receipts Amount
                    foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                    {
                        // The discount is read after GridAfterEdit has adjusted it. For example,
                        // due 1000 with a discount of 20 gives a receipt of 980, and rows where
                        // this is zero are left untouched.
                        decimal Balance = custController.DueAmountIncl - custController.DiscTaken;
                        if (Balance != 0)
                        {
                            custController.ReceiptAmount = Balance;

                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true), CustomersListBinding.IndexOf(custController));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);

            }
        }


        public void CellValueChanged()
        {
            // The handler is expected to set FieldName and SelectedRowIndex to the edited cell.
            // Without a handler, their last values are used.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            GridAfterEdit(FieldName, SelectedRowIndex);
        }


        /// <summary>
        /// Handles the function, when the edit of a cell is completed
        /// </summary>
        /// <param name="fieldName">Column name where change has happened</param>
        /// <param name="row">Row number where change has happened</param>
        public void GridAfterEdit(string fieldName, int row)
        {
            // The flag is set while the row is adjusted and cleared just before CalcIT runs.
            _isFlexAfterEditInProgres = true;

            // A negative row or a missing list is ignored. A row past the end is not checked here,
            // so callers pass an index taken from the list.
            if (row < 0 || this.CustomersListBinding == null)
            {
                return;
            }

            SelectedCustomer = CustomersListBinding.ElementAt(row);

            // The field is matched by the enum's description text, so callers must pass the same
            // description, as AutoMatchClick and MatchAllClick do.
            if (fieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true))
            {
                //Check if the Invoice DueAmountIncl < 0  and user enter +ve value then -1 and Entered <0 and 
                //Invoice DueAmountIncl > 0  and user enter -ve value then -1
                if (CustomersListBinding[row].DiscTaken > 0 && CustomersListBinding[row].DueAmountIncl < 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DiscTaken * -1;
                }
                else if (CustomersListBinding[row].DiscTaken < 0 && CustomersListBinding[row].DueAmountIncl > 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DiscTaken * -1;
                }

                // The discount is capped at the due amount in either direction. For example, due
                // 200 with discount 250 becomes 200, and due −200 with −250 becomes −200.
                if (CustomersListBinding[row].DiscTaken > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl;
                }
                else if (CustomersListBinding[row].DiscTaken < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl;
                }

                // The receipt is reduced so that discount plus receipt stays within the due
                // amount. For example, due 200, receipt 190 and discount 20 give a receipt of 180.
                // Any other nonzero discount also resets the receipt to due minus discount, so a
                // receipt of 0 becomes 180.
                if (CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }
                else if (CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }
                else if (CustomersListBinding[row].DiscTaken != 0)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }

                //If its HP customer then show a warning when the customer tries to take more Discount than what actually available
                if (_isHPCustomer && CustomersListBinding[row].DiscTaken > 0 && CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscAvailable)
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.DiscountRelatedMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    CustomersListBinding[row].DiscTaken = 0;
                }
            }
            else if (fieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true))
            {
                //Check if the Invoice DueAmountIncl < 0  and user enter +ve value then -1 and Entered <0 and 
                //Invoice DueAmountIncl > 0  and user enter -ve value then -1
                if (CustomersListBinding[row].ReceiptAmount == 0)
                {
                    CustomersListBinding[row].ReceiptAmount = 0;
                }
                else if (CustomersListBinding[row].ReceiptAmount > 0 && CustomersListBinding[row].DueAmountIncl < 0)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].ReceiptAmount * -1;
                }
                else if (CustomersListBinding[row].ReceiptAmount < 0 && CustomersListBinding[row].DueAmountIncl > 0)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].ReceiptAmount * -1;
                }

                // The receipt is capped at the due amount on either side of zero.
                if (CustomersListBinding[row].ReceiptAmount > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0)
                {

                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl;
                }
                if (CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0)
                {

                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl;
                }

                // Here it is the discount that gives way. For example, due 200, receipt 190 and
                // discount 20 reduce the discount to 10.
                if (CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].ReceiptAmount;

                }
                else if (CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].ReceiptAmount;

                }

                //All Allocated Amount -- case Payment
                if (CustReceiptAmt != 0)
                {

                    decimal invoiceReceipts = 0;
                    decimal balance = 0;
                    decimal withholdTax = 0;
                    if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                    {
                        foreach (ReceiptsCustomerEntity custController in CustomersListBinding)
                        {
                            if (CustomersListBinding.IndexOf(custController) == CustomersListBinding.IndexOf(CustomersListBinding[row]))
                            {
                                invoiceReceipts += CustomersListBinding[row].ReceiptAmount;
                                withholdTax += CustomersListBinding[row].WHTax;

                            }
                            else
                            {
                                invoiceReceipts += custController.ReceiptAmount;
                                balance += custController.ReceiptAmount;
                                withholdTax += CustomersListBinding[row].WHTax;


                            }
                        }
                    }


                    //Case Receipt - Positive Amount
                    if (CustReceiptAmt > 0)
                    {
                        // When allocations exceed ReceiptAmtWHT, the edited row gets what is left
                        // after the other rows and the deposit. For example, 1000 with others at
                        // 700, a deposit of 100 and this row at 400 leaves the row at 200.
                        if (invoiceReceipts > ReceiptAmtWHT)
                        {

                            CustomersListBinding[row].ReceiptAmount = ReceiptAmtWHT - (balance + DepositValue);
                        }
                    }
                    else
                    {
                        //Case Payment - Negative Amount
                        if (invoiceReceipts < CustReceiptAmt)
                        {
                            CustomersListBinding[row].ReceiptAmount = ReceiptAmtWHT - (balance + DepositValue);
                        }
                    }
                }

                //If its HP customer then show a warning when the customer tries to take more Discount than what actually available
                if (_isHPCustomer && CustomersListBinding[row].DiscTaken > 0 && CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscAvailable)
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.DiscountRelatedMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    CustomersListBinding[row].DiscTaken = 0;
                }
            }

            try
            {
                // Equal to receipt × excl / incl, the tax-exclusive share of the receipt that
                // CalcIT uses as the withholding base. For example, incl 115, excl 100 and receipt
                // 57.5 give 50. A zero exclusive amount throws, and the catch sets the share to 0.
                CustomersListBinding[row].ReceiptsAmt = CustomersListBinding[row].ReceiptAmount / (1 + ((CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DueAmountExcl) / CustomersListBinding[row].DueAmountExcl));
            }
            catch (Exception)
            {
                CustomersListBinding[row].ReceiptsAmt = 0;
            }

            _isFlexAfterEditInProgres = false;

            // The footer is rebuilt after every row edit, including each row changed by the bulk
            // match actions.
            CalcIT(false);
        }
        #endregion
    }
}
