/*
 * Declares the delegates the receipts view model uses to ask its view to open or close forms and
 * pickers, and records a customer receipt. ReceiptRecord first refreshes the search and exchange
 * and deposit values and validates the entry. When a discount is matched, it builds a tax line for
 * the discount and can let the user adjust it in a tax line picker. It then totals the grid lines
 * in home currency, computing exchange variances for a foreign customer. Finally it packs
 * everything into a ReceiptsHelper for the receipts repository and locks the form once the record
 * succeeds.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using System.Collections.ObjectModel;
using System.Runtime.CompilerServices;
using Palladium.Common.Helpers;
using System.Windows;
using NorreLio.Palladium.Common.Tax;
using Palladium.Reports;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Palladium.Common;
using DevExpress.XtraPrinting;
using System.IdentityModel.Tokens;
using System.Web;
using Microsoft.IdentityModel.Protocols;
using System.Security.Cryptography.X509Certificates;
using DevExpress.CodeParser;
using System.Linq;
using DevExpress.Pdf.Native.BouncyCastle.Utilities;
using System.IO;
using System.Net.Http;
using Microsoft.Win32;
using DevExpress.DataProcessing;
using System.Diagnostics.Eventing.Reader;
using GalaSoft.MvvmLight.Views;
using System.Windows.Forms;
using System.Windows.Input.StylusPlugIns;
using System.Windows.Controls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class ReceiptsViewModel : BaseViewModel
    {
        #region DELEGATES
        /// <summary>    
        /// Delegate method to Close The Form
        /// </summary>    
        public delegate void DlgtCloseReceiptForm();

        /// <summary>    
        /// Delegate method to Close The Receipt Picker Form
        /// </summary>  
        /// <param name="isOk">Pressed OK true else false</param>
        public delegate void DlgtCloseReceiptPickerForm(bool isOk);
        /// <summary>    
        /// Delegate method to Index of Cell
        /// </summary>    
        public delegate void DlgtGetIndexOfCell();

        /// <summary>    
        /// Delegate method to Open The TaxLine Picker  
        /// </summary>  
        /// <param name="taxLinePickerViewModel">Tax Line Picker view model</param>
        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);

        /// <summary>    
        /// Delegate method to Open the Print Form to print document
        /// </summary>  
        public delegate bool DlgtPrintReport();


        /// <summary>    
        /// Delegate method to Print the report.
        /// </summary>    
        /// 
        public delegate void DlgtOpenActiveReportViewerJournal();

        /// <summary>    
        /// Delegate method to Print the report.
        /// </summary>  
        public delegate bool DlgtOpenActiveReportViewer();

        /// <summary>    
        /// Delegate method to Open The Customers Picker 
        /// </summary>  
        public delegate bool DlgtOpenCustomerPickerForm();

        /// <summary>    
        /// Delegate method to Open The Account Picker
        /// </summary>  
        public delegate bool DlgtOpenAccountPicker();

        /// <summary>    
        /// Delegate method to Open The recipents Picker form.
        /// </summary>   
        public delegate bool DlgtOpenReceiptsPickerForm();

        /// <summary>    
        /// Delegate method to Open The Reversal form
        /// </summary>  
        public delegate bool DlgtOpenReversalForm();

        /// <summary>    
        /// Delegate method to Open The Customers Picker
        /// </summary>  
        public delegate bool DlgtOpenCustPickerForm();

        /// <summary>    
        /// Delegate method to Open The Tax Line Picker Form   
        /// </summary>  
        public delegate bool DlgtOpenTaxLinePickerForm();

        /// <summary>    
        /// Delegate method to Close The Customers Picker Form    
        /// </summary>    
        /// <param name="isOk">true else false</param>
        public delegate void DlgtCloseCustPickerForm(bool isOk);

        /// <summary>    
        /// Delegate method to Open The Browser AR    
        /// </summary>  
        public delegate void DlgtOpenBrowserAR();

        /// <summary>
        /// Delegate that receives the customer's name as text and returns nothing.
        /// </summary>
        public delegate void DlgtOpenCRMUserProcessingForm(string customerName);

        /// <summary>    
        /// Delegate method to Open The Credit Request Form    
        /// </summary>  
        public delegate bool DlgtOpenCreditRequestForm();

        /// <summary>    
        /// Delegate method to Open The Tax Form Setup 
        /// </summary>
        public delegate void DlgtOpenFormsSetupForm();

        /// <summary>    
        /// Delegate method to Open The User Entered Form
        /// </summary>  
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        /// <summary>    
        /// Delegate method to Open The File Browser Form
        /// </summary>  
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);

        /// <summary>    
        /// Delegate method to Open The Attachment Form
        /// </summary>  
        public delegate bool DlgtOpenAttachementForm();
        #endregion
        /// <summary>
        /// Method to Record the Receipt
        /// </summary>
        public async void ReceiptRecord()
        {
            // Both currency flags default to false, so an empty customer or bank currency code is
            // treated as home currency.
            var isForeign = false;
            var bankIsForeign = false;
            // The search is cleared and re-run, and the exchange and deposit values are
            // recalculated, before any checks, so validation and the totals below read the state
            // these calls leave behind.
            DocumentSearch = string.Empty;
            SearchDocument();
            CustExchangeValueChanged();
            DepositValueChanged();
            try
            {
                // The customer is foreign only when its currency code is set, differs from the
                // home currency code, and multicurrency is enabled; with multicurrency off, a
                // differing code still counts as home.
                if (!string.IsNullOrEmpty(CustomerCurrencyCode))
                    isForeign = string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0 ||
                                !SystemVariables.PL_MulticurrencyEnabled
                        ? false
                        : true;

                // Unlike the customer flag, the bank flag ignores the multicurrency setting and
                // only compares the bank currency code with the home code.
                if (!string.IsNullOrEmpty(BankCurrencyCode))
                    bankIsForeign = string.Compare(BankCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

                // A failed validation ends the method quietly, and nothing is recorded or locked.
                if (!RecordValidation()) return;
            }
            catch (Exception ex)
            {
                // Errors raised while reading the flags or validating are shown, and the record
                // stops here.
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            try
            {
                // GetConnection is called before the sales tax code set is built, because that set
                // takes the connect field by reference.
                GetConnection();
                _taxCodes =
                    new clTaxCodes(
                        NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.PL_SALES_TAX,
                        ref connect);
                string customerTaxCode = string.Empty;
                clTaxLine taxline = null;
                // A discount tax adjustment is built only when a discount is matched and sales tax
                // codes are set up; otherwise taxline stays null and the customer tax code stays
                // empty when they are handed to the helper.
                if (DiscMatched != 0 && !_taxCodes.TaxNotSetup)
                {
                    customerTaxCode = await _receiptsDB.GetTaxCode(CustNumber);
                    // An empty but non-null tax code is reported as customer not found, so the
                    // null check below is the only path to the missing-tax-code error.
                    if (customerTaxCode != null && customerTaxCode.Length == 0)
                        throw new InvalidUserOperationException(ExceptionMessage.CustNotFound);

                    if (string.IsNullOrEmpty(customerTaxCode))
                        throw new InvalidUserOperationException(ExceptionMessage
                            .CustomerTaxCodeException);

                    // Every exemption name returned for the customer is added to this set; an
                    // empty result leaves it empty.
                    clTaxExemptions oExemptions = new clTaxExemptions();
                    var taxNameData = await _commonAccessDB.GetTaxName(CustNumber);
                    var taxName = new ObservableCollection<string>(taxNameData);
                    if (taxName != null && taxName.Count > 0)
                    {
                        foreach (var item in taxName)
                        {
                            oExemptions.Add(item);
                        }
                    }

                    // The same exemption set is passed for both exemption arguments of the tax
                    // line.
                    taxline = new clTaxLine(ref _taxCodes, ref oExemptions, ref oExemptions);
                    taxline.InputTaxCode = !string.IsNullOrEmpty(customerTaxCode)
                        ? customerTaxCode
                        : string.Empty;
                    // The tax line is driven by the negated discount, so a matched discount of 10
                    // becomes an input line amount of -10.
                    taxline.InputLineAmount = (DiscMatched * -1);
                    // Each non-null detail line is marked as included before any picker or VAT
                    // override can change that.
                    for (int i = 0; i < taxline.Count; i++)
                    {
                        if (taxline.get_DetailLine(i) != null)
                            taxline.get_DetailLine(i).Included = true;
                    }

                    // The picker is built and shown only when the view has subscribed; with no
                    // subscriber, the tax line is recorded as computed, and the sign checks below
                    // are skipped.
                    if (EventOpenTaxLinePickerForm != null)
                    {
                        taxLinePickerViewModel = new TaxLinePickerViewModel();
                        taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                        // HP customers get a different picker title; the rest of the picker setup
                        // is shared.
                        if (_isHPCustomer)
                        {
                            taxLinePickerViewModel.TaxLinePickerTitle =
                                "Tax Adjustment on HP Discounts...";
                        }
                        else
                        {
                            taxLinePickerViewModel.TaxLinePickerTitle = "Tax Adjustment on Discounts...";
                        }

                        if (taxline != null && taxline.Count > 0)
                        {
                            for (int i = 0; i < taxline.Count; i++)
                            {
                                string vatDescription = string.Empty;
                                TaxLineEntity entity = new TaxLineEntity();
                                entity.TaxAuthorities = taxline.get_DetailLine(i).DefinitionName;
                                // The VAT description is looked up only for HP customers and is
                                // fetched again for each detail line; for other customers it stays
                                // empty, so the overrides below are skipped.
                                if (_isHPCustomer)
                                    vatDescription = await _receiptsDB.GetVatDescription(CustNumber);
                                // A status outside these three values leaves entity.Status unset.
                                switch (taxline.get_DetailLine(i).Status)
                                {
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_TAXABLE
                                        : entity.Status = "Taxable"; break;
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_NOT_TAXABLE
                                        : entity.Status = "Non Taxable"; break;
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_TAX_EXEMPTED
                                        : entity.Status = "Exempt"; break;
                                }

                                // The overrides change both the picker row and the underlying
                                // detail line, so the recorded tax follows the customer's VAT
                                // description.
                                if (!string.IsNullOrEmpty(vatDescription))
                                {
                                    // "VAT Exempt" forces the line to exempted, removes it from
                                    // the included tax, and flags the item, not the source, as
                                    // exempt.
                                    if (vatDescription == "VAT Exempt")
                                    {
                                        entity.Status = "Exempt";
                                        taxline.get_DetailLine(i).Status =
                                            NorreLio.Palladium.Common.Tax.modTxFunctions
                                                .PL_TaxStatus.PL_TAX_EXEMPTED;
                                        taxline.get_DetailLine(i).Included = false;
                                        taxline.get_DetailLine(i).ItemIsExempt = true;
                                        taxline.get_DetailLine(i).SourceIsExempt = false;
                                    }

                                    // "Zero Rated VAT" forces the line to not taxable and
                                    // excluded, and flags the source, not the item, as exempt; any
                                    // other description keeps the computed status.
                                    if (vatDescription == "Zero Rated VAT")
                                    {
                                        entity.Status = "Non Taxable";
                                        taxline.get_DetailLine(i).Status =
                                            NorreLio.Palladium.Common.Tax.modTxFunctions
                                                .PL_TaxStatus.PL_NOT_TAXABLE;
                                        taxline.get_DetailLine(i).Included = false;
                                        taxline.get_DetailLine(i).ItemIsExempt = false;
                                        taxline.get_DetailLine(i).SourceIsExempt = true;
                                    }
                                }

                                // The row is filled from the detail line after the overrides, so
                                // the picker shows the adjusted inclusion, exemption flags and tax
                                // amount.
                                entity.Rate = taxline.get_DetailLine(i).Rate;
                                entity.IsIncluded = taxline.get_DetailLine(i).Included;
                                entity.IsItemExempt = taxline.get_DetailLine(i).ItemIsExempt;
                                entity.IsSourceExempt = taxline.get_DetailLine(i).SourceIsExempt;
                                entity.TaxAmount = taxline.get_DetailLine(i).ReturnTaxAmount();
                                taxLinePickerViewModel.TaxLineList.Add(entity);
                                entity = null;
                            }
                        }

                        // If the picker returns false, the method returns before recording, and
                        // the form is not locked.
                        if (!EventOpenTaxLinePickerForm()) return;
                        // Whatever amounts the user left in the picker are written back by
                        // position into each detail line as entered tax. A cancelled picker ends
                        // the record before any amounts are copied back.
                        if (taxline != null && taxline.Count > 0)
                        {
                            for (int i = 0; i < taxline.Count; i++)
                            {
                                taxline.get_DetailLine(i).EnterTaxAmount =
                                    taxLinePickerViewModel.TaxLineList.ElementAt(i).TaxAmount;
                            }
                        }

                        // A positive subtotal must not end in a negative total after the user's
                        // tax amounts are applied.
                        if ((taxline.ReturnSubTotal() > 0 && taxline.ReturnTotal() < 0))
                        {
                            throw new InvalidUserOperationException(
                                ExceptionMessage.TaxCodeCheckOnTotalNegative);
                        }

                        // The mirror case: a subtotal of -10 with a total of 5 is rejected here.
                        if ((taxline.ReturnSubTotal() < 0 && taxline.ReturnTotal() > 0))
                        {
                            throw new InvalidUserOperationException(
                                ExceptionMessage.TaxCodeCheckOnTotalPositive);
                        }
                    }
                }

                // The plain totals are in home currency and the F totals in foreign currency; all
                // start at zero, and a total whose branch does not run stays zero when it is
                // passed to the helper.
                decimal TotalDeposits = 0;
                decimal TotalARAmount = 0;
                decimal TotalDepositsF = 0;
                decimal TotalARAmountF = 0;
                decimal TotalVariance = 0;
                decimal TotalBankAmount = 0;
                decimal TotalBankAmountF = 0;
                decimal TotalBankVariance = 0;
                // The bank amount is held as a home or a foreign amount depending on the bank
                // currency, never both.
                if (!bankIsForeign)
                {
                    TotalBankAmount = BankAmount;
                }
                else
                {
                    TotalBankAmountF = BankAmount;
                    // The bank variance is set only for a foreign bank paired with a home-currency
                    // customer; for example, a receipt of 1000 with a bank amount of 900 at a bank
                    // rate of 1.1 gives 1000 - 990 = 10.
                    if (!isForeign)
                        TotalBankVariance = (CustReceiptAmt) - (TotalBankAmountF * BankExchangeValue);
                }

                // For a home-currency customer, receipt amounts are summed as they stand, and no
                // per-line home amounts or variances are set.
                if (!isForeign)
                {
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        foreach (var entity in CustomersListBinding)
                        {
                            // TransType 2 lines are summed as deposits; every other type counts
                            // toward the receivables total.
                            if (entity.TransType == 2)
                            {
                                TotalDeposits += entity.ReceiptAmount;
                            }
                            else
                            {
                                TotalARAmount += entity.ReceiptAmount;
                            }
                        }
                    }
                }
                else
                {
                    // For a foreign customer, this first pass sums the foreign-currency amounts
                    // into the F totals.
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        foreach (var entity in CustomersListBinding)
                        {
                            if (entity.TransType == 2)
                            {
                                TotalDepositsF += entity.ReceiptAmount;
                            }
                            else
                            {
                                TotalARAmountF += entity.ReceiptAmount;
                            }
                        }
                    }

                    // This second pass converts each foreign line to home currency, fills its
                    // actual home or prepay amount and variance, and adds to the home totals.
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        foreach (var entity in CustomersListBinding)
                        {
                            decimal receiptHomeAmount = 0;
                            // Lines where the receipt plus the discount is zero are skipped and
                            // keep whatever actual amounts and variance they already had.
                            if ((entity.ReceiptAmount + entity.DiscTaken) == 0)
                                continue;
                            var DueAmountIncl = entity.DueAmountIncl;
                            decimal dueHomeAmount = 0;
                            // For a deposit, the home due amount is flipped when its sign opposes
                            // the receipt; a receipt plus discount of 100 against a DueAmtHome of
                            // -95 uses 95.
                            if (entity.TransType == 2)
                            {
                                dueHomeAmount = ((entity.ReceiptAmount + entity.DiscTaken) > 0 &&
                                                 entity.DueAmtHome < 0) ||
                                                ((entity.ReceiptAmount + entity.DiscTaken) < 0 &&
                                                 entity.DueAmtHome > 0)
                                    ? entity.DueAmtHome * -1
                                    : entity.DueAmtHome;
                            }
                            else
                            {
                                dueHomeAmount = entity.DueAmtHome;
                            }

                            // The receipt plus discount is converted at the local customer rate
                            // and rounded to cents; for example, 100 at a rate of 1.2345 gives
                            // 123.45.
                            receiptHomeAmount = ((entity.ReceiptAmount + entity.DiscTaken)) *
                                                _custExchangeLocal;
                            receiptHomeAmount = Math.Round(receiptHomeAmount, 2);
                            // The variance is due minus received in home currency: a home due of
                            // 120.00 against 123.45 gives -3.45.
                            decimal variance = (dueHomeAmount - receiptHomeAmount);
                            // A line paid exactly to its inclusive due amount posts the home due
                            // amount, so any rate difference lands in the variance; the line's
                            // Variance is written only when it is non-zero.
                            if ((entity.ReceiptAmount + entity.DiscTaken) == DueAmountIncl)
                            {
                                TotalVariance += variance;
                                if (variance == 0)
                                {
                                    if (entity.TransType == 2)
                                    {
                                        entity.ActPrepayAmt = dueHomeAmount;
                                        TotalDeposits += dueHomeAmount;
                                    }
                                    else
                                    {
                                        entity.ActHomeAmt = dueHomeAmount;
                                        TotalARAmount += dueHomeAmount;
                                    }
                                }
                                else
                                {
                                    if (entity.TransType == 2)
                                    {
                                        entity.ActPrepayAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalDeposits += dueHomeAmount;
                                    }
                                    else
                                    {
                                        entity.ActHomeAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalARAmount += dueHomeAmount;
                                    }
                                }
                            }
                            else if (DueAmountIncl > 0)
                            {
                                // For a positive due amount, a non-deposit line may not be
                                // overpaid, and a deposit line may not be paid below its due
                                // amount.
                                if ((entity.ReceiptAmount + entity.DiscTaken) > DueAmountIncl &&
                                    entity.TransType != 2)
                                {
                                    throw new InvalidUserOperationException(
                                        ExceptionMessage.ReceiptAmountAndTotalgreaterException);
                                }

                                if ((entity.ReceiptAmount + entity.DiscTaken) < DueAmountIncl &&
                                    entity.TransType == 2)
                                {
                                    throw new InvalidUserOperationException(
                                        ExceptionMessage.ReceiptAmountAndDepositgreaterException);
                                }

                                // A deposit posts the converted receipt when that covers the home
                                // due; otherwise it posts the home due and adds the variance to
                                // the line and the total.
                                if (entity.TransType == 2)
                                {
                                    if (dueHomeAmount <= receiptHomeAmount)
                                    {
                                        entity.ActPrepayAmt = receiptHomeAmount;
                                        TotalDeposits += receiptHomeAmount;
                                    }
                                    else
                                    {
                                        TotalVariance += variance;
                                        entity.ActPrepayAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalDeposits += dueHomeAmount;
                                    }
                                }
                                else
                                {
                                    // A receivable line paid partially in home terms posts the
                                    // converted receipt; when the conversion exceeds the home due,
                                    // the line posts the due amount and keeps the variance.
                                    if (dueHomeAmount >= receiptHomeAmount)
                                    {
                                        entity.ActHomeAmt = receiptHomeAmount;
                                        TotalARAmount += receiptHomeAmount;
                                    }
                                    else
                                    {
                                        entity.ActHomeAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalARAmount += dueHomeAmount;
                                    }
                                }
                            }
                            else
                            {
                                // Negative due amounts use the mirrored rules: a non-deposit line
                                // may not go below its due amount, and a deposit line may not go
                                // above it.
                                if ((entity.ReceiptAmount + entity.DiscTaken) < DueAmountIncl &&
                                    entity.TransType != 2)
                                {
                                    throw new InvalidUserOperationException(
                                        ExceptionMessage.ReceiptAmountAndTotallessException);
                                }

                                if ((entity.ReceiptAmount + entity.DiscTaken) > DueAmountIncl &&
                                    entity.TransType == 2)
                                {
                                    throw new InvalidUserOperationException(
                                        ExceptionMessage.ReceiptAmountAndDepositlessException);
                                }

                                // The comparisons are reversed because the amounts are negative; a
                                // deposit posts the converted receipt while that receipt is no
                                // lower than the home due.
                                if (entity.TransType == 2)
                                {
                                    if (dueHomeAmount >= receiptHomeAmount)
                                    {
                                        entity.ActPrepayAmt = receiptHomeAmount;
                                        TotalDeposits += receiptHomeAmount;
                                    }
                                    else
                                    {
                                        TotalVariance += variance;
                                        entity.ActPrepayAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalDeposits += dueHomeAmount;
                                    }
                                }
                                else
                                {
                                    // A negative receivable line posts the converted receipt while
                                    // it is no lower than the home due; otherwise it posts the due
                                    // amount and stores the variance.
                                    if (dueHomeAmount <= receiptHomeAmount)
                                    {
                                        entity.ActHomeAmt = receiptHomeAmount;
                                        TotalARAmount += receiptHomeAmount;
                                    }
                                    else
                                    {
                                        entity.ActHomeAmt = dueHomeAmount;
                                        entity.Variance = variance;
                                        TotalARAmount += dueHomeAmount;
                                    }
                                }
                            }
                        }
                    }
                }

                // The next receipt number is one past the value read, so 41 becomes 42; SourceDoc
                // is formatted from it and the user's receipt number setting.
                long number = await _receiptsDB.GetRCNumber();
                NextRCNumber = ++number;
                SourceDoc = CommonFunctions.GetNextDocNumberReceipt((int)0,
                    NextRCNumber, CommonProperties.PL_oCurrentUser.RCNumber);
                decimal homeAmount = 0;
                if (!bankIsForeign)
                {
                    homeAmount = BankAmount;
                }
                else
                {
                    homeAmount = (BankAmount * BankExchangeValue);
                }

                // The helper carries all form state and the computed totals to the repository in
                // one object, so every value used by the record must be set before ReceiptRecord
                // is called on the repository.
                receiptsHelper = new ReceiptsHelper();
                receiptsHelper.CustNumber = CustNumber;
                receiptsHelper.CustName = CustName;
                receiptsHelper.DocumentDate = DocumentDate;
                receiptsHelper.PL_oCurrentUser = CommonProperties.PL_oCurrentUser.UserName;
                receiptsHelper.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                receiptsHelper.CustomerCurrencyCode = CustomerCurrencyCode;
                receiptsHelper.CustExchangeRate = CustExchange;
                receiptsHelper.PL_CustTransDTType = 1;
                receiptsHelper.SourceDoc = SourceDoc;
                receiptsHelper.Account = mSysFunctions.GetAccountNumber(Account);
                receiptsHelper.Total = Total;
                // An empty or missing tender list gives -1; IndexOf also gives -1 when the
                // selected item is not in the list.
                receiptsHelper.PaidByIndex = (TenderTypesList != null && TenderTypesList.Count > 0
                    ? TenderTypesList.IndexOf(SelectedTenderType)
                    : -1);
                receiptsHelper.WTTaxCodeIndex = (WTTaxCodeItems != null && WTTaxCodeItems.Count > 0
                    ? WTTaxCodeItems.IndexOf(SelectedTaxCode)
                    : -1);
                receiptsHelper.WTTaxCodeHiddenItems = new ObservableCollection<string>(WTTaxCodeHiddenItems);
                receiptsHelper.DeptAccount = Convert.ToString(mSysFunctions.GetDepartmentNumber(Account));
                receiptsHelper.IsForeign = isForeign;
                receiptsHelper.BankIsForiegn = bankIsForeign;
                receiptsHelper.BankExchange = BankExchangeValue;
                receiptsHelper.BankCurrency = BankCurrencyCode;
                receiptsHelper.BankAmount = BankAmount;
                receiptsHelper.SelectedWTTaxCode = SelectedTaxCode;
                receiptsHelper.WithholdTaxAmt = WithholdTaxAmt;
                receiptsHelper.Deposit = DepositValue;
                receiptsHelper.Comment = Comment;
                receiptsHelper.PL_CustTransType = Convert.ToString(mEnums.PL_CustTransType.PL_CASH_RECEIPT);
                receiptsHelper.PL_TaxModule = 5;
                receiptsHelper.PL_TaxType = 1;
                receiptsHelper.DefCodeByCustomer = customerTaxCode;
                receiptsHelper.clTaxLine = _clTaxLine;
                receiptsHelper.taxline = taxline;
                receiptsHelper.CurrentYearBegan = mSysVariables.dteCurrentYearBegan;
                receiptsHelper.NextRCNumber = NextRCNumber;
                receiptsHelper.TotalDeposits = TotalDeposits;
                receiptsHelper.TotalARAmount = TotalARAmount;
                receiptsHelper.TotalDepositsF = TotalDepositsF;
                receiptsHelper.TotalARAmountF = TotalARAmountF;
                receiptsHelper.TotalVariance = TotalVariance;
                receiptsHelper.TotalBankAmount = TotalBankAmount;
                receiptsHelper.TotalBankAmountF = TotalBankAmountF;
                receiptsHelper.TotalBankVariance = TotalBankVariance;
                // The grid lines are passed in a new collection, but the line objects, including
                // the home amounts and variances set above, are the same instances.
                receiptsHelper.ReceiptGridData =
                    new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBinding);
                receiptsHelper.taxline = taxline;
                receiptsHelper.oTaxCodes = _taxCodes;
                receiptsHelper.DiscMatched = DiscMatched;
                receiptsHelper.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
                receiptsHelper.WithholdTax = WithholdTax;
                receiptsHelper.SelectedTenderType = SelectedTenderType;
                receiptsHelper.RCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                receiptsHelper.CustExchangeLocal = _custExchangeLocal;
                receiptsHelper.FromPOS = _fromPOS;
                receiptsHelper.POSDrawerSessionID = _pOSDrawerSessionID;
                receiptsHelper.CustomerNamePOS = CustomerName;
                receiptsHelper.CustomerDataList = new ObservableCollection<string>(CustomerDataList);
                receiptsHelper.TempGuid = _tempGuid;


                // A single tender entry for the whole total under the selected tender type is
                // turned into a payment request list keyed by SourceDoc and stored on the helper.
                var splitTender = new SplitPaymentsViewModel(false);
                var tenderTypeEntry = new TenderTypesEntity();
                tenderTypeEntry.Name = SelectedTenderType;
                tenderTypeEntry.MethodAmount = Total;
                if (splitTender != null)
                    receiptsHelper.FEFTPaymentList = splitTender.PrepairFEFTServiceRequest(
                        new ObservableCollection<TenderTypesEntity>()
                        {
                            tenderTypeEntry
                        }, SourceDoc, false);

                // The recorded receipt returns the final source document and payment id, which
                // replace the values held by the form.
                var recordedReceipt = await _receiptsDB.ReceiptRecord(receiptsHelper);

                // SourceDoc is overwritten here, so the number computed earlier is only the one
                // proposed to the repository.
                SourceDoc = recordedReceipt.SourceDoc;
                _payIDLoaded = recordedReceipt.CustPayID;
                // The temp GUID is read back from the helper after the call, so any value the
                // record call stored there is kept for later attachment use.
                _tempGuid = receiptsHelper.TempGuid;
            }
            catch (Exception ex)
            {
                // Messages starting with "Currency exchange rate out" are shown as a plain warning
                // box; every other error goes through the error dialog.
                if (ex.Message.StartsWith("Currency exchange rate out", StringComparison.Ordinal))
                    System.Windows.Forms.MessageBox.Show(ex.Message, "Invalid User Operation",
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Exclamation);
                else
                    ErrorDialog.ShowDialog(ex, false);
                // Any failure returns here, so the form is locked and refreshed only after a
                // successful record.
                return;
            }

            // The form is locked only after the repository call succeeds.
            LockDownAfterRecord();
            // For HP customers, the due value is recalculated after recording.
            if (_isHPCustomer) DueValue = HPGetAmountDue();

            // The form is refreshed after recording only when VPN mode is on.
            if (mSysVariables.PL_VPNModeOn)
                RefreshForm();
        }
    }
}
