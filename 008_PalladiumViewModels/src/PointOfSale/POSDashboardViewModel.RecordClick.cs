/*
 * Runs the point-of-sale record action: it checks the grid and tax-authority requirements, then
 * either tenders and posts an invoice or saves a sales order, quote or lay-by, prints it, and
 * clears the form. RecordClick drives the flow. CheckOverCreditLimitForSO and
 * LaybySplitPaymnetProcess are gates it awaits, and a false result from either stops the record.
 * They share _splitPaymentsViewModel, _authorizationViewModel and _authorizeTrackingList with the
 * rest of the class. EmailOrder and EmailInvoice export a report to a PDF in the internet cache
 * folder and mail it, choosing the subject and template from the document number prefix.
 */
using System;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Windows.Forms;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.BusinessService;
using Palladium.BusinessService.Inventory;
using Palladium.BusinessService.HelperService;
using Palladium.Common;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.ViewModels.Inventory;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Reports;
using Palladium.DataAccess.Repository;
using Palladium.Common.Enums;
using Palladium.Entities.PointOfSale;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Newtonsoft.Json;
using OpenPop.Mime;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Event

        /// <summary>
        /// Because this is async void, callers cannot await it or see its failures. Every exception
        /// is handled by the outer catch, which first undoes any cash-on-tender discounts and then
        /// shows the error.
        /// </summary>
        private async void RecordClick()
        {
            try
            {
                // The bin quantity and row id check comes first, so a bad grid stops the record
                // before any dialog opens or any database call is made.
                if (CheckBinQtyandRowIds() == false)
                {
                    return;
                }
                #region KenyaTax validations
                // This is cleared at the start of each record, so the catch block only rolls back
                // cash-price discounts that were applied during this run.
                IsCashOnTender = false;

                var recordDataValidation = await RecordDataValidation();
                if (!recordDataValidation)
                {
                    FocusAutoSerch();
                    return;
                }
                // The helper is created here only so that its kenyaESDSettings can be read in the
                // Kenya condition below.
                KenyaTaxHelper obj = new KenyaTaxHelper();
                if (_defaultOptions.IsESDEnabled)
                {
                    // This applies to a Kenya ESD in plugin configuration, on an invoice, for a
                    // customer with no stored TPIN. The TPIN dialog returning true rereads the
                    // newly saved TPIN into the customer settings, and false stops the record.
                    // With no handler attached, the record carries on without a TPIN.
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString() && obj.kenyaESDSettings.KenyaConfigurationType == EnumKenyaETIMS.Plugins.GetHashCode()
                        && string.IsNullOrEmpty(_posDashboardDB.GetCustomerTPIN(Customer)) && ModeTitle == "Document Type (Invoice)")
                    {

                        POSCustomerTPINViewModel pOSCustomerTPINViewModel = new POSCustomerTPINViewModel();
                        pOSCustomerTPINViewModel.CustomerNumber = Customer;

                        if (EventOpenCustomerTPIN != null)
                        {
                            if (EventOpenCustomerTPIN(pOSCustomerTPINViewModel))
                            {
                                RetrieveCustomerSetting.KenyaCustPin = _posDashboardDB.GetCustomerTPIN(Customer);
                            }
                            else
                            {
                                return;
                            }
                        }
                    }
                }

                // For Zambia, a positive-total document that needs an order number must have an
                // LPO entered in the dialog. The dialog is built with the tax code entity, and an
                // empty LPO shows a warning and stops the record.
                if (_defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString() && IsOrderNumberRequired && EventOpenPOSAddLPO != null && GrandTotal > decimal.Zero)
                {
                    POSAddLPOViewModel pOSAddLPOViewModel = new POSAddLPOViewModel(await getTaxCodeEntity(_taxCode));
                    EventOpenPOSAddLPO(pOSAddLPOViewModel);
                    LPO = pOSAddLPOViewModel.LPO;
                    if (string.IsNullOrEmpty(LPO))
                    {
                        CustomMessageBoxPOS.Show(ExceptionMessage.LPOBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }
                else if (!string.IsNullOrEmpty(ReturnsInvoiceNo))
                {
                    // For a return against an invoice, the original LPO is looked up only when the
                    // grand total is negative. Otherwise the dictionary stays empty and LPO
                    // becomes string.Empty. If the lookup returns null, LPO is left as it was.
                    var docNumbers = new Dictionary<string, string>();
                    if (GrandTotal < decimal.Zero)
                        docNumbers = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers(Drawer, ReturnsInvoiceNo);
                    if (docNumbers != null)
                        LPO = docNumbers.ContainsKey("OriginalLPO") ? docNumbers["OriginalLPO"] : string.Empty;
                }
            #endregion
                // GridAfterEdit sets this flag when a line falls below the minimum margin. It is
                // reset before the loop so that only a failure from this pass stops the record.
                _isMinMarginPercFailed = false;

                // Every numbered line that has no margin override is re-validated. The first line
                // that fails the margin check resets the flag and aborts the whole record.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number) && !SalesEntities.ElementAt(i).IsMarginOverride)
                    {
                        GridAfterEdit(POSDashboardGrid.GridRowGroup, i, 0, 0, false, true, false, false, false, false, false, "", false, true);

                        if (_isMinMarginPercFailed)
                        {
                            _isMinMarginPercFailed = false;
                            return;
                        }
                    }
                }

                // The pay screen uses the rounded discontinued-coins total when that rounding is
                // on, and the plain GrandTotal otherwise.
                decimal PayScrnAmount = PL_DiscontinuedCoinsRoundingOn ? GrandTotalDC : GrandTotal;
                bool IsLBToInvoiceDueBalance = false;
                bool isSoAndLbToInvoiceWithAllowReceipt = false;
                // This flag is set only from IsSoToInvoice and IsAllowReceiptOnSalesOrder. It
                // later decides the balance check below and is passed to LoadTheForm as
                // isSOAndLBtoInvoice.
                if (IsSoToInvoice && IsAllowReceiptOnSalesOrder) {
                    isSoAndLbToInvoiceWithAllowReceipt = true;
                }
                // A sales order being invoiced with receipts allowed must already be fully paid by
                // advance receipts before it can be tendered.
                if (IsInvoiceChecked && isSoAndLbToInvoiceWithAllowReceipt) {

                    var DBConstr = string.Empty;
                    // A terminal reads the balance through the terminal server, so an internet
                    // connection is required. The connection string is built only when a server
                    // configuration is found.
                    if (IsTerminal()) {
                        if (!Common.Helpers.CommonFunctions.CheckNet()) {
                            throw new InvalidUserOperationException("Internet connection must be available for tender process.");
                        }
                        var configuration = GetTerminalServerConfiguration();
                        if(configuration != null)
                            DBConstr = MakeConnectionString(configuration.ServerName,configuration.Database, configuration.UserName, configuration.Password);
                    }
                    POSDashboardDB posDashboardDB = new POSDashboardDB(DBConstr);
                    decimal totalRecAmnt = await posDashboardDB.GetAdvancePaymentValue(convertDocNum);
                    // The balance is rounded to 2 places before testing. For example, 0.004
                    // becomes 0.00 and counts as paid when a receipt exists, which leads to the
                    // due-balance path. A result of 12.50, or no receipt at all, shows the
                    // outstanding-balance message and stops the record.
                    decimal RemainingPaymentValue = Math.Round(totalRecAmnt, 2);
                    var isDocReceiptAvailable = await posDashboardDB.CheckDocumentReceiptIsAvailable(convertDocNum);
                    if ((RemainingPaymentValue <= decimal.Zero) && isDocReceiptAvailable) {
                        IsLBToInvoiceDueBalance = true;
                    }
                    if ((RemainingPaymentValue> decimal.Zero) || !isDocReceiptAvailable) {
                        string DocType = IsLBToInvoice ? "Lay-by" : "Sales Order";
                        CustomMessageBoxPOS.Show(string.Format(ExceptionMessage.OutStandingLaybyAndSOBalance, DocType), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        return;
                    }
                }

                // The pole display shows the amount due before the tender screen opens.
                PoleDisplayDoAmountDue(PayScrnAmount);

                if (IsInvoiceChecked)
                {
                    // A new split-payment model is built for each invoice. A negative GrandTotal
                    // marks it as a return.
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                    _splitPaymentsViewModel.DocTotalVal = GrandTotal;
                    _splitPaymentsViewModel.IsProcessReturn = GrandTotal < decimal.Zero;
                    _splitPaymentsViewModel.IsRefundProcess = IsReturnVisible;
                    _splitPaymentsViewModel._splitPaymentTransactionType = ARSalesType.Invoice;

                    // Cash-on-tender pricing is offered only when the invoice is not converted
                    // from a lay-by and is not settling a due balance.
                    if (!IsLBToInvoice && !IsLBToInvoiceDueBalance)
                    {
                        btnCashOnTender_ClickAsync(null, null);

                        // The saving is the normal total minus the cash total, and the cash
                        // payable is capped at the cash total. For example, with a total of 100
                        // and a cash total of 95 the saving is 5, and a payable of 97 is cut to
                        // 95.
                        SavingOnCashOnTender = (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDC : GrandTotal) - (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDCForCashOnTender : GrandTotalForCashOnTender);
                        if (PayableForCashOnTender > (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDCForCashOnTender : GrandTotalForCashOnTender))
                        {
                            PayableForCashOnTender = (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDCForCashOnTender : GrandTotalForCashOnTender);
                        }

                        // The cash-on-tender dialog opens only when there is a real saving. Its
                        // amounts are formatted with the customer currency when multicurrency is
                        // enabled, and with the home currency otherwise.
                        if (SavingOnCashOnTender > 0 && EventOpenCashOnTenderItems != null)
                        {
                            string Symbol = SystemVariables.PL_MulticurrencyEnabled ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                            GrandTotalForCashOnTenderText = string.Format("{0} {1:#,##0.00}", Symbol, (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDCForCashOnTender : GrandTotalForCashOnTender));
                            SavingOnCashOnTenderText = string.Format("{0} {1:#,##0.00}", Symbol, SavingOnCashOnTender);
                            PayableForCashOnTenderText = string.Format("{0} {1:#,##0.00}", Symbol, PayableForCashOnTender);

                            // Accepting cash pricing switches PayScrnAmount to the cash total.
                            // Each line that has a CashPrice takes its discount from
                            // CashOnTenderEntitis at the same index, so the two collections must
                            // stay aligned row for row.
                            if (EventOpenCashOnTenderItems())
                            {
                                IsCashOnTender = true;
                                _splitPaymentsViewModel.IsCashOnTender = IsCashOnTender;
                                _splitPaymentsViewModel.PayableAmountInCash = PayableForCashOnTender;
                                _splitPaymentsViewModel.PayableAmountInCashText = PayableForCashOnTender.ToString("#,##0.00");
                                PayScrnAmount = (PL_DiscontinuedCoinsRoundingOn ? GrandTotalDCForCashOnTender : GrandTotalForCashOnTender);

                                for (int i = 0; i < SalesEntities.Count; i++)
                                {
                                    if (SalesEntities[i].CashPrice.HasValue)
                                    {
                                        SalesEntities[i].DiscountPercentage = CashOnTenderEntitis[i].DiscountPercentage;
                                        SalesEntities[i].IsCashPrice = true;
                                        GridAfterEdit(POSDashboardGrid.CellDiscperc, i);
                                    }
                                }

                                RefreshApplyDiscount(true);
                            }
                        }
                    }

                    // The tender screen runs in the same currency that was used for the
                    // cash-on-tender texts.
                    string sessionCurrency = SystemVariables.PL_MulticurrencyEnabled ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                    
                    // A false result means the tender screen was cancelled or failed. The record
                    // stops with nothing posted, and focus returns to the item search.
                    if (await _splitPaymentsViewModel.LoadTheForm(PayScrnAmount, true, IsReturnVisible, DocNumber, convertDocNum: convertDocNum,
                        currencyCode: sessionCurrency, isCaptured: false, isCODTermSelected: false, pOSDrawer: PL_POSDrawerName, isCashSale: !PL_POSAllowAcctSales, isLayBy: IsLBToInvoice, 
                        isSOAndLBtoInvoice: isSoAndLbToInvoiceWithAllowReceipt,isPOS: true,ExchangeValue: ExchangeValue) == false)
                    {
                        FocusAutoSerch();
                        return;
                    }

                    // Payments are processed before the document number is taken. A failure here
                    // stops the record before a number is used.
                    if (await RecordPaymentProcess(IsLBToInvoiceDueBalance) == false)
                    {
                        return;
                    }

                    // The invoice number is assigned after payment succeeds and before
                    // ProcessInvoice posts the invoice under it.
                    DocNumber = GetNextDocNumber(0);

                    if (await ProcessInvoice() == false)
                    {
                        return;
                    }

                    // The cash drawer opens at most once. It opens on the first tender line with a
                    // non-zero amount whose tender type is set to open the drawer.
                    if (_splitPaymentsViewModel != null)
                    {
                        foreach (TenderTypesEntity t in _splitPaymentsViewModel.TenderTypesEntities)
                        {
                            if (t.MethodAmount != 0)
                            {
                                if (await _posDashboardDB.IsOpenCashDrawerTenderType(t.Name))
                                {
                                    OpenCashDrawer();
                                    break;
                                }
                            }
                        }
                    }

                    SendSMSIfNecessary();

                    // The change label always shows the home currency code, and the amount comes
                    // from the split-payment model.
                    ChangeHeaderText = "Change (" + PL_HomeCurrencyCode + "):";
                    ChangeText = string.Format("{0:#,##0.00}", _splitPaymentsViewModel.ChangeAmount);
                    PoleDisplayDoTenderedChange(_splitPaymentsViewModel.ChangeAmount);

                    IsChangeVisible = true;
                    // With auto print on, the invoice prints directly. Otherwise the print options
                    // dialog decides between printing and the general Print() path, and cancelling
                    // that dialog prints nothing.
                    if (PL_POSAutoPrint)
                    {
                        PrintOptionType = PrintOption.Print;
                        await PrintInvoice(false, false);
                    }
                    else
                    {
                        if (EventOpenPrintOptionForms != null && EventOpenPrintOptionForms())
                        {
                            if (PrintOptionType == PrintOption.Print || PrintOptionType == PrintOption.PrinAndtPreview)
                            {
                                await PrintInvoice(false);
                            }
                            else
                            {
                                await Print();
                            }
                        }
                    }
                }
                else if (IsOrderChecked || IsQuoteChecked || IsLBChecked)
                {
                    // Orders, quotes and lay-bys use a terminal-server connection only when an
                    // existing document is being adjusted. New documents keep the empty connection
                    // string.
                    string dbConstr = string.Empty;
                    if (IsTerminal() && IsAdjusting)
                    {
                        if (!CommonFunctions.CheckNet())
                        {
                            throw new InvalidUserOperationException("Internet connection must be available for tender process.");
                        }
                        var configuration = GetTerminalServerConfiguration();
                        if (configuration != null)
                            dbConstr = MakeConnectionString(configuration.ServerName, configuration.Database, configuration.UserName, configuration.Password);
                    }

                    // When adjusting an order or lay-by, the receipts already allocated must not
                    // exceed the new total. For example, receipts of 150 against a new total of
                    // 120 stop the record, and no receipts at all skip the check.
                    if (IsOrderChecked || IsLBChecked)
                    {
                        decimal totalRecAmnt = 0;
                        decimal RemainingPaymentValue = GrandTotal;
                        totalRecAmnt = await new POSDashboardDB(dbConstr).GetCustTransTotalRecAmount(DocNumber);
                        if (totalRecAmnt != decimal.Zero && totalRecAmnt > RemainingPaymentValue)
                        {
                            CustomMessageBoxPOS.Show("The Transaction you are trying to Adjust contains Payment Documents. The Payments Allocated can't be Greater than the Document Total.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return;
                        }
                    }

                    // Tender, numbering and credit checks apply only to new documents. Adjustments
                    // go straight to Doc and keep their existing number.
                    if (IsAdjusting == false)
                    {
                        if (IsLBChecked)
                        {
                            // A new lay-by takes its deposit through its own split-payment model.
                            // It is loaded with isPOS false and with no convertDocNum.
                            _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                            _splitPaymentsViewModel._splitPaymentTransactionType = ARSalesType.LayBy;
                            string sessionCurrency = SystemVariables.PL_MulticurrencyEnabled ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                            if (await _splitPaymentsViewModel.LoadTheForm(
                                PayScrnAmount, 
                                true, 
                                IsReturnVisible, 
                                DocNumber, 
                                currencyCode: sessionCurrency,
                                isCaptured: false,
                                isCODTermSelected: false,
                                pOSDrawer: PL_POSDrawerName,
                                isCashSale: !PL_POSAllowAcctSales,
                                isLayBy: IsLBToInvoice,
                                isPOS: false,
                                ExchangeValue: ExchangeValue) == false)
                            {
                                FocusAutoSerch();
                                return;
                            }

                            // On-account tenders on the lay-by may need authorization. A refusal
                            // or a cancelled tender stops the record before a number is taken.
                            if (await LaybySplitPaymnetProcess() == false)
                            {
                                return;
                            }

                        }

                        // The number is taken only for new documents. The existing comment above
                        // covers adjustments.
                        DocNumber = GetNextDocNumber(0);

                        if (IsOrderChecked)
                        {
                            // Sales orders are checked for overdue invoices first. The credit
                            // limit is checked only when OverCreditLimit is non-zero.
                            if (await CheckOverDueInvoicesAllowedForDocument() == false)
                            {
                                return;
                            }
                        }
                        if (IsOrderChecked && _defaultOptions.OverCreditLimit != 0)
                        {
                            if (await CheckOverCreditLimitForSO() == false)
                            {
                                return;
                            }
                        }
                    }
                    if (await Doc() == false)
                    {
                        return;
                    }

                    if (PL_POSAutoPrint)
                    {
                        PrintOptionType = PrintOption.Print;
                        await PrintSalesOrderAndQuote(IsOrderChecked, IsLBChecked, false, false, connectionString: dbConstr);
                    }
                    else
                    {
                        if (EventOpenPrintOptionForms != null && EventOpenPrintOptionForms())
                        {
                            if (PrintOptionType == PrintOption.Print || PrintOptionType == PrintOption.PrinAndtPreview)
                            {
                                await PrintSalesOrderAndQuote(IsOrderChecked, IsLBChecked, false, true, connectionString: dbConstr);
                            }
                            else
                            {
                                // The title starts as SALES ORDER and becomes SALES QUOTE when the
                                // order box is not checked. LAY-BY overrides both, so a lay-by
                                // never prints as a quote.
                                string title = "SALES ORDER";
                                if (IsOrderChecked == false)
                                    title = "SALES QUOTE";
                                if (IsLBChecked)
                                    title = "LAY-BY";

                                await Print(title, IsLBChecked, IsOrderChecked, dbConstr);
                            }
                        }
                    }

                    // As on the invoice path, the drawer opens once for the first lay-by tender
                    // line that has an amount and a drawer-opening type.
                    if (IsLBChecked && _splitPaymentsViewModel != null)
                    {
                        foreach (TenderTypesEntity t in _splitPaymentsViewModel.TenderTypesEntities)
                        {
                            if (t.MethodAmount != 0)
                            {
                                if (await _posDashboardDB.IsOpenCashDrawerTenderType(t.Name))
                                {
                                    OpenCashDrawer();
                                    break;
                                }
                            }
                        }
                    }
                    // The empty argument is passed as-is, after the document has been saved and
                    // printed.
                    SaveOptionalFieldsAutoComplete("");
                }

                // The EFT copy printing has its own try block, so a printing error is shown but
                // still lets the form clear and the cash balance check run.
                if (IsInvoiceChecked || IsLBChecked)
                {
                    try
                    {
                        if (_splitPaymentsViewModel != null)
                        {
                            var merchantCopyForPrint = new ObservableCollection<TenderTypesEntity>(_splitPaymentsViewModel.TenderTypesEntities.Where(c => c.IsEFTIntegration || c.IsFEFTIntegration).ToList());
                            if (merchantCopyForPrint != null)
                            {
                                if (merchantCopyForPrint.Any(e => e.MethodAmount > 0 && (e.IsFEFTPrintMerchantCopy || e.IsPrintMerchantCopy)))
                                {
                                    // The two calls print the merchant copy and the EFT customer copy
                                    // for the combined amount of the EFT tender lines that need a
                                    // copy.
                                    var merchantAmnt = merchantCopyForPrint.Where(e => e.MethodAmount > 0 && (e.IsFEFTPrintMerchantCopy || e.IsPrintMerchantCopy)).Sum(y => y.MethodAmount);
                                    // For example, EFT lines of 40 and 60 that both need copies
                                    // produce one merchant copy and one customer copy for 100.
                                    await PrintMerchantCopy(merchantAmnt);
                                    await PrintMerchantCopy(merchantAmnt, isCustomerCopy: true);
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }

                // Clearing the form and checking the cash balance are reached only when no earlier
                // step returned. They run after either path, and also when no document type box is
                // checked.
                ClearForm(true);
                await CheckCashBalance();

            }
            catch (Exception ex)
            {
                // When cash pricing had been applied, every line gets back its original discount
                // and loses its cash-price flag, and the grid totals are recalculated before the
                // error is shown.
                if (IsCashOnTender && SalesEntities != null)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        SalesEntities[i].DiscountPercentage = Convert.ToDecimal(SalesEntities[i].OrigDiscountPercent);
                        SalesEntities[i].IsCashPrice = false;
                        GridAfterEdit(POSDashboardGrid.CellDiscperc, i);
                    }

                    RefreshApplyDiscount(true);
                    IsCashOnTender = false;
                }

                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns true to let a sales order or lay-by go ahead and false to stop it. The check
        /// runs only when _isUseCreditLimit is set. For example, a BalDue of 800 plus a GrandTotal
        /// of 300 is 1100, which is over a limit of 1000. Because openBalance stays zero, the test
        /// is BalDue plus GrandTotal.
        /// </summary>
        private async Task<bool> CheckOverCreditLimitForSO()
        {
            try
            {
                if (_isUseCreditLimit)
                {
                    decimal openBalance = 0;
                    decimal _maxIntValue = 0;
                    
                    //Get Customer for balance
                    CustomerEntity customer = await _posDashboardDB.GetCustomerForCreditCheck(_customer);
                    // BlockOverCreditLimitSO is a second, higher threshold. Going over the credit
                    // limit but staying at or under this value passes without any prompt.
                    _maxIntValue = _defaultOptions.BlockOverCreditLimitSO;
                    string DocType = "Sales Order";
                    if (IsLBChecked)
                        DocType = "Lay-By";
                    if (openBalance + customer.BalDue + GrandTotal > customer.CreditLimit)
                    {
                        bool allow = false;
                        // In mode 1, going over the threshold only asks Yes/No. Yes continues
                        // without authorization, because allow stays false.
                        if (_defaultOptions.OverCreditLimit == 1 && openBalance + customer.BalDue + GrandTotal > _maxIntValue)
                        {
                            if (CustomMessageBoxPOS.Show(string.Format(
                                SystemVariables.SalesOrderExceeds, DocType), Application.ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                return false;
                        }
                        else if (_defaultOptions.OverCreditLimit == 2 && openBalance + customer.BalDue + GrandTotal > _maxIntValue)
                        {
                            // In mode 2, an admin or a user with ARCreditBlockSO is asked first,
                            // and Yes leads to authorization. Any other user goes straight to
                            // authorization.
                            if (CommonProperties.PL_oCurrentUser.IsAdmin == true || CommonProperties.PL_oCurrentUser.ARCreditBlockSO == true)
                            {
                                if (CustomMessageBoxPOS.Show(string.Format(
                                SystemVariables.SalesOrderExceeds, DocType), Application.ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                    return false;
                                else
                                    allow = true;
                            }
                            else
                            {
                                allow = true;
                            }
                        }

                        if (allow == true)
                        {
                            try
                            {
                                // Without an authorization handler attached, the check passes and
                                // no tracking record is added.
                                if (EventOpenAuthorization != null)
                                {
                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditLimit, true);
                                    _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle, _authorizationViewModel.WindowTitle);
                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                                    ObservableCollection<UserEntity> userList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                    string authorizationUser = string.Empty;
                                    bool skipAuthorizationDialog = false;

                                    // Only unlocked AR users who are admins or have
                                    // ARCreditBlockSO can authorize. The scan stops at the current
                                    // user if that user is among them.
                                    foreach (var v in userList.Where(u => u.IsAdmin || u.ARCreditBlockSO))
                                    {
                                        if (v.IsLockedOut == false)
                                        {
                                            _authorizationViewModel.UserList.Add(v);
                                            // When the current user can authorize, the user and
                                            // password fields are locked. If authorization reasons
                                            // exist, the list is cut down to that user so a reason
                                            // can be picked. Otherwise the dialog is skipped and
                                            // the current user is recorded as the authorizer.
                                            if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, v.UserName) == 0)
                                            {
                                                authorizationUser = v.UserName;
                                                _authorizationViewModel.UserList.Add(v);
                                                _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;

                                                if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count != 0)
                                                {
                                                    _authorizationViewModel.UserList.Clear();
                                                    _authorizationViewModel.UserList.Add(v);
                                                }
                                                else
                                                {
                                                    skipAuthorizationDialog = true;
                                                }
                                                break;
                                            }
                                        }
                                    }

                                    bool isCurrentUserAuthorizing = !string.IsNullOrEmpty(authorizationUser);
                                    // The dialog repeats until it is cancelled, which returns
                                    // false, or until it succeeds. The current user succeeds
                                    // without a password check. Any other selected user needs a
                                    // matching password, and a mismatch shows a warning, clears
                                    // the password and reopens the dialog.
                                    while (!skipAuthorizationDialog)
                                    {
                                        if (EventOpenAuthorization(_authorizationViewModel) == false)
                                            return false;
                                        if (isCurrentUserAuthorizing)
                                            break;
                                        authorizationUser = _authorizationViewModel.SelectedUser.UserName;
                                        if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                            break;
                                        CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        _authorizationViewModel.Password = null;
                                    }



                                    // The tracking record always uses the SalesOrder document
                                    // type, and ChangeType tells lay-bys apart from sales orders.
                                    // OverdueValue holds the credit limit and TransactionValue
                                    // holds the document total.
                                    AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();
                                    at.DocType = (int)ARTransactionsType.SalesOrder;
                                    at.AuthUserName = authorizationUser;
                                    at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    if (IsLBChecked)
                                        at.ChangeType = (int)ChangeType.Laybys;
                                    else
                                        at.ChangeType = (int)ChangeType.SalesOrders;

                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                        at.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;

                                    at.OverdueValue = customer.CreditLimit;
                                    at.TransactionValue = GrandTotal;

                                    _authorizeTrackingList.Add(at);
                                }
                            }
                            catch (Exception ex)
                            {
                                // Failures during authorization are shown and block the document.
                                ErrorDialog.ShowDialog(ex);
                                return false;
                            }
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                // Any other failure blocks the document with a message. This includes a null
                // customer from the lookup, which fails when BalDue is read.
                CustomMessageBoxPOS.Show("Error checking Customer credit limit. Error: " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
        }

        /// <summary>
        /// If the split payment does not complete, the grid gets its empty entry line back, the
        /// pole display shows the last line, focus returns to search, and false is returned.
        /// </summary>
        private async Task<bool> LaybySplitPaymnetProcess()
        {
            if (OpenSplitPayment() == false)
            {
                ValidateGridAddNewIfNeeded();
                PoleDisplayDoLastLine();
                FocusAutoSerch();
                return false;
            }

            decimal off_Ac_amt = 0;

            // Non-on-account tenders are added up into _totalTendered. The on-account amount is
            // taken from the on-account line, and a later on-account line replaces an earlier one.
            // For example, cash of 50 and on-account of 30 give a _totalTendered of 50 and an
            // off_Ac_amt of 30.
            PaymentList = _splitPaymentsViewModel.TenderTypesEntities;

            _totalTendered = 0;
            foreach (TenderTypesEntity tte in PaymentList)
            {
                if (tte.OnAccount == true)
                {
                    off_Ac_amt = tte.MethodAmount;
                    FocusAutoSerch();
                }
                else
                {
                    _totalTendered += tte.MethodAmount;
                }
            }

            // An on-account portion needs authorization unless the current user has
            // POSAuthPayByAccount. Only admins or users with that right are offered, and a refusal
            // returns false.
            if (off_Ac_amt > 0 && CommonProperties.PL_oCurrentUser.POSAuthPayByAccount == false)
            {
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditLimit, true);
                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || a.POSAuthPayByAccount));

                if (AuthoriseDialog((int)USFloatChangeType.LayBys) == false)
                {
                    FocusAutoSerch();
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// The report is exported to a PDF in the internet cache, the PDF is passed through
        /// EncryptPDF, and it is mailed with the item attachment files. Only the LB, SO and QU
        /// prefixes send mail, and any other prefix creates the file without sending. Any failure
        /// is rethrown as MailMailServerException carrying only the original message.
        /// </summary>
        private async Task EmailOrder(GrapeCity.ActiveReports.Document.PageDocument report, FormsSets formsSets)
        {
            try
            {
                List<string> inventoryFilePaths = new List<string>();
                inventoryFilePaths = await GetItemAttachmentList();
                Email email = new Email();
                // The file is named from the cleaned company name and the document number, so the
                // same document always maps to the same path.
                string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";
                GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport export = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();
                export.Export(report, fileName);
                ExportReports.EncryptPDF(fileName, "");
                await email.GetCompanyOptions();
                if (DocNumber.StartsWith("LB"))
                {
                    await email.GetCompanyOptions();
                    email.SendMail(EmailAddress, "Lay-By " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths);
                }
                else if (DocNumber.StartsWith("SO"))
                {
                    await email.GetCompanyOptions();
                    email.SendMail(EmailAddress, "Sales Order " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths);
                }
                else if (DocNumber.StartsWith("QU"))
                {
                    await email.GetCompanyOptions();
                    email.SendMail(EmailAddress, "Sales Quote " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths);
                }
            }
            catch (Exception _ex)
            {
                throw new MailMailServerException(_ex.Message);
            }
        }

        /// <summary>
        /// The PDF is exported and mailed in the same way as an order. A CN prefix sends a credit
        /// note with the ReceivablesEmailCN template, and every other number is sent as an invoice
        /// with ReceivablesEmailST.
        /// </summary>
        private async Task EmailInvoice(GrapeCity.ActiveReports.Document.PageDocument report, FormsSets formsSets)
        {
            try
            {
                List<string> inventoryFilePaths = new List<string>();
                inventoryFilePaths = await GetItemAttachmentList();
                Email email = new Email();
                string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
                    + "\\" + ExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";

                GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport export = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();
                export.Export(report, fileName);
                ExportReports.EncryptPDF(fileName, "");
                await email.GetCompanyOptions();
                if (DocNumber.StartsWith("CN"))
                {
                    email.SendMail(EmailAddress, "Credit Note " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCN, fileName, inventoryFilePaths);
                }
                else
                {
                    email.SendMail(EmailAddress, "Invoice " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths);
                }
            }
            catch (Exception _ex)
            {
                // Only the message of the original exception is kept in the rethrown
                // MailMailServerException.
                throw new MailMailServerException(_ex.Message);
            }
        }

        #endregion
    }
}
