/*
 * Prepares a point-of-sale lay-by payment for posting as an accounts-receivable receipt, and
 * handles several smaller follow-up actions after a sale. PrepareLaybyReceiptHelperEntity turns
 * the sale into one receipt line and totals it into deposit and AR buckets. For a foreign customer
 * it also converts that line to home currency and records any variance. It then fetches the next
 * receipt number and the tax codes from ReceiptsDB and packs everything into a ReceiptsHelper. The
 * other methods save new optional-field values for autocomplete, queue an automatic invoice SMS,
 * push the terminal's next document number and check the drawer's cash against drop thresholds,
 * all using shared view-model state.
 */
namespace Palladium.ViewModels.PointOfSale
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data.SqlClient;
    using System.Linq;
    using System.Windows.Forms;

    using Entities;

    using Palladium.ViewModels.HelperClasses;
    using ViewModels;
    using DataAccess.Repository.PointOfSale;
    using DataAccess.Repository.AccountsReceivable;
    using Palladium.Common.Shared;
    using Palladium.Common.Helpers;
    using System.Threading.Tasks;
    using NorreLio.Palladium.Common.Tax;
    using NorreLio.Palladium.Common.Settings;
    using Palladium.CustomControls;

    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Builds the receipt helper for the tendered lay-by amount in salesHelperEntity, using the
        /// view model's current Customer, CustomerCurrencyCode, ExchangeValue and DocumentDate. Any
        /// exception, including the invalid-amount checks below, reaches the caller.
        /// </summary>
        public async Task<ReceiptsHelper> PrepareLaybyReceiptHelperEntity(SalesHelperEntity salesHelperEntity)
        {
            // Stays null until the helper is fully built; the catch resets it before rethrowing.
            ReceiptsHelper receiptsHelper = null;
            try
            {
                // Holds exactly one line, made from the sale by GenerateReceiptsCustomerEntity, so
                // every loop below runs over that single receipt line.
                ObservableCollection<ReceiptsCustomerEntity> CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                CustomersListBinding.Add(GenerateReceiptsCustomerEntity(salesHelperEntity));
                bool isForeign = false;
                // Foreign means multicurrency is enabled and the customer's currency code differs
                // from the home currency code; when multicurrency is off, every customer is
                // treated as local.
                if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled) { isForeign = true; } else { isForeign = false; }
                bool bankIsForiegn = false;
                // The bank amount, customer total and bank exchange value are all seeded from the
                // tendered lay-by total.
                decimal BankAmount = salesHelperEntity.TotalLaybyTendered;
                decimal DepositValue;
                DepositValue = 0;
                decimal PLCustTotal = salesHelperEntity.TotalLaybyTendered;
                decimal BankExchangeValue = salesHelperEntity.TotalLaybyTendered;
                // Rate used to convert the customer's receipt amounts into home currency in the
                // foreign branch below.
                decimal _custExchangeLocal = ExchangeValue;
                string BankCurrencyCode = string.Empty;
                string SelectedTaxCode = string.Empty;
                // Standard-type tax code object created over the shared connection and handed on
                // to the helper as oTaxCodes.
                clTaxCodes _taxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.clTX_Standard, ref connect);
                string defCodeByCustomer = string.Empty; clTaxLine taxline = null;
                decimal DiscMatched;
                DiscMatched = 0;
                decimal totalDeposits;
                totalDeposits = 0;
                decimal totalARAmount;
                totalARAmount = 0;
                decimal totalDepositsF;
                totalDepositsF = 0;
                decimal totalARAmountF;
                totalARAmountF = 0;
                decimal totalVariance;
                totalVariance = 0;
                decimal totalBankAmount;
                totalBankAmount = 0;
                decimal totalBankAmountF;
                totalBankAmountF = 0;
                decimal totalBankVariance;
                totalBankVariance = 0;

                // With bankIsForiegn as set above, the tendered amount is recorded as the
                // home-currency bank total and the bank variance stays 0.
                if ((!bankIsForiegn))
                {
                    totalBankAmount = BankAmount;
                }
                else
                {
                    totalBankAmountF = BankAmount;
                    if ((!isForeign))
                    {
                        totalBankVariance = PLCustTotal - totalBankAmountF * BankExchangeValue;
                    }
                }

                //local or native curr
                if (!isForeign)
                {
                    //'4.123.2.5 - #34807 - copy in the prepay amount
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        // Local customer: amounts are already in home currency, so prepay lines
                        // add to totalDeposits and all other lines to totalARAmount, with no
                        // conversion or variance.
                        foreach (ReceiptsCustomerEntity rce in CustomersListBinding)
                        {
                            //' 4.x.x.x here we add the amount that is taken and also from the grid value the bank amount, add it up, return it
                            if (rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY) { totalDeposits = totalDeposits + rce.ReceiptAmount; }
                            else { totalARAmount = totalARAmount + rce.ReceiptAmount; }
                        }
                    }
                }
                else
                {
                    //   MulticurrencyEnabled
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        // First pass for a foreign customer: sums the receipt amounts in the
                        // customer's currency into the foreign deposit and AR totals.
                        foreach (ReceiptsCustomerEntity rce in CustomersListBinding)
                        {
                            if ((rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY))
                            { totalDepositsF = totalDepositsF + rce.ReceiptAmount; }
                            else { totalARAmountF = totalARAmountF + rce.ReceiptAmount; }
                        }
                    }
                    // Second pass: converts each line to home currency, sets ActPrepayAmt or
                    // ActHomeAmt and Variance on the line, and adds the home values to
                    // totalDeposits or totalARAmount.
                    if ((CustomersListBinding != null && CustomersListBinding.Count > 0))
                    {
                        foreach (ReceiptsCustomerEntity rce in CustomersListBinding)
                        {
                            // Discount taken counts toward the settled amount; a line where
                            // receipt plus discount is zero is skipped entirely.
                            decimal _receiptamt = rce.ReceiptAmount + rce.DiscTaken;
                            if (_receiptamt != 0)
                            {
                                decimal _totalIncl = rce.DueAmountIncl;
                                decimal _dueInclInHomeCurrency = 0;
                                if (rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY)
                                {
                                    // For a prepay, the home due amount takes the sign of the
                                    // receipt, e.g. receipt 100 with DueAmtHome -150 gives 150, so
                                    // the comparisons below work on matching signs.
                                    _dueInclInHomeCurrency = ((_receiptamt > 0 && rce.DueAmtHome < 0) || (_receiptamt < 0 && rce.DueAmtHome > 0) ? rce.DueAmtHome * -1 : rce.DueAmtHome);
                                }
                                else
                                {
                                    _dueInclInHomeCurrency = rce.DueAmtHome;
                                }
                                // Converts at the customer rate and rounds to 2 places with
                                // Math.Round's default banker's rounding, e.g. 100 × 14.5 =
                                // 1450.00, while 10.005 rounds to 10.00.
                                decimal _readjustedForReceiptAmount = _receiptamt * _custExchangeLocal;
                                _readjustedForReceiptAmount = Math.Round(_readjustedForReceiptAmount, 2);
                                // Positive when the home due exceeds the converted receipt, e.g.
                                // due 1500 − 1450 = 50.
                                decimal _variance = _dueInclInHomeCurrency - _readjustedForReceiptAmount;
                                // Full settlement: the line is booked at its home due amount and
                                // the rate difference goes to totalVariance; a zero variance is
                                // not written to the line.
                                if (_receiptamt == _totalIncl)
                                {
                                    totalVariance = totalVariance + _variance;
                                    //match
                                    if (_variance == 0)
                                    {
                                        //MATCH!!
                                        if ((rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY))
                                        {
                                            rce.ActPrepayAmt = _dueInclInHomeCurrency;
                                            totalDeposits = totalDeposits + _dueInclInHomeCurrency;
                                        }
                                        else
                                        {
                                            rce.ActHomeAmt = _dueInclInHomeCurrency;
                                            totalARAmount = totalARAmount + _dueInclInHomeCurrency;
                                        }
                                    }
                                    else
                                    {
                                        // non match. shortfall just put the due back
                                        if ((rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY))
                                        {
                                            rce.ActPrepayAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalDeposits = totalDeposits + _dueInclInHomeCurrency;
                                        }
                                        else
                                        {
                                            rce.ActHomeAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalARAmount = totalARAmount + _dueInclInHomeCurrency;
                                        }
                                    }
                                }
                                else if ((_totalIncl > 0))
                                {
                                    // With a positive due, an invoice line may not be overpaid and
                                    // a prepay line may not be underpaid; either case throws
                                    // before anything is booked for the line.
                                    if ((_receiptamt > _totalIncl) && rce.TransType != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY)
                                        throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndTotalgreaterException);
                                    else if ((_receiptamt < _totalIncl) && rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY)
                                        throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndDepositgreaterException);
                                    if ((rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY))
                                    {
                                        // Prepay paid over its due: if the converted receipt
                                        // covers the home due it is booked as is with no variance,
                                        // otherwise the due is booked and the shortfall recorded,
                                        // e.g. due 1500, converted 1450 gives 1500 with variance
                                        // 50.
                                        if (_dueInclInHomeCurrency <= _readjustedForReceiptAmount)
                                        {
                                            rce.ActPrepayAmt = _readjustedForReceiptAmount;
                                            totalDeposits = totalDeposits + _readjustedForReceiptAmount;
                                        }
                                        else
                                        {
                                            totalVariance = totalVariance + _variance;
                                            rce.ActPrepayAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalDeposits = totalDeposits + _dueInclInHomeCurrency;
                                        }
                                    }
                                    else
                                    {

                                        //if amount in home currency linked to the receipt amount( ie. received in fore currency) is >
                                        if (_dueInclInHomeCurrency >= _readjustedForReceiptAmount)
                                        {
                                            // Partial invoice payment: the converted amount is
                                            // booked with no variance, e.g. 80 × 14.5 = 1160
                                            // against a due of 1500 books 1160.
                                            rce.ActHomeAmt = _readjustedForReceiptAmount;
                                            totalARAmount = totalARAmount + _readjustedForReceiptAmount;
                                        }
                                        else
                                        {
                                            // The converted amount exceeds the home due, so the
                                            // line is capped at the due and the negative
                                            // difference is stored as its variance.
                                            rce.ActHomeAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalARAmount = totalARAmount + _dueInclInHomeCurrency;
                                        }
                                    }
                                }
                                else
                                {
                                    // Due of zero or less, such as a credit: the checks mirror the
                                    // positive case, so an invoice receipt more negative than its
                                    // due, e.g. −200 against −100, or a prepay less negative than
                                    // its due, e.g. −50 against −100, throws.
                                    if ((_receiptamt < _totalIncl) && rce.TransType != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY)
                                        throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndTotallessException);
                                    else if ((_receiptamt > _totalIncl) && rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY)
                                        throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndDepositlessException);

                                    if ((rce.TransType == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_PREPAY))
                                    {
                                        // Comparisons are reversed from the positive branch
                                        // because the amounts here are negative.
                                        if (_dueInclInHomeCurrency >= _readjustedForReceiptAmount)
                                        {
                                            //negative scenario
                                            rce.ActPrepayAmt = _readjustedForReceiptAmount;
                                            totalDeposits = totalDeposits + _readjustedForReceiptAmount;
                                        }
                                        else
                                        {
                                            totalVariance = totalVariance + _variance;

                                            rce.ActPrepayAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalDeposits = totalDeposits + _dueInclInHomeCurrency;
                                        }
                                    }
                                    else
                                    {
                                        // Same reversal for invoice lines: a converted value at or
                                        // above the negative due is booked as received.
                                        if (_dueInclInHomeCurrency <= _readjustedForReceiptAmount)
                                        {
                                            //negative scenario
                                            rce.ActHomeAmt = _readjustedForReceiptAmount;
                                            totalARAmount = totalARAmount + _readjustedForReceiptAmount;
                                        }
                                        else
                                        {
                                            rce.ActHomeAmt = _dueInclInHomeCurrency;
                                            rce.Variance = _variance;
                                            totalARAmount = totalARAmount + _dueInclInHomeCurrency;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                ReceiptsDB _receiptsDB = new ReceiptsDB();
                // The next receipt number is the stored number plus one.
                long numberToGet = await _receiptsDB.GetRCNumber();
                long NextRCNumber = numberToGet + 1;
                string rcNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                // The document prefix is the user's RCNumber, or the terminal id when running on a
                // terminal; the helper's RCNumber field below still takes the user's value.
                if (IsTerminal())
                    rcNumber = GetTerminalId().ToString();
                // Formats the receipt source document number from the prefix and the next number.
                string SourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, rcNumber);
                decimal Total = salesHelperEntity.TotalLaybyTendered;

                // CustNumber, CustName and CustomerNamePOS all take Customer; PaidByIndex and
                // WTTaxCodeIndex start at −1, FromPOS marks the receipt as coming from the till,
                // and TempGuid is new on each call.
                receiptsHelper = new ReceiptsHelper()
                {
                    CustNumber = Customer,
                    CustName = Customer,
                    DocumentDate = DocumentDate,
                    PL_oCurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                    PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    CustomerCurrencyCode = CustomerCurrencyCode,
                    CustExchangeRate = ExchangeValue,
                    PL_CustTransDTType = (int)NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransDTType.clTT_TYPERECEIPT,
                    SourceDoc = SourceDoc,
                    Total = Total,
                    PaidByIndex = -1,
                    WTTaxCodeIndex = -1,
                    WTTaxCodeHiddenItems = new ObservableCollection<string>(await _receiptsDB.GetTaxCodes()),
                    IsForeign = isForeign,
                    BankIsForiegn = bankIsForiegn,
                    BankExchange = BankExchangeValue,
                    BankCurrency = BankCurrencyCode,
                    BankAmount = BankAmount,
                    SelectedWTTaxCode = SelectedTaxCode,
                    Deposit = DepositValue,
                    Comment = string.Empty,
                    PL_CustTransType = Convert.ToString(NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.clTT_RECEIPT),
                    PL_TaxModule = (int)modTxFunctions.PL_TaxModule.clTXM_SalesAccounting,
                    PL_TaxType = (int)modTxFunctions.PL_TaxType.clTX_Standard,
                    DefCodeByCustomer = defCodeByCustomer,
                    taxline = taxline,
                    CurrentYearBegan = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan,
                    NextRCNumber = NextRCNumber,

                    TotalDeposits = totalDeposits,
                    TotalARAmount = totalARAmount,
                    TotalDepositsF = totalDepositsF,
                    TotalARAmountF = totalARAmountF,
                    TotalVariance = totalVariance,

                    TotalBankAmount = totalBankAmount,
                    TotalBankAmountF = totalBankAmountF,
                    TotalBankVariance = totalBankVariance,

                    ReceiptGridData = new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBinding),
                    oTaxCodes = _taxCodes,
                    DiscMatched = DiscMatched,
                    PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled,
                    RCNumber = CommonProperties.PL_oCurrentUser.RCNumber,
                    CustExchangeLocal = _custExchangeLocal,
                    FromPOS = true,
                    POSDrawerSessionID = salesHelperEntity.PL_POSDrawerSessionID,
                    CustomerNamePOS = Customer,
                    CustomerDataList = new ObservableCollection<string>(new List<string>() { Customer }),
                    TempGuid = System.Guid.NewGuid().ToString()
                };
            }
            catch (Exception)
            {
                receiptsHelper = null;
                // Rethrows the original exception with its stack trace; the null assignment above
                // has no effect on the caller.
                throw;
            }

            return receiptsHelper;
        }

        /// <summary>
        /// async void, so callers cannot await the update and the caller does not see its result or
        /// an exception from it.
        /// </summary>
        private async void UpdateNextDocNumberForTerminal(SalesHelperEntity salesHelperEntity)
        {
            await _posDashboardDB.UpdateNextDocNumberForTerminal(salesHelperEntity);
        }

        /// <summary>
        /// The connection string defaults to empty and is passed as is to POSDashboardDB; only
        /// values not already known to the autocomplete lists are sent.
        /// </summary>
        public async void SaveOptionalFieldsAutoComplete(string connectionString = "")
        {
            try
            {
                POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);
                List<AutoCompleteEntity> lstFieldsValue = GetOptionalFieldsValue();
                await posDashboardDB.SaveOptionalFieldsAutoComplete(lstFieldsValue);
            }
            catch (Exception ex)
            {
                // Failures are shown to the user rather than thrown, since an async void method
                // cannot pass an exception to its caller.
                CustomControls.ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Queues the automatic invoice SMS only when there is a cell number, SMS is enabled,
        /// auto-SMS for invoices is on and the grand total is above zero; otherwise it returns
        /// silently.
        /// </summary>
        private async void SendSMSIfNecessary()
        {
            string body = string.Empty;

            if (string.IsNullOrEmpty(_cellNumber))
                return;
            if (SystemVariables.PL_SMSDisabled)
                return;
            if (!IsAutoSMSInv)
                return;
            if (GrandTotal <= 0)
                return;
            body = _autoSMSInv;
            try
            {
                // Stores the message for sending, together with the current user's name; a failure
                // shows an error dialog and the sale is not affected.
                await _posDashboardDB.SMSMessageInsert(_cellNumber, body, CommonProperties.PL_oCurrentUser.UserName);
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, true);
            }
        }

        private List<AutoCompleteEntity> GetOptionalFieldsValue()
        {
            List<AutoCompleteEntity> lstAutoCompleteEntity = new List<AutoCompleteEntity>();
            // The twelve optional field values in order; array index i corresponds to field number
            // i + 1.
            string[] fieldValList = { OptionalField0, OptionalField1, OptionalField2, OptionalField3, OptionalField4, OptionalField5, OptionalField6, OptionalField7, OptionalField8, OptionalField9, OptionalField10, OptionalField11 };
            for (byte i = 0; i < 12; i++)
            {
                // Keeps a value only when it is non-empty and not already in that field's list,
                // e.g. OptionalField3 = "Blue" not in FieldDataList[3] yields Field 4.
                if (!string.IsNullOrEmpty(fieldValList[i]) && !FieldDataList[i].Contains(fieldValList[i]))
                {
                    lstAutoCompleteEntity.Add(new AutoCompleteEntity
                    {
                        Field = (Byte)(i + 1),
                        Value = fieldValList[i],
                        Module = (byte)mEnums.clTXM_AR_AP.clAR_Invoice
                    });
                }
            }
            // May be empty, in which case the save call receives an empty list.
            return lstAutoCompleteEntity;
        }

        /// <summary>
        /// Returns true when drop checks are off, when the balance is under the thresholds, or
        /// after only a warning; returns false when the cashier cancels a required drop or the
        /// balance check fails.
        /// </summary>
        private async Task<bool> CheckCashBalance()
        {
            if (PL_POSDropWarning || PL_POSDropRequired)
            {
                try
                {
                    // Reads the cash balance for the current drawer session.
                    decimal decCashValue = await _posDashboardDB.GetPOSDrsCashBalanceByuidSessionID(PL_POSDrawerSessionID);
                    // A required drop blocks until the cashier cancels. Retry re-checks the
                    // balance recursively and this call returns the result of that check.
                    if (PL_POSDropRequired && decCashValue >= PL_POSDropReqValue)
                    {
                        // Each Retry re-reads the balance through a recursive call, so the prompt
                        // repeats until the balance is below the required value or the cashier
                        // cancels.
                        if (CustomMessageBoxPOS.Show("A drop is now required. Please contact your manager to perform this function. If the drop was performed, press retry to continue, else press cancel to exit.", "Drop Required",
                         MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.Retry) { return await CheckCashBalance(); }
                        else { return false; }
                    }
                    // The warning is informational only and falls through to true; when a required
                    // drop applies, that branch has already returned before this check.
                    if (PL_POSDropWarning && decCashValue >= PL_POSDropWarnValue)
                    {
                        CustomMessageBoxPOS.Show("DROP WARNING: Please contact your manager for more details.", "Drop Warning", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
                catch (Exception ex)
                {
                    // Errors are shown to the user and treated as a failed check.
                    CustomControls.ErrorDialog.ShowDialog(ex, true);
                    return false;
                }
            }
            return true;
        }
    }
}
