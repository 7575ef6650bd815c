/*
 * Declares the delegate types for opening and closing forms and printing, and records a
 * point-of-sale receipt. RecordPOSReceipt works out whether the customer and bank currencies are
 * foreign and validates the form. When a discount was matched and tax codes are set up, it builds
 * a tax line on the negated discount, which the user may adjust in a tax line picker. It then
 * totals the receipt lines into home and foreign deposit, receivable, bank and variance amounts,
 * assigns the next receipt number and source document, and packs all of this with the form's state
 * into a ReceiptsHelper that the receipts repository records. On success it keeps the returned
 * number, document and payment id and locks the form; on any caught failure it shows a dialog and
 * returns before the lock-down.
 */
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Views;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.BusinessService;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using Windows = System.Windows;
using mEnum = NorreLio.Palladium.Common.Settings.mEnums;
using MessageBox = Palladium.CustomControls.CustomMessageBoxPOS;
using PallException = Palladium.Common.Helpers.InvalidUserOperationException;
using PopupEditEvents = DevExpress.Xpf.Grid.EditFormShowingEventArgs;
using AutoNum = Palladium.Common.Helpers.CommonFunctions;
using mSys = NorreLio.Palladium.Common.Settings.mSysFunctions;
using mSysVars = NorreLio.Palladium.Common.Settings.mSysVariables;

/// <summary>
/// The point of sale view model.
/// </summary>
namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// POSReceiptsViewModel does the Receipts functionality.
    /// </summary>
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        /// <summary>
        /// OpenFileBrowserForm DlgtOpenFileBrowserForm delegate
        /// variable of type OpenFileBrowserForm,
        /// declaration of the event, the event is purely synchronous.
        /// its an observer pattern.
        /// </summary>
        /// <param name="transType">FileBrowserTransactionTypes enum</param>
        /// <param name="tempGuid">string param</param>
        public delegate void DlgtOpenFileBrowserForm( FileBrowserTransactionTypes transType, string tempGuid );

        /// <summary>
        /// OpenUserEnteredForm DlgtOpenUserEnteredForm delegate
        /// variable of type OpenUserEnteredForm,
        /// declaration of the event, the event is purely synchronous.
        /// its an observer pattern.
        /// </summary>
        /// <param name="user">string param</param>
        /// <param name="entryDate">DateTime param</param>
        public delegate void DlgtOpenUserEnteredForm( string user, DateTime entryDate );

        /// <summary>
        /// DlgtOpenAccountPicker Delegate
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenAccountPicker();

        /// <summary>
        /// DlgtOpenAttachementForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenAttachementForm();

        /// <summary>
        /// DlgtOpenAuthorization Delegate.
        /// </summary>
        /// <param name="authorizationViewModel">authorization view model.</param>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenAuthorization( AuthorizationViewModel authorizationViewModel );

        /// <summary>
        /// DlgtOpenBrowserAR Delegate.
        /// </summary>
        public delegate void DlgtOpenBrowserAR();

        /// <summary>
        /// DlgtOpenCreditRequestForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenCreditRequestForm();

        /// <summary>
        /// DlgtOpenCRMUserProccessingForm Delegate.
        /// </summary>
        /// <param name="customerName">customer name.</param>
        public delegate void DlgtOpenCRMUserProcessingForm( string customerName );

        /// <summary>
        /// DlgtOpenCustomerPickerForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenCustomerPickerForm();

        /// <summary>
        /// DlgtOpenFormsSetupForm Delegate.
        /// </summary>
        public delegate void DlgtOpenFormsSetupForm();

        /// <summary>
        /// DlgtOpenReversalForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenReversalForm();

        /// <summary>
        /// DlgtOpenSplitPaymentForm Delegate.
        /// </summary>
        /// <param name="splitPaymentsViewModel">split payments view model.</param>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenSplitPaymentForm(
            SplitPaymentsViewModel splitPaymentsViewModel );

        /// <summary>
        /// DlgtOpenTaxLinePicker Delegate.
        /// </summary>
        /// <param name="taxLinePickerViewModel">tax line picker view model.</param>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenTaxLinePicker( TaxLinePickerViewModel taxLinePickerViewModel );

        /// <summary>
        /// DlgtOpenReceiptsPickerForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenReceiptsPickerForm();

        /// <summary>
        /// DlgtOpenCustPickerForm Delegate
        /// </summary>
        public delegate bool DlgtOpenCustPickerForm();

        /// <summary>
        /// DlgtOpenTaxLinePickerForm Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenTaxLinePickerForm();

        /// <summary>
        /// DlgtOpenActiveReportViewer Delegate.
        /// </summary>
        /// <returns>true or false</returns>
        public delegate bool DlgtOpenActiveReportViewer();

        /// <summary>
        /// DlgtOpenActiveReportViewerJournal Delegate.
        /// </summary>
        public delegate void DlgtOpenActiveReportViewerJournal();

        /// <summary>
        /// DlgtCloseReceiptForm Delegate.
        /// </summary>
        public delegate void DlgtCloseReceiptForm();

        /// <summary>
        /// DlgtCloseReceiptPickerForm Delegate.
        /// </summary>
        /// <param name="isOk">ok button click true or false</param>
        public delegate void DlgtCloseReceiptPickerForm(bool isOk);

        /// <summary>
        /// DlgtPrintReport Delegate
        /// </summary>
        public delegate bool DlgtPrintReport();

        /// <summary>
        /// DlgtGetIndexOfCell Delegate
        /// </summary>
        public delegate void DlgtGetIndexOfCell();

        /// <summary>
        /// DlgtEventRePrintReceipt Delegate
        /// </summary>
        public delegate bool DlgtEventRePrintReceipt(string printType);

        /// <summary>
        /// Records the point of sale receipt.
        /// </summary>
        private async void RecordPOSReceipt()
        {
            // Both flags start false, so an empty customer or bank currency code counts as home
            // currency for the rest of the method.
            bool isForeign = false;
            bool bankIsForeign = false;
            // These two updates run before the first try block, so an exception from them is not
            // caught by either of the error dialogs below.
            CustExchangeValueChanged();
            DepositValueChanged();
            try
            {
                // The customer is foreign only if the code differs from the home code and
                // multicurrency is enabled. Example: customer EUR with home USD gives true, but
                // the same codes with multicurrency off give false.
                if (!(string.IsNullOrEmpty(CustomerCurrencyCode)))
                {
                    isForeign = !(String.Compare(CustomerCurrencyCode,
                                                 SystemVariables.PL_HomeCurrencyCode) == 0 ||
                                  SystemVariables.PL_MulticurrencyEnabled != true);
                }
                // Unlike the customer test, the bank test ignores the multicurrency setting and
                // only compares the bank code with the home currency code.
                if (!(string.IsNullOrEmpty(BankCurrencyCode)))
                    bankIsForeign = (String.Compare(BankCurrencyCode,
                                                    SystemVariables.PL_HomeCurrencyCode) != 0);
                // A failed validation ends the record quietly here, before any connection is
                // opened or tax work is done.
                if (!(RecordValidation()))
                    return;
            }
            catch (Exception ex)
            {
                // Passing true to ErrorDialog matches the second handler, and the return keeps an
                // exception thrown during the currency checks from reaching the recording steps.
                ErrorDialog.ShowDialog(ex, true);
                return;
            }

            try
            {
                // The connection must be opened first because clTaxCodes takes connect by
                // reference in the next statement.
                GetConnection();
                _taxCodes =
                    new clTaxCodes(modTxFunctions.PL_TaxType.PL_TXTYPE_CASH,
                                   ref connect);
                // defCodeByCustomer and taxLine keep their empty and null values when no discount
                // adjustment is needed, and are passed to the helper in that state.
                string defCodeByCustomer = String.Empty;
                clTaxLine taxLine = null;
                // Tax on discounts is only adjusted when some discount was matched and tax codes
                // are set up; otherwise no tax line is built and no picker is shown.
                if (DiscMatched != decimal.Zero &&
                    _taxCodes.TaxNotSetup == false)
                {
                    defCodeByCustomer = await _receiptsDB.GetTaxCode(CustNumber);
                    // The repository result is read two ways: an empty string means the customer
                    // was not found, while null means the customer has no tax code, and each gets
                    // its own exception.
                    if ((defCodeByCustomer != null && defCodeByCustomer.Length == 0))
                        throw new PallException(ExceptionMessage.CustNotFound);
                    if (String.IsNullOrEmpty(defCodeByCustomer))
                        throw new PallException(ExceptionMessage.CustomerTaxCodeException);
                    clTaxExemptions taxExemptions = new clTaxExemptions();
                    // Each tax name returned for the customer becomes an exemption on the tax line
                    // built below; an empty list leaves the exemptions empty.
                    ObservableCollection<string> taxNames =
                        new ObservableCollection<string>(await _commonAccessDB.GetTaxName(CustNumber));
                    if ((taxNames != null && taxNames.Count > 0))
                    {
                        foreach (string taxName in taxNames)
                        {
                            taxExemptions.Add(taxName);
                        }
                    }
                    taxLine = new clTaxLine(ref _taxCodes, ref taxExemptions,
                                            ref taxExemptions);
                    taxLine.InputTaxCode = (!(String.IsNullOrEmpty(defCodeByCustomer))
                                                ? defCodeByCustomer
                                                : string.Empty);
                    // The discount is entered as a negative line amount, so DiscMatched 10 gives
                    // an input amount of -10 and a negative subtotal.
                    taxLine.InputLineAmount = DiscMatched * Decimal.MinusOne;
                    // Every non-null detail line starts out included; the VAT description rules
                    // below may exclude lines again before the picker opens.
                    for (int lineIndex = 0; lineIndex < taxLine.Count; lineIndex++)
                    {
                        if (taxLine.get_DetailLine(lineIndex) != null)
                            taxLine.get_DetailLine(lineIndex).Included = true;
                    }
                    // The picker is only built and shown when a handler is attached. Without one,
                    // the tax line keeps its computed amounts with all lines included, and the
                    // sign checks further down are skipped.
                    if (EventOpenTaxLinePickerForm != null)
                    {
                        taxLinePickerViewModel = new TaxLinePickerViewModel();
                        taxLinePickerViewModel.TaxLineList =
                            new ObservableCollection<TaxLineEntity>();
                        // Only the window title depends on _isHPCustomer; the list contents are
                        // built the same way for both titles.
                        if (_isHPCustomer)
                            taxLinePickerViewModel.TaxLinePickerTitle =
                                "Tax Adjustment on HP Discounts...";
                        else
                            taxLinePickerViewModel.TaxLinePickerTitle =
                                "Tax Adjustment on Discounts...";
                        if ((taxLine != null && taxLine.Count > 0))
                        {
                            for (int lineIndex = 0; lineIndex < taxLine.Count; lineIndex++)
                            {
                                // vatDescription is reset for each line and only fetched for
                                // _isHPCustomer, so for other customers the override block below
                                // never runs.
                                string vatDescription = String.Empty;
                                TaxLineEntity taxLineEntity = new TaxLineEntity();
                                taxLineEntity.TaxAuthorities =
                                    taxLine.get_DetailLine(lineIndex).DefinitionName;
                                if ((_isHPCustomer == true))
                                    vatDescription =
                                        await _receiptsDB.GetVatDescription(CustNumber);
                                modTxFunctions.PL_TaxStatus taxStatus =
                                    taxLine.get_DetailLine(lineIndex).Status;
                                // Statuses other than the three listed leave the entity's Status
                                // at its default value.
                                switch (taxStatus)
                                {
                                    case modTxFunctions.PL_TaxStatus.TS_STD_TAX_CODE:
                                        taxLineEntity.Status = "Taxable";
                                        break;
                                    case modTxFunctions.PL_TaxStatus.TS_NON_TAXABLE:
                                        taxLineEntity.Status = "Non Taxable";
                                        break;
                                    case modTxFunctions.PL_TaxStatus.TS_EXEMPT:
                                        taxLineEntity.Status = "Exempt";
                                        break;
                                }
                                // A VAT description overrides the computed status on both the
                                // picker row and the detail line. "VAT Exempt" makes the line
                                // exempt as an item exempt, "Zero Rated VAT" makes it non-taxable
                                // as a source exempt, and either one excludes the line. Any other
                                // description changes nothing.
                                if ((!(String.IsNullOrEmpty(vatDescription))))
                                {
                                    if (vatDescription == "VAT Exempt")
                                    {
                                        taxLineEntity.Status = "Exempt";
                                        taxLine.get_DetailLine(lineIndex).Status =
                                            modTxFunctions.PL_TaxStatus.TS_EXEMPT;
                                        taxLine.get_DetailLine(lineIndex).Included = false;
                                        taxLine.get_DetailLine(lineIndex).ItemIsExempt =
                                            true;
                                        taxLine.get_DetailLine(lineIndex).SourceIsExempt =
                                            false;
                                    }
                                    else if (vatDescription == "Zero Rated VAT")
                                    {
                                        taxLineEntity.Status = "Non Taxable";
                                        taxLine.get_DetailLine(lineIndex).Status =
                                            modTxFunctions.PL_TaxStatus.TS_NON_TAXABLE;
                                        taxLine.get_DetailLine(lineIndex).Included = false;
                                        taxLine.get_DetailLine(lineIndex).ItemIsExempt =
                                            false;
                                        taxLine.get_DetailLine(lineIndex).SourceIsExempt =
                                            true;
                                    }
                                }
                                // These values are read after the override, so the picker shows
                                // the adjusted rate, inclusion, exemption flags and tax amount
                                // rather than the original computed ones.
                                taxLineEntity.Rate =
                                    taxLine.get_DetailLine(lineIndex).Rate;
                                taxLineEntity.IsIncluded =
                                    taxLine.get_DetailLine(lineIndex).Included;
                                taxLineEntity.IsItemExempt =
                                    taxLine.get_DetailLine(lineIndex).ItemIsExempt;
                                taxLineEntity.IsSourceExempt =
                                    taxLine.get_DetailLine(lineIndex).SourceIsExempt;
                                taxLineEntity.TaxAmount =
                                    taxLine.get_DetailLine(lineIndex).ReturnTaxAmount();
                                taxLinePickerViewModel.TaxLineList.Add(taxLineEntity);
                            }
                        }
                        // The picker lets the user change tax amounts; when it returns, each
                        // edited amount is copied back to the detail line at the same position, so
                        // the picker list has to keep the order and count of the tax line. A
                        // cancelled picker ends the record before any amounts are copied back.
                        if (!EventOpenTaxLinePickerForm()) return;
                        if ((taxLine != null && taxLine.Count > 0))
                        {
                            for (int lineIndex = 0; lineIndex < taxLine.Count; lineIndex++)
                            {
                                taxLine.get_DetailLine(lineIndex).EnterTaxAmount =
                                    Enumerable.ElementAt<TaxLineEntity>(taxLinePickerViewModel.TaxLineList,
                                                                        lineIndex).TaxAmount;
                            }
                        }
                        // After the user's edits, the total must keep the sign of the subtotal.
                        // Example: with a discount of 10 the subtotal is -10, so entered taxes
                        // that push the total above zero raise TaxCodeCheckOnTotalPositive.
                        if (((taxLine.ReturnSubTotal() > decimal.Zero) &&
                             taxLine.ReturnTotal() < decimal.Zero))
                            throw new PallException(ExceptionMessage.TaxCodeCheckOnTotalNegative);
                        if (((taxLine.ReturnSubTotal() < decimal.Zero) &&
                             taxLine.ReturnTotal() > decimal.Zero))
                            throw new PallException(ExceptionMessage.TaxCodeCheckOnTotalPositive);
                    }
                }

                // All accumulators start at zero. Suffixed names hold foreign-currency sums, the
                // others hold home-currency sums.
                decimal totalDeposits = new decimal();
                decimal totalARAmount = new decimal();
                decimal totalDepositsF = new decimal();
                decimal totalARAmountF = new decimal();
                decimal totalVariance = new decimal();
                decimal totalBankAmount = new decimal();
                decimal totalBankAmountF = new decimal();
                decimal totalBankVariance = new decimal();
                // A home-currency bank amount goes straight to the home bank total. A foreign bank
                // amount goes to the foreign total, and a variance is computed only when the
                // customer is in home currency. Example: CustReceiptAmt 1000 with bank amount 800
                // at rate 1.24 gives 1000 - 992 = 8.
                if ((bankIsForeign == false))
                    totalBankAmount = BankAmount;
                else
                {
                    totalBankAmountF = BankAmount;
                    if ((isForeign == false))
                        totalBankVariance = (CustReceiptAmt -
                                             (totalBankAmountF * BankExchangeValue));
                }
                // For a home-currency customer the line amounts are already in home currency, so
                // they are summed directly. Lines with TransType 2 go to deposits and all other
                // lines go to receivables; discount taken is not part of these sums.
                if ((isForeign == false))
                {
                    if ((CustomersListBinding != null &&
                         CustomersListBinding.Count > 0))
                    {
                        foreach (ReceiptsCustomerEntity receiptLine in
                                 CustomersListBinding)
                        {
                            if ((receiptLine.TransType == 2))
                                totalDeposits = (totalDeposits + receiptLine.ReceiptAmount);
                            else
                                totalARAmount = (totalARAmount + receiptLine.ReceiptAmount);
                        }
                    }
                }
                else
                {
                    // For a foreign customer this first pass sums the raw line amounts into the
                    // foreign deposit and receivable totals. The second pass below adds the
                    // converted home amounts to the home totals.
                    if ((CustomersListBinding != null &&
                         CustomersListBinding.Count > 0))
                    {
                        foreach (ReceiptsCustomerEntity receiptLine in
                                 CustomersListBinding)
                        {
                            if ((receiptLine.TransType == 2))
                                totalDepositsF =
                                    (totalDepositsF + receiptLine.ReceiptAmount);
                            else
                                totalARAmountF =
                                    (totalARAmountF + receiptLine.ReceiptAmount);
                        }
                    }
                    if ((CustomersListBinding != null &&
                         CustomersListBinding.Count > 0))
                    {
                        foreach (ReceiptsCustomerEntity receiptLine in
                                 CustomersListBinding)
                        {
                            // A line's total is its receipt plus its discount taken, and lines
                            // where the two cancel to zero are skipped with no home amount or
                            // variance set.
                            decimal receiptTotal = (receiptLine.ReceiptAmount +
                                                    receiptLine.DiscTaken);
                            if ((receiptTotal != decimal.Zero))
                            {
                                decimal dueAmount = receiptLine.DueAmountIncl;
                                decimal dueHome;
                                // For TransType 2 lines, the home due amount is negated when its
                                // sign is opposite to the receipt total, so both have the same
                                // sign. Example: receipt total 50 with DueAmtHome -60 gives
                                // dueHome 60.
                                if ((receiptLine.TransType == 2))
                                    dueHome =
                                        (((receiptTotal > decimal.Zero &&
                                           receiptLine.DueAmtHome < decimal.Zero) ||
                                          (receiptTotal < decimal.Zero &&
                                           receiptLine.DueAmtHome > decimal.Zero))
                                             ? (receiptLine.DueAmtHome * Decimal.MinusOne)
                                             : receiptLine.DueAmtHome);
                                else
                                    dueHome = receiptLine.DueAmtHome;
                                // The foreign total is converted at the local customer rate and
                                // rounded to two places with decimal's default midpoint-to-even
                                // rule. Example: 100 at 1.2345 gives 123.45, and a dueHome of 125
                                // then leaves a variance of 1.55.
                                decimal receiptHome = (receiptTotal * _custExchangeLocal);
                                receiptHome = (Math.Round(receiptHome, 2));
                                decimal variance = (dueHome - receiptHome);
                                // Paying exactly the amount due settles the line at its home due
                                // amount. The difference from the converted receipt is always
                                // added to the total variance and is also stored on the line when
                                // it is not zero.
                                if ((receiptTotal == dueAmount))
                                {
                                    totalVariance = (totalVariance + variance);
                                    if ((variance == decimal.Zero))
                                    {
                                        if ((receiptLine.TransType == 2))
                                        {
                                            receiptLine.ActPrepayAmt = dueHome;
                                            totalDeposits = (totalDeposits + dueHome);
                                        }
                                        else
                                        {
                                            receiptLine.ActHomeAmt = dueHome;
                                            totalARAmount = (totalARAmount + dueHome);
                                        }
                                    }
                                    else if ((receiptLine.TransType == 2))
                                    {
                                        receiptLine.ActPrepayAmt = dueHome;
                                        receiptLine.Variance = variance;
                                        totalDeposits = (totalDeposits + dueHome);
                                    }
                                    else
                                    {
                                        receiptLine.ActHomeAmt = dueHome;
                                        receiptLine.Variance = variance;
                                        totalARAmount = (totalARAmount + dueHome);
                                    }
                                }
                                else if ((dueAmount > decimal.Zero))
                                {
                                    if ((receiptTotal > dueAmount && receiptLine.TransType != 2))
                                        throw new PallException(ExceptionMessage.ReceiptAmountAndTotalgreaterException);
                                    if ((receiptTotal < dueAmount && receiptLine.TransType == 2))
                                        throw new PallException(ExceptionMessage.ReceiptAmountAndDepositgreaterException);
                                    if ((receiptLine.TransType == 2))
                                    {
                                        if ((dueHome <= receiptHome))
                                        {
                                            receiptLine.ActPrepayAmt = receiptHome;
                                            totalDeposits = (totalDeposits + receiptHome);
                                        }
                                        else
                                        {
                                            totalVariance = (totalVariance + variance);
                                            receiptLine.ActPrepayAmt = dueHome;
                                            receiptLine.Variance = variance;
                                            totalDeposits = (totalDeposits + dueHome);
                                        }
                                    }
                                    else if ((dueHome >= receiptHome))
                                    {
                                        receiptLine.ActHomeAmt = receiptHome;
                                        totalARAmount = (totalARAmount + receiptHome);
                                    }
                                    else
                                    {
                                        receiptLine.ActHomeAmt = dueHome;
                                        receiptLine.Variance = variance;
                                        totalARAmount = (totalARAmount + dueHome);
                                    }
                                }
                                else
                                {
                                    if ((receiptTotal < dueAmount && receiptLine.TransType != 2))
                                        throw new PallException(ExceptionMessage.ReceiptAmountAndTotallessException);
                                    if ((receiptTotal > dueAmount && receiptLine.TransType == 2))
                                        throw new PallException(ExceptionMessage.ReceiptAmountAndDepositlessException);
                                    if ((receiptLine.TransType == 2))
                                    {
                                        if ((dueHome >= receiptHome))
                                        {
                                            receiptLine.ActPrepayAmt = receiptHome;
                                            totalDeposits = (totalDeposits + receiptHome);
                                        }
                                        else
                                        {
                                            totalVariance = (totalVariance + variance);
                                            receiptLine.ActPrepayAmt = dueHome;
                                            receiptLine.Variance = variance;
                                            totalDeposits = (totalDeposits + dueHome);
                                        }
                                    }
                                    else if ((dueHome <= receiptHome))
                                    {
                                        receiptLine.ActHomeAmt = receiptHome;
                                        totalARAmount = (totalARAmount + receiptHome);
                                    }
                                    else
                                    {
                                        receiptLine.ActHomeAmt = dueHome;
                                        receiptLine.Variance = variance;
                                        totalARAmount = (totalARAmount + dueHome);
                                    }
                                }
                            }
                        }
                    }
                }

                // The next number is the repository's last receipt number plus one, unless a POS
                // sync is running. In that case the number kept from the previous successful
                // record is used.
                long lastRCNumber = await _receiptsDB.GetRCNumber();
                NextRCNumber = lastRCNumber + 1L;
                if ((_isPOSSync))
                    NextRCNumber = NextPOSRCNumber;
                // The receipt prefix is the current user's RCNumber, replaced by the terminal id
                // on a terminal that has a non-empty id.
                string rcNumber =
                    CommonProperties.PL_oCurrentUser.RCNumber;
                if ((IsTerminal() && !(String.IsNullOrEmpty(GetTerminalId()))))
                    rcNumber = GetTerminalId();
                // SourceDoc is set here before recording and then replaced by the document the
                // repository returns, so on a failed record it keeps this proposed value.
                SourceDoc =
                    CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber,
                                                            rcNumber);
                // A new helper is built for each record call and carries a snapshot of the form's
                // state and the totals computed above to the repository.
                receiptsHelper = new ReceiptsHelper();
                receiptsHelper.CustNumber = CustNumber;
                receiptsHelper.CustName = CustName;
                receiptsHelper.DocumentDate =
                    DocumentDate;
                receiptsHelper.PL_oCurrentUser =
                    CommonProperties.PL_oCurrentUser.UserName;
                receiptsHelper.PL_HomeCurrencyCode =
                    SystemVariables.PL_HomeCurrencyCode;
                receiptsHelper.CustomerCurrencyCode =
                    CustomerCurrencyCode;
                receiptsHelper.CustExchangeRate =
                    CustExchange;
                receiptsHelper.PL_CustTransDTType = 1;
                receiptsHelper.SourceDoc = SourceDoc;
                receiptsHelper.Account =
                    mSys.GetAccountNumber(Account);
                receiptsHelper.Total = Total;
                // The index is -1 when the tender list is null or empty; IndexOf also gives -1
                // when the selected tender is not in the list. The tax code index on the next
                // statement follows the same rule.
                receiptsHelper.PaidByIndex =
                    ((TenderTypesList != null && TenderTypesList.Count > 0)
                         ? TenderTypesList.IndexOf(SelectedTenderType)
                         : -1);
                receiptsHelper.WTTaxCodeIndex =
                    ((WTTaxCodeItems != null && WTTaxCodeItems.Count > 0)
                         ? WTTaxCodeItems.IndexOf(SelectedTaxCode)
                         : -1);
                // The helper gets new collections holding the same items, so later adds or removes
                // on the view model's lists do not change the helper's lists.
                receiptsHelper.WTTaxCodeHiddenItems =
                    new ObservableCollection<string>(WTTaxCodeHiddenItems);
                receiptsHelper.DeptAccount =
                    Convert.ToString(mSys.GetDepartmentNumber(Account));
                receiptsHelper.IsForeign = isForeign;
                receiptsHelper.BankIsForiegn = bankIsForeign;
                receiptsHelper.BankExchange =
                    BankExchangeValue;
                receiptsHelper.BankCurrency =
                    BankCurrencyCode;
                receiptsHelper.BankAmount = BankAmount;
                receiptsHelper.SelectedWTTaxCode = SelectedTaxCode;
                receiptsHelper.WithholdTaxAmt = WithholdTaxAmt;
                receiptsHelper.Deposit = DepositValue;
                receiptsHelper.Comment = Comment;
                receiptsHelper.PL_CustTransType =
                    Convert.ToString(mEnum.PL_CustTransType.PL_CUSTTRANSTYPE_STANDARD);
                receiptsHelper.PL_TaxModule = 5;
                receiptsHelper.PL_TaxType = 1;
                receiptsHelper.DefCodeByCustomer = defCodeByCustomer;
                receiptsHelper.clTaxLine = _clTaxLine;
                // taxLine is null here unless the discount tax branch above ran.
                receiptsHelper.taxline = taxLine;
                receiptsHelper.CurrentYearBegan =
                    mSysVars.dteCurrentYearBegan;
                receiptsHelper.NextRCNumber = NextRCNumber;
                receiptsHelper.TotalDeposits = totalDeposits;
                receiptsHelper.TotalARAmount = totalARAmount;
                receiptsHelper.TotalDepositsF =
                    totalDepositsF;
                receiptsHelper.TotalARAmountF =
                    totalARAmountF;
                receiptsHelper.TotalVariance = totalVariance;
                receiptsHelper.TotalBankAmount = totalBankAmount;
                receiptsHelper.TotalBankAmountF =
                    totalBankAmountF;
                receiptsHelper.TotalBankVariance =
                    totalBankVariance;
                // The grid lines passed on carry the ActHomeAmt, ActPrepayAmt and Variance values
                // set in the foreign-currency pass above.
                receiptsHelper.ReceiptGridData =
                    new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBinding);
                receiptsHelper.taxline = taxLine;
                receiptsHelper.oTaxCodes = _taxCodes;
                receiptsHelper.DiscMatched = DiscMatched;
                receiptsHelper.PL_DepartmentsEnabled =
                    SystemVariables.PL_DepartmentsEnabled;
                receiptsHelper.WithholdTax = WithholdTax;
                receiptsHelper.SelectedTenderType =
                    SelectedTenderType;
                receiptsHelper.RCNumber = rcNumber;
                receiptsHelper.CustExchangeLocal =
                    _custExchangeLocal;
                receiptsHelper.FromPOS = _fromPOS;
                receiptsHelper.POSDrawerSessionID =
                    _pOSDrawerSessionID;
                receiptsHelper.CustomerNamePOS =
                    CustomerName;
                receiptsHelper.CustomerDataList =
                    new ObservableCollection<string>(CustomerDataList);
                receiptsHelper.TempGuid = _tempGuid;
                receiptsHelper.IsForeignTenderType =
                    IsForeignTenderType;
                receiptsHelper.SelectedTenderTotalF =
                    SelectedTenderTotalF;
                receiptsHelper.SelectedTenderCurrency =
                    SelectedTenderCurrency;
                receiptsHelper.SelectedTenderExchangeValue =
                    SelectedTenderExchangeValue;
                receiptsHelper.KeepOfflineConnectionString =
                    KeepOfflineConnectionString;
                // The record call gets the sync flag, and its returned helper supplies the numbers
                // kept after success.
                ReceiptsHelper recordedReceipt =
                    await _receiptsDB.ReceiptRecordPOS(receiptsHelper,
                                                       _isPOSSync);
                // The helper that was sent is serialized, not the returned one. The JSON is stored
                // offline only on a terminal when no POS sync is running.
                string receiptJson = Extensions.JSONSerilaize<ReceiptsHelper>(receiptsHelper);
                if ((SystemVariables.IsTerminal && !(_isPOSSync)))
                {
                    await _receiptsDB.SaveOfflineReceiptsData(receiptJson, 0);
                }
                // These assignments only run after the repository call succeeded. The returned
                // next number feeds the sync path of the next record, and the returned document
                // and payment id replace the proposed values.
                IsPOSTransactionSuccessed = true;
                NextPOSRCNumber = recordedReceipt.NextRCNumber;
                SourceDoc = recordedReceipt.SourceDoc;
                _payIDLoaded = recordedReceipt.CustPayID;
                _tempGuid = receiptsHelper.TempGuid;
            }
            catch (Exception ex)
            {
                // An exchange-rate message, matched by its ordinal prefix, is shown as a warning
                // box; every other failure, including the validation exceptions thrown above, goes
                // to the error dialog.
                if (ex.Message.StartsWith("Currency exchange rate out", StringComparison.Ordinal))
                {
                    MessageBox.Show(ex.Message, "Invalid User Operation",
                                       MessageBoxButtons.OK,
                                       MessageBoxIcon.Warning);
                }
                else
                    ErrorDialog.ShowDialog(ex, true);
                // Returning here skips the lock-down and refresh, so after a failed record the
                // form stays editable.
                return;
            }
            // The form is locked only after a successful record; for _isHPCustomer the due value
            // is then recomputed with HPGetAmountDue.
            LockDownAfterRecord();
            if ((_isHPCustomer == true))
                DueValue = HPGetAmountDue();
            // In VPN mode the whole form is refreshed as the last step of a successful record.
            if ((mSysVars.PL_VPNModeOn))
                RefreshForm();
        }
    }
}
