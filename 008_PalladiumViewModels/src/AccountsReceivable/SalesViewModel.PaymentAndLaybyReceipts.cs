/*
 * Captures payment details before a sales document is saved, builds the receipt data for a layby
 * payment, and runs the checks that can block the save. SplitPaymentAutoInvoke and
 * LaybySplitPaymentAutoInvoke create _splitPaymentsViewModel if needed, load it with the document
 * total and open the split payment dialog. ProcessPayment later reads tender rows from that same
 * view model, so the dialog must run first for split tenders to reach the FEFT request.
 * PrepareLaybyReceiptHelperEntity turns a SalesHelperEntity into a one-row receipt grid, running
 * totals and the next receipt number. Each Check method returns false to stop the save, and most
 * of those blocking paths also clear _recordTag.
 */
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using System.Windows.Forms;
using Convert = System.Convert;
using MessageBox = System.Windows.Forms.MessageBox;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
using mEnums = NorreLio.Palladium.Common.Settings.mEnums;
using mSysVariables = NorreLio.Palladium.Common.Settings.mSysVariables;
using DataColumn = System.Data.DataColumn;
using DataRow = System.Data.DataRow;
using DataTable = System.Data.DataTable;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        //--------------------------------------------
        //  SplitPaymentAutoInvoke method
        //--------------------------------------------
        private async Task<bool> SplitPaymentAutoInvoke()
        {
            // Only the two invoice types get a payment dialog here; every other transaction type
            // falls through and returns true, so the save goes on.
            if (_transactionType == Palladium.Common.Enums.ARSalesType.INVOICE || _transactionType == Palladium.Common.Enums.ARSalesType.AR_ACCOUNT_INVOICE)
            {
                // Created on first use and kept on the view model, because ProcessPayment later
                // reads the tender rows this instance collects.
                if(_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new Palladium.ViewModels.SplitPaymentsViewModel(false);
                }

                try
                {
                    // The dialog is required in two cases: the ARSplitPmtOnCOD option is on and
                    // the customer is COD, or the user picked the split payment tender. In any
                    // other case no dialog opens and the method returns true.
                    if ((DefaultOptions.ARSplitPmtOnCOD == true && _isCODCustomer == true) || (SelectedPayment == SystemVariables.SplitPayment))
                    {
                        // When the credit button is active, the split payment is tied to the
                        // original document number rather than the new one.
                        var docNum = _isCreditBtnSelected ? _origDocNumber : DocNumber;
                        // With multicurrency off, the home currency is passed even if the customer
                        // record has its own currency code.
                        var currency = SystemVariables.PL_MulticurrencyEnabled == true ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;

                        // A zero total needs no tender split, so that case goes to the else branch
                        // below.
                        if (Total != 0)
                        {
                            // The dialog is reloaded only when no split has been captured yet or
                            // the total has changed since the last load. It compares against the
                            // absolute total, so a credit of -250 matches an OrderValue of 250 and
                            // is not reopened.
                            if (IsSplitPmtUsed == false || _splitPaymentsViewModel.OrderValue != Math.Abs(Total))
                            {
                                // isCOD is true only when the COD term list exists, is not empty
                                // and contains the selected terms, and false when the list is
                                // null.
                                var isCOD = _CODTermNames == null ? false : _CODTermNames.Any() && _CODTermNames.Contains(this.SelectedTerms);

                                // IsLBToInvoice and convertDocNum pass through the
                                // layby-to-invoice conversion context. The exchange rate goes last
                                // so the dialog can value tenders in the document currency.
                                await _splitPaymentsViewModel.LoadTheForm(Total, IsRecordEnabled, this._isCreditBtnSelected, docNum, currency, IsSplitPmtUsed, isCOD, "", false, IsLBToInvoice, convertDocNum, false, false, false, false, false, decimal.Zero, ExchangeValue);

                                // If the dialog is confirmed, the payment shows as split only when
                                // that tender exists in PaymentList, otherwise it is cleared to
                                // null. IsSplitPmtUsed stops the next call from reopening the
                                // dialog unless the total changes.
                                if (this.OpenSplitPayment() == true)
                                {
                                    this.SelectedPayment = this.PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                                    IsSplitPmtUsed = true;
                                }
                                else
                                {
                                    // A cancelled dialog clears _recordTag and returns false, so
                                    // the caller stops the save.
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                        }
                        else
                        {
                            // A zero total falls back to the customer's default tender, but only
                            // if that tender is in PaymentList, otherwise null.
                            this.SelectedPayment = this.PaymentList.Any(p => p.Name == _customerDefaultTenderType) ? _customerDefaultTenderType : null;
                        }
                    }
                }
                catch (Exception exc)
                {
                    // Any failure while loading or showing the dialog is shown to the user and
                    // treated the same as a cancel.
                    ErrorDialog.ShowDialog(exc, false);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            // Reached for non-invoice types, for documents that don't need a split, and after a
            // confirmed dialog.
            return true;
        }

        //--------------------------------------------
        //  ProcessPayment method
        //--------------------------------------------
        public List<FEFTPaymentEntity> ProcessPayment()
        {
            // Any other transaction type, or a zero total, falls through to the empty list at the
            // end.
            if (_transactionType == Palladium.Common.Enums.ARSalesType.INVOICE || _transactionType == Palladium.Common.Enums.ARSalesType.AR_ACCOUNT_INVOICE)
            {
                if (Total != 0)
                {
                    // Same trigger as SplitPaymentAutoInvoke, so split tenders come from the rows
                    // the dialog collected.
                    if ((DefaultOptions.ARSplitPmtOnCOD.Equals(true) && _isCODCustomer.Equals(true)) || (SelectedPayment == SystemVariables.SplitPayment))
                    {
                        string docNum = null;

                        if (_isCreditBtnSelected)
                            docNum = this._origDocNumber;
                        else
                            docNum = this.DocNumber;

                        

                        // If the dialog view model was never created, nothing is sent and the
                        // empty list below is returned.
                        if (_splitPaymentsViewModel != null)
                        {
                            // The third argument is true only for AR account invoices, and the
                            // document number follows the same credit-button rule as the dialog.
                            return (_splitPaymentsViewModel.PrepairFEFTServiceRequest(_splitPaymentsViewModel.TenderTypesEntities, _isCreditBtnSelected ? _origDocNumber : DocNumber, _transactionType == Palladium.Common.Enums.ARSalesType.AR_ACCOUNT_INVOICE, ""));
                        }
                    }
                    else
                    {
                        // A single tender still goes through PrepairFEFTServiceRequest, so the
                        // split view model is created here just to build the request.
                        if (_splitPaymentsViewModel == null)
                        {
                            _splitPaymentsViewModel = new Palladium.ViewModels.SplitPaymentsViewModel(false);
                        }

                        // The single tender becomes one synthetic row carrying the whole total.
                        // For example, tender Card with Total 500 gives one row Card/500.
                        var TenderTypePS = new Palladium.Entities.TenderTypesEntity();

                        TenderTypePS.Name = SelectedPayment;
                        TenderTypePS.MethodAmount = Total;

                        if (_splitPaymentsViewModel != null)
                        {
                            return (_splitPaymentsViewModel.PrepairFEFTServiceRequest(new ObservableCollection<TenderTypesEntity>() { TenderTypePS }, _isCreditBtnSelected ? _origDocNumber : DocNumber, _transactionType == Palladium.Common.Enums.ARSalesType.AR_ACCOUNT_INVOICE, ""));
                        }
                    }
                }
            }
            // An empty list, not null, means no electronic payment request is needed.
            return (new List<FEFTPaymentEntity>());
        }

        //--------------------------------------------
        //  GenerateReceiptsCustomerEntity method
        //--------------------------------------------
        private ReceiptsCustomerEntity GenerateReceiptsCustomerEntity(SalesHelperEntity salesHelperEntity)
        {
            // The receipt row is in foreign currency only when multicurrency is enabled and the
            // customer currency code differs from the home code.
            Boolean isForeign = false;
            if (string.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled == true)
                isForeign = true;
            else
                isForeign = false;
            // Builds the single receipt grid row. For a home customer with Total 115 and VAT 15 it
            // gives OrigAmountExcl 100, OrigAmountIncl 115, DueAmountIncl 115 and DueAmountExcl
            // 100, with OrigHome and DueAmtHome at 0. DueAmountExcl multiplies by Total/Total,
            // which is 1, and gives 0 for a zero total instead of dividing by zero. TransType 1
            // makes the row count as an AR amount, not a deposit, and ReceiptAmount is the layby
            // tendered amount.
            var receiptsCustomerEntity = new ReceiptsCustomerEntity
            {
                CustName = salesHelperEntity.CustName,
                Reference = salesHelperEntity.Reference,
                DocumentNumber = salesHelperEntity.DocumentNumber,
                JournalDate = salesHelperEntity.JournalDate,
                OrderNumber = salesHelperEntity.DocumentNumber,
                OrigAmountExcl = (isForeign == false ? salesHelperEntity.Total - salesHelperEntity.VAT : salesHelperEntity.TotalForeign - salesHelperEntity.VATForeign),
                OrigAmountIncl = (isForeign == false ? salesHelperEntity.Total : salesHelperEntity.TotalForeign),
                OrigHome = (isForeign == false ? 0 : salesHelperEntity.Total),
                DueAmountIncl = (isForeign == false ? salesHelperEntity.Total : salesHelperEntity.TotalForeign),
                DueAmountExcl = (isForeign == false ? (salesHelperEntity.Total!=decimal.Zero?(salesHelperEntity.Total - salesHelperEntity.VAT) *(salesHelperEntity.Total/salesHelperEntity.Total)  :decimal.Zero) : (salesHelperEntity.TotalForeign != decimal.Zero? (salesHelperEntity.TotalForeign - salesHelperEntity.VATForeign) * (salesHelperEntity.TotalForeign/salesHelperEntity.TotalForeign): decimal.Zero)),
                DueAmtHome = (isForeign == false ? 0 : salesHelperEntity.Total),
                DiscAvailF = 0,
                DiscAvailable = 0,
                TransType = 1,
                LngID = 0,
                ActHomeAmt = (Decimal)(0),
                ActPrepayAmt = (Decimal)0,
                Variance = (Decimal)0,
                ReceiptsAmt = this.SubTotal,
                ReceiptAmount = salesHelperEntity.TotalLaybyTendered,
                GUID = Guid.NewGuid()
            };
            return receiptsCustomerEntity;
        }

        //--------------------------------------------
        //  PrepareLaybyReceiptHelperEntity method
        //--------------------------------------------
        public async Task<ReceiptsHelper> PrepareLaybyReceiptHelperEntity(SalesHelperEntity salesHelperEntity)
        {
            // Stays null until the full helper is built, so a failure never returns a partial
            // result.
            ReceiptsHelper receiptsHelper = null;
            try
            {
                // The grid always holds exactly one row, built from the sales data by
                // GenerateReceiptsCustomerEntity.
                var CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                CustomersListBinding.Add(GenerateReceiptsCustomerEntity(salesHelperEntity));

                //-- Populating Parameter for calling service for posting receipt
                bool bIsForeign = false;
                // Both currency flags start false and nothing in this method changes them, so only
                // the home-currency branches below are taken.
                bool bBankIsForiegn = false;
                // BankAmount, vTotal and BankExchangeValue all start at the layby tendered amount.
                Decimal BankAmount = salesHelperEntity.TotalLaybyTendered;
                Decimal DepositValue = 0;
                decimal vTotal = salesHelperEntity.TotalLaybyTendered;
                Decimal BankExchangeValue = salesHelperEntity.TotalLaybyTendered;
                // With both exchange rates at 1, home amounts equal document amounts in the
                // conversion pass below.
                Decimal _custExchangeLocal = 1;
                Decimal CustExchange = 1;
                String BankCurrencyCode = "";
                String SelectedTaxCode = "";
                // Tax codes are loaded for sales tax on the shared connection, which is passed by
                // reference, and go to the helper as oTaxCodes.
                NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType _taxType = new NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType();
                _taxType = NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.SALES_TAX;
                NorreLio.Palladium.Common.Tax.clTaxCodes _taxCodes = new NorreLio.Palladium.Common.Tax.clTaxCodes(_taxType, ref connect);
                String defCodeByCustomer = "";
                NorreLio.Palladium.Common.Tax.clTaxLine taxline = null;
                Decimal DiscMatched = 0;
                Decimal totalDeposits = 0;
                Decimal totalARAmount = 0;
                Decimal totalDepositsF = 0;
                Decimal totalARAmountF = 0;
                Decimal totalVariance = 0;
                Decimal totalBankAmount = 0;
                Decimal totalBankAmountF = 0;
                Decimal totalBankVariance = 0;

                // For a home-currency bank, the whole tendered amount is the bank total. For a
                // foreign bank it goes to the foreign total, and a variance is taken only for a
                // home customer.
                if (bBankIsForiegn == false)
                {
                    totalBankAmount = BankAmount;
                }
                else
                {
                    totalBankAmountF = BankAmount;

                    if (bIsForeign == false)
                    {
                        // The bank variance is the home total minus the foreign bank amount times
                        // the bank rate.
                        totalBankVariance = (vTotal - (totalBankAmountF * BankExchangeValue));
                    }
                }

                // Rows with TransType 2 are deposits and all others are AR amounts. With the
                // single TransType 1 row and 300 tendered, totalARAmount becomes 300 and
                // totalDeposits stays 0.
                if (bIsForeign == false)
                {
                    if (CustomersListBinding != null)
                    {
                        if (CustomersListBinding.Count > 0)
                        {
                            foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                            {
                                if (item.TransType == 2)
                                {
                                    totalDeposits = totalDeposits + item.ReceiptAmount;
                                }
                                else
                                {
                                    totalARAmount = totalARAmount + item.ReceiptAmount;
                                }
                            }
                        }
                    }
                }
                else
                {
                    // The foreign path sums the same split into the foreign-currency totals
                    // instead.
                    if (CustomersListBinding != null)
                    {
                        if (CustomersListBinding.Count > 0)
                        {
                            foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                            {
                                if (item.TransType == 2)
                                {
                                    totalDepositsF = totalDepositsF + item.ReceiptAmount;
                                }
                                else
                                {
                                    totalARAmountF = totalARAmountF + item.ReceiptAmount;
                                }
                            }
                        }
                    }

                    // A second pass converts each foreign row to home currency, sets the row's
                    // actual home amount and records any exchange variance.
                    if (CustomersListBinding != null)
                    {
                        if (CustomersListBinding.Count > 0)
                        {
                            foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                            {
                                // Rows whose receipt plus discount taken comes to zero are skipped
                                // entirely.
                                Decimal vReceiptAmount = (Decimal)(item.ReceiptAmount + item.DiscTaken);

                                if (vReceiptAmount != 0)
                                {
                                    Decimal vDueAmountFor = item.DueAmountIncl;
                                    Decimal vDueAmountHome = 0;

                                    if (item.TransType == 2)
                                    {
                                        // For deposits, the home due amount's sign is flipped when
                                        // it is opposite to the receipt's sign, so the two can be
                                        // compared directly.
                                        if ((vReceiptAmount > 0 && item.DueAmtHome < 0) || (vReceiptAmount < 0 && item.DueAmtHome > 0))
                                        {
                                            vDueAmountHome = item.DueAmtHome * -1;
                                        }
                                        else
                                        {
                                            vDueAmountHome = item.DueAmtHome;
                                        }
                                    }
                                    else
                                    {
                                        vDueAmountHome = item.DueAmtHome;
                                    }

                                    // The receipt is converted at the customer rate and rounded to
                                    // 2 decimals using the default to-even rule, so 12.345 becomes
                                    // 12.34.
                                    Decimal vReceiptAmountHome = vReceiptAmount * _custExchangeLocal;
                                    vReceiptAmountHome = Math.Round(vReceiptAmountHome, 2);

                                    // Variance is home due minus home receipt. For example, due
                                    // 1150 and receipt 100 at rate 11.4 (1140) give a variance of
                                    // 10.
                                    Decimal vVariance = (Decimal)(vDueAmountHome - vReceiptAmountHome);

                                    // A receipt equal to the foreign due amount settles the row
                                    // fully. The home amount is then the due home amount, and any
                                    // variance is added to totalVariance and stored on the row.
                                    if (vReceiptAmount == vDueAmountFor)
                                    {
                                        totalVariance = totalVariance + vVariance;
                                        if (vVariance == 0)
                                        {
                                            if (item.TransType == 2)
                                            {
                                                item.ActPrepayAmt = (decimal)(vDueAmountHome);
                                                totalDeposits = totalDeposits + vDueAmountHome;
                                            }
                                            else
                                            {
                                                item.ActHomeAmt = (decimal)(vDueAmountHome);
                                                totalARAmount = totalARAmount + vDueAmountHome;
                                            }
                                        }
                                        else
                                        {
                                            if (item.TransType == 2)
                                            {
                                                item.ActPrepayAmt = (decimal)(vDueAmountHome);
                                                item.Variance = vVariance;
                                                totalDeposits = totalDeposits + vDueAmountHome;
                                            }
                                            else
                                            {
                                                item.ActHomeAmt = (decimal)(vDueAmountHome);
                                                item.Variance = vVariance;
                                                totalARAmount = totalARAmount + vDueAmountHome;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // For a positive due amount, overpaying an invoice row or
                                        // underpaying a deposit row throws
                                        // InvalidUserOperationException, which is rethrown to the
                                        // caller.
                                        if (vDueAmountFor > 0)
                                        {
                                            if (vReceiptAmount > vDueAmountFor && item.TransType != 2)
                                            {
                                                throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndTotalgreaterException);
                                            }
                                            else if (vReceiptAmount < vDueAmountFor && item.TransType == 2)
                                            {
                                                throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndDepositgreaterException);
                                            }

                                            if (item.TransType == 2)
                                            {
                                                // A deposit row uses the home receipt when it is at
                                                // least the home due amount, otherwise the due
                                                // amount plus a recorded variance.
                                                if (vDueAmountHome <= vReceiptAmountHome)
                                                {
                                                    item.ActPrepayAmt = (decimal)(vReceiptAmountHome);
                                                    totalDeposits = totalDeposits + vReceiptAmountHome;
                                                }
                                                else
                                                {
                                                    totalVariance = totalVariance + vVariance;
                                                    item.ActPrepayAmt = (decimal)(vDueAmountHome);
                                                    item.Variance = vVariance;
                                                    totalDeposits = totalDeposits + vDueAmountHome;
                                                }
                                            }
                                            else
                                            {
                                                // An AR row uses the home receipt when it does not
                                                // exceed the home due amount. Otherwise the row is
                                                // held to the due amount and the difference is
                                                // stored as its variance.
                                                if (vDueAmountHome >= vReceiptAmountHome)
                                                {
                                                    item.ActHomeAmt = (decimal)(vReceiptAmountHome);
                                                    totalARAmount = totalARAmount + vReceiptAmountHome;
                                                }
                                                else
                                                {
                                                    item.ActHomeAmt = (decimal)(vDueAmountHome);
                                                    item.Variance = vVariance;
                                                    totalARAmount = totalARAmount + vDueAmountHome;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // A negative due amount, such as a credit, mirrors the
                                            // rules above with the comparisons reversed.
                                            if (vReceiptAmount < vDueAmountFor && item.TransType != 2)
                                            {
                                                throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndTotallessException);
                                            }
                                            else if (vReceiptAmount > vDueAmountFor && item.TransType == 2)
                                            {
                                                throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.ReceiptAmountAndDepositlessException);
                                            }

                                            // The deposit and AR rules here mirror the positive
                                            // case with the comparisons reversed.
                                            if (item.TransType == 2)
                                            {
                                                if (vDueAmountHome >= vReceiptAmountHome)
                                                {
                                                    item.ActPrepayAmt = (decimal)(vReceiptAmountHome);
                                                    totalDeposits = totalDeposits + vReceiptAmountHome;
                                                }
                                                else
                                                {
                                                    totalVariance = totalVariance + vVariance;
                                                    item.ActPrepayAmt = (decimal)(vDueAmountHome);
                                                    item.Variance = vVariance;
                                                    totalDeposits = totalDeposits + vDueAmountHome;
                                                }
                                            }
                                            else
                                            {
                                                if (vDueAmountHome <= vReceiptAmountHome)
                                                {
                                                    item.ActHomeAmt = (decimal)(vReceiptAmountHome);
                                                    totalARAmount = totalARAmount + vReceiptAmountHome;
                                                }
                                                else
                                                {
                                                    item.ActHomeAmt = (decimal)(vDueAmountHome);
                                                    item.Variance = vVariance;
                                                    totalARAmount = totalARAmount + vDueAmountHome;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                // The next receipt number is the stored RC number plus one, formatted with the
                // current user's RC prefix. Nothing is written back here, so the number is not
                // reserved by this call.
                var receiptsDb = new ReceiptsDB();
                var NextRCNumberValue = await receiptsDb.GetRCNumber();
                long NextRCNumber = NextRCNumberValue + 1;
                string strSourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, CommonProperties.PL_oCurrentUser.RCNumber);

                if (bBankIsForiegn == true)
                {
                    var BankAmountVar = BankAmount * BankExchangeValue;
                }


                // Gathers everything the receipt posting needs. The customer name fills both
                // CustNumber and CustName, and TempGuid is new on every call.
                receiptsHelper = new ReceiptsHelper()
                {
                    CustNumber = this.CustName,
                    CustName = this.CustName,
                    DocumentDate = DocumentDate,
                    PL_oCurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                    PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    CustomerCurrencyCode = CustomerCurrencyCode,
                    CustExchangeRate = CustExchange,
                    PL_CustTransDTType = 1,
                    SourceDoc = strSourceDoc,
                    Total = salesHelperEntity.TotalLaybyTendered,
                    PaidByIndex = -1,
                    WTTaxCodeIndex = -1,
                    WTTaxCodeHiddenItems = new ObservableCollection<string>(await receiptsDb.GetTaxCodes()),
                    IsForeign = bIsForeign,
                    BankIsForiegn = bBankIsForiegn,
                    BankExchange = BankExchangeValue,
                    BankCurrency = BankCurrencyCode,
                    BankAmount = BankAmount,
                    SelectedWTTaxCode = SelectedTaxCode,
                    Deposit = DepositValue,
                    Comment = string.Empty,
                    PL_CustTransType = Convert.ToString(mEnums.PL_CustTransType.AP_CUST_RECEIPT),
                    PL_TaxModule = (int)modTxFunctions.PL_TaxModule.Receipts,
                    PL_TaxType = (int)modTxFunctions.PL_TaxType.SalesTax,
                    DefCodeByCustomer = defCodeByCustomer,
                    taxline = taxline,
                    CurrentYearBegan = mSysVariables.dteCurrentYearBegan,
                    NextRCNumber = Convert.ToInt64(NextRCNumber),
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
                    FromPOS = false,
                    POSDrawerSessionID = salesHelperEntity.PL_POSDrawerSessionID,
                    CustomerNamePOS = CustName,
                    CustomerDataList = new ObservableCollection<String>(new List<string>() { CustName }),
                    TempGuid=Guid.NewGuid().ToString(),
                    DeptAccount=salesHelperEntity.SelectedDepartment,
                    SelectedDocDepartment = salesHelperEntity.SelectedDocDepartment
                };
            }
            //Catching Exceptions
            catch (Exception exc)
            {
                // On any failure the helper is discarded and the exception is rethrown, so the
                // caller handles it.
                receiptsHelper = null;
                throw exc;
            }

            return receiptsHelper;

        }

        
        /// <summary>
        /// Sales-order counterpart of SplitPaymentAutoInvoke, skipped while adjusting. Unlike the
        /// invoice version, it opens the dialog for any non-zero total whatever the selected tender
        /// or COD status, and a zero total leaves the payment unchanged. It returns false only when
        /// the dialog is cancelled or fails.
        /// </summary>
        private async Task<bool> LaybySplitPaymentAutoInvoke()
        {
            if (this.IsAdjusting == false)
            {
                if (_transactionType == Palladium.Common.Enums.ARSalesType.SALESORDER)
                {
                    try
                    {
                        if(_splitPaymentsViewModel == null)
                        {
                            _splitPaymentsViewModel = new Palladium.ViewModels.SplitPaymentsViewModel(false);
                        }

                        var docNum = _isCreditBtnSelected ? _origDocNumber : DocNumber;
                        var currency = SystemVariables.PL_MulticurrencyEnabled == true ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                        // The sales-order type is set on the shared dialog view model before
                        // LoadTheForm runs.
                        _splitPaymentsViewModel._splitPaymentTransactionType = ARSalesType.SALESORDER;
                        if (Total != 0)
                        {
                            var isCOD = _CODTermNames == null ? false : _CODTermNames.Any() && _CODTermNames.Contains(this.SelectedTerms);


                            // In the two slots where the invoice version passes IsLBToInvoice and
                            // convertDocNum, this call passes true and an empty string.
                            await _splitPaymentsViewModel.LoadTheForm(Total, IsRecordEnabled, this._isCreditBtnSelected, docNum, currency, IsSplitPmtUsed, isCOD, "", false, true, "", false, false, false, false, false, decimal.Zero, ExchangeValue);

                            // A confirmed dialog marks the payment as split, as in the invoice
                            // version. A cancel clears _recordTag and returns false.
                            if (this.OpenSplitPayment() == true)
                            {
                                this.SelectedPayment = this.PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                                IsSplitPmtUsed = true;
                            }
                            else
                            {
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                    catch (Exception exc)
                    {
                        // A failure is shown to the user and blocks the save, as a cancel does.
                        ErrorDialog.ShowDialog(exc, false);
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }
            return true;
        }



        
        /// <summary>
        /// Lazy iterator that yields each mandatory field whose value is blank and whose matching
        /// selected-field slot is set. Nothing runs, including the combo list assignment, until the
        /// caller enumerates it. An empty or null mandatory list yields nothing.
        /// </summary>
        private IEnumerable<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            if (_mandatoryFields != null && _mandatoryFields.Count > 0)
            {
                foreach (var item in _mandatoryFields.Where(m => string.IsNullOrEmpty(m.ControlValue)))
                {
                    // The slot comes from the digits after "Field", so Field3 maps to slot index
                    // 2. A name that isn't a number from 0 to 255 makes Convert.ToByte throw.
                    var _index = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                    if (this.SelectedFieldDataList[_index - 1] != null)
                    {
                        // Only fields 1 to 11 get their dropdown items copied from FieldDataList
                        // before being yielded.
                        if (_index < 12)
                        {
                            item.ControlComboBoxItems = this.FieldDataList[_index - 1].ToList();
                        }
                        yield return item;
                    }
                }
            }
        }

        /// <summary>
        /// Applies the VAT number rule. A positive invoice at or above ARMinValueForVAT, and an AR
        /// account invoice or negative invoice at or below the negated minimum, need a VAT number
        /// when ARRequestVAT is on. For example, with a minimum of 1000, a credit total of -1500
        /// prompts and -500 does not.
        /// </summary>
        private bool CheckVATNumberBlank()
        {
            if ((_transactionType == Palladium.Common.Enums.ARSalesType.INVOICE) && (DefaultOptions.ARRequestVAT == true) && (Total >= DefaultOptions.ARMinValueForVAT) && string.IsNullOrEmpty(VATNoText))
            {
                // With ESD enabled for Mozambique, a blank VAT number is a hard stop with no
                // option to continue, and _recordTag is left as it is.
                if (DefaultOptions.IsESDEnabled
                    && DefaultOptions.ESDCountry == Palladium.Common.Enums.CountryTeleCodesEnum.MOZAMBIQUE.ToString())
                {
                    MessageBox.Show(ExceptionMessage.VATBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }

                // Otherwise the user may continue with a blank VAT number by answering Yes. Any
                // other answer stops the save.
                if (MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;

                }
            }
            else if ((_transactionType == Palladium.Common.Enums.ARSalesType.AR_ACCOUNT_INVOICE) || (_transactionType == Palladium.Common.Enums.ARSalesType.INVOICE && Total < 0))
            {
                if ((DefaultOptions.ARRequestVAT == true) && (Total <= DefaultOptions.ARMinValueForVAT * -1) && string.IsNullOrEmpty(VATNoText))
                {
                    // The ESD hard stop applies to credits the same way, again without clearing
                    // _recordTag.
                    if (DefaultOptions.IsESDEnabled
                                && DefaultOptions.ESDCountry == Palladium.Common.Enums.CountryTeleCodesEnum.MOZAMBIQUE.ToString())
                    {
                        MessageBox.Show(ExceptionMessage.VATBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }

                    if (MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// A reference that is null or only whitespace is treated as blank. RefReq 1 asks Yes/No,
        /// RefReq 2 always blocks, and any other value lets the save go on.
        /// </summary>
        private bool CheckReferenceNumberBlank()
        {
            if (Reference == null || Reference.Trim().Length == 0)
            {
                if (DefaultOptions.RefReq == 1)
                {
                    if (MessageBox.Show(ExceptionMessage.ReferenceBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (DefaultOptions.RefReq == 2)
                {
                    MessageBox.Show(ExceptionMessage.ReferenceBlankError, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// The credit note reason is checked only for credits, meaning the credit button is active
        /// or the total is negative. CNReasonReq 1 warns with Yes/No, 2 blocks, and other values
        /// allow the save.
        /// </summary>
        private bool CheckCreditNoteReason()
        {
            if (_isCreditBtnSelected == true || Total < 0)
            {
                if (SelectedCreditNote == null)
                {
                    if (DefaultOptions.CNReasonReq == 1)
                    {
                        if (MessageBox.Show(ExceptionMessage.CNBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            _recordTag = string.Empty;
                            return false;
                        }
                    }
                    else if (DefaultOptions.CNReasonReq == 2)
                    {
                        MessageBox.Show(ExceptionMessage.CNBlankError, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// A missing sales person is handled by SalesPersonReq: 1 asks Yes/No, 2 blocks, and any
        /// other value allows the save.
        /// </summary>
        private bool CheckSalesPerson()
        {
            if (SelectedSalesPerson == null)
            {
                if (DefaultOptions.SalesPersonReq == 1)
                {
                    if (MessageBox.Show(ExceptionMessage.SalesPersonBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (DefaultOptions.SalesPersonReq == 2)
                {
                    MessageBox.Show(ExceptionMessage.SalesPersonBlankError, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }
    }
}
