/*
 * Backs the receipt screen's actions: tender type changes, the document search, credit requests,
 * user-entered info, withholding tax, deposit changes, and printing or previewing a receipt. A
 * tender type change picks the receipt's GL account. It uses the tender's own GL number, or else
 * the POS-supplied account or the default linked bank, and it blanks the account when the current
 * user lacks access to it. Search and credit requests rebuild CustomersListBinding and then call
 * CalcIT, so totals follow the visible rows. Print and preview first require a posted receipt,
 * offering to file it, then load the receipt report from FormsSets, fill its parameters and hand
 * it to the printer or a viewer, but only when the EventPrintReport handler returns true. Shared
 * fields such as _isPosted, _isLoading, _isWTChanged and _isDepositChanged steer which paths run.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Export.Pdf;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Threading;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class ReceiptsViewModel : BaseViewModel
    {
        #region Event Subscriptions
        public async void SelectedTenderTypeValueChanged()
        {
            // A posted receipt or cash-book mode keeps its account, and the early return also
            // skips the form refresh and the exchange-rate reload at the end.
            if (_isPosted || IsUsingCashBook)
                return;

            string GLNumber = string.Empty;
            string GLDesc = string.Empty;

            // A fresh entity is made on each change so that an earlier tender's GL values are
            // never reused when no tender is selected.
            tenderTypesEntity = new TenderTypesEntity();

            try
            {
                if (!string.IsNullOrEmpty(SelectedTenderType))
                    tenderTypesEntity = await _receiptsDB.GetGLNumber(SelectedTenderType);

                // When the lookup returns null both strings stay empty, and the finally block then
                // takes the fallback path.
                if (tenderTypesEntity != null)
                {
                    GLNumber = tenderTypesEntity.GLNumber;
                    GLDesc = tenderTypesEntity.Description;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // The account is chosen in finally so that it is still set after a failed lookup,
                // which leaves GLNumber empty and leads to the fallback; IsNullOrEmpty treats a
                // null GL number the same as an empty one.
                if (string.IsNullOrEmpty(GLNumber))
                {
                    // Receipts opened from POS fall back to the account passed in and kept in
                    // _account/_accountDesc, with no access check on this path.
                    if (_fromPOS)
                    {
                        Account = _account;
                        AccountDesc = _accountDesc;
                    }
                    else
                    {
                        accountSecurity = new AccountSecurity();

                        try
                        {
                            //Linked Bank GL Accounts
                            linkedAccount = new LinkedAccount(mSysVariables.dteSessionDate);

                            // The default bank from the linked accounts for the session date is
                            // used only if the current user may access that GL account; otherwise
                            // the account is cleared and the user must pick one.
                            if (await accountSecurity.GLAccountAccess(linkedAccount.DefaultBank, CommonProperties.PL_oCurrentUser.UserName))
                            {
                                Account = linkedAccount.DefaultBank;
                                AccountDesc = linkedAccount.DefaultBankDESC;
                            }
                            else
                            {
                                Account = string.Empty;
                                AccountDesc = string.Empty;
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }
                }
                else
                {
                    accountSecurity = new AccountSecurity();

                    try
                    {
                        //Linked Bank GL Accounts
                        linkedAccount = new LinkedAccount(mSysVariables.dteSessionDate);

                        // The tender's GL account is also subject to the user's access check;
                        // without access the account is cleared rather than the default bank being
                        // used.
                        if (await accountSecurity.GLAccountAccess(GLNumber, CommonProperties.PL_oCurrentUser.UserName))
                        {
                            Account = GLNumber;
                            AccountDesc = GLDesc;
                        }
                        else
                        {
                            Account = string.Empty;
                            AccountDesc = string.Empty;
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }
            }

            // The form refresh and the rate reload run only after the account has been settled,
            // because both follow from the new tender.
            RefreshForm();

            LoadBankExchangeRate();
        }

        /// <summary>
        /// BankExchange Command
        /// </summary>
        public void BankExchangeClick()
        {
            // Reloads the rate on demand, the same call that ends a tender type change.
            LoadBankExchangeRate();
        }
        #endregion

        public void SearchDocumentClick()
        {
            SearchDocument();
        }

        /// <summary>
        /// Each search starts again from CustomersListBindingCopy, the full list, so a new term
        /// never narrows the previous result, and an empty term brings back every row. Text fields
        /// are matched without regard to case, while numbers are matched on their default ToString
        /// text; for example, the term "12.5" matches a ReceiptAmount of 112.50 because "112.50"
        /// contains "12.5".
        /// </summary>
        public void SearchDocument()
        {
            try
            {
                string lcSearch = DocumentSearch;

                // When the full copy is null or empty, the bound list is left as it is and only
                // the recalculation below runs.
                if (CustomersListBindingCopy != null && CustomersListBindingCopy.Count > 0)
                {
                    ObservableCollection<ReceiptsCustomerEntity> customersListBindingCopy = new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBindingCopy);

                    if (!string.IsNullOrEmpty(lcSearch))
                        CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>(customersListBindingCopy.Where(x => x.CustName.ToLower().Contains(lcSearch.ToLower())
                            || (x.Reference.ToLower().Contains(lcSearch.ToLower()))
                            || (x.DocumentNumber.ToLower().Contains(lcSearch.ToLower()))
                              || (x.ReceiptAmount.ToString().Contains(lcSearch.ToLower()))
                              || (x.OrigAmountExcl.ToString().Contains(lcSearch.ToLower()))
                              || (x.OrigAmountIncl.ToString().Contains(lcSearch.ToLower()))
                              || (x.DueAmountExcl.ToString().Contains(lcSearch.ToLower()))
                              || (x.DueAmountIncl.ToString().Contains(lcSearch.ToLower()))
                              || (x.DiscAvailable.ToString().Contains(lcSearch.ToLower()))
                              || (x.DiscTaken.ToString().Contains(lcSearch.ToLower()))
                              || (x.OrderNumber.ToLower().Contains(lcSearch.ToLower()))
                            )
                        );
                    else
                        CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>(customersListBindingCopy);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                // These run in finally so that totals and column widths are refreshed even when
                // filtering throws.
                CalcIT();
                GridColumnResize();
            }
        }

        /// <summary>
        /// Only users with the ARSalesCreditRequests right may raise a credit request. Amounts
        /// typed on the rows are saved before the credit form opens and written back after
        /// RefreshForm and any re-run of the search.
        /// </summary>
        public void ProccessCreditRequest()
        {
            if (!CommonProperties.PL_oCurrentUser.ARSalesCreditRequests)
                return;

            // Each key is DocumentNumber followed directly by LngID, and each value is [DiscTaken,
            // ReceiptAmount]; for example, document "INV100" with LngID 7 gives the key "INV1007".
            Dictionary<string, List<decimal>> dict = new Dictionary<string, List<decimal>>();

            if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
            {
                foreach (ReceiptsCustomerEntity rc in CustomersListBinding)
                {
                    // Only rows with a non-zero receipt or discount are remembered, so untouched
                    // rows take whatever the reload gives them.
                    if (rc.ReceiptAmount != 0 || rc.DiscTaken != 0)
                    {
                        List<decimal> value = new List<decimal>();
                        value.Add(rc.DiscTaken);
                        value.Add(rc.ReceiptAmount);

                        // A key that repeats makes Dictionary.Add throw, and this method has no
                        // catch around it.
                        dict.Add((rc.DocumentNumber + rc.LngID.ToString()), value);
                    }
                }
            }

            // The credit-type sales view model for this customer is built and loaded before the
            // event fires, so the form opened by EventOpenCreditRequestForm can bind to it.
            salesViewModel = new SalesViewModel(ARSalesType.Credit, false, false, true, CustNumber, false);
            salesViewModel.Load();

            if (EventOpenCreditRequestForm != null)
                EventOpenCreditRequestForm.Invoke();

            RefreshForm();

            // The current filter is applied again so that restoring works on the rows the grid
            // shows; remembered rows hidden by the filter are not in CustomersListBinding and do
            // not get their amounts back.
            if (!string.IsNullOrEmpty(DocumentSearch))
                SearchDocument();

            if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
            {
                foreach (ReceiptsCustomerEntity rc in CustomersListBinding)
                {
                    if (dict.ContainsKey((rc.DocumentNumber + rc.LngID.ToString())))
                    {
                        List<decimal> value = new List<decimal>();

                        dict.TryGetValue((rc.DocumentNumber + rc.LngID.ToString()), out value);

                        // A saved discount of zero leaves the reloaded row's discount as it is,
                        // while the receipt amount is always written back, zero included.
                        if (value[0] != 0)
                            rc.DiscTaken = value[0];

                        rc.ReceiptAmount = value[1];
                    }
                }
            }

            // Totals are recalculated once all saved amounts are back in place.
            CalcIT();
        }
        //Show User Entered information
        public async void UserEnteredClick()
        {
            // Only posted receipts have stored user details. For an unposted receipt the message
            // is raised as an InvalidUserOperationException and caught at once, so it appears
            // through the same ErrorDialog as any other error.
            if (!_isPosted)
            {
                try
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                catch (Exception e)
                {
                    ErrorDialog.ShowDialog(e);
                }
                return;
            }

            try
            {
                //Get the UserName
                customerPayEntity = new CustomerPayEntity();
                // The record is looked up by _payIDLoaded; a null result throws
                // NoDataFoundException, which the catch below shows. The open event receives the
                // user name and the system date from that record.
                customerPayEntity = await _receiptsDB.GetDataForUserForm(this._payIDLoaded);

                if (customerPayEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                if (EventOpenUserEnteredForm != null)
                    EventOpenUserEnteredForm.Invoke(customerPayEntity.UserName, customerPayEntity.SystemDate);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #region WITHOLDING TAX

        public void WithholdTaxAmtValueChanged()
        {
            // Changes fired while the screen loads are ignored so that loaded values are not
            // recalculated.
            if (_isLoading)
                return;

            // CalcIT sees _isWTChanged as true only for the length of this call, because the flag
            // is cleared as soon as it returns.
            _isWTChanged = true;
            CalcIT();
            _isWTChanged = false;
        }

        public async void SelectedTaxCodeValueChanged()
        {
            decimal rate = decimal.Zero;

            string WTTaxCode = String.Empty;

            if (!String.IsNullOrEmpty(SelectedTaxCode))
            {
                // WTTaxCodeItems holds the display text and WTTaxCodeHiddenItems holds the
                // matching codes at the same positions; for example, a selection at index 2 uses
                // WTTaxCodeHiddenItems[2].
                if (WTTaxCodeHiddenItems != null && WTTaxCodeHiddenItems.Count > 0)
                    WTTaxCode = WTTaxCodeHiddenItems[WTTaxCodeItems.IndexOf(this.SelectedTaxCode)];
            }

            try
            {
                if (!String.IsNullOrEmpty(WTTaxCode))
                    rate = await _receiptsDB.GetRateWTTaxCode(WTTaxCode);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }

            // The rate stays zero when no code is selected or the lookup fails, so WithholdTax
            // becomes 0 in those cases.
            WithholdTax = rate;
        }
        #endregion 

        #region DEPOSIT

        public void DepositValueChanged()
        {
            // Unlike the withholding flag, _isDepositChanged is left set after CalcIT; this method
            // never clears it.
            this._isDepositChanged = true;

            CalcIT();
        }

        #endregion

        #region PRINT/PREVIEW

        /// <summary>
        /// Sends the receipt to the printer chosen in FormsSets once the user confirms through
        /// EventPrintReport.
        /// </summary>
        public async void PrintData()
        {
            FormsSets forms;

            if (!_isPosted)
            {
                // An unposted receipt must be filed first; answering No cancels printing.
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                    return;

                FileRecordClick();

                // If filing leaves the receipt unposted, nothing is printed.
                if(!_isPosted)
                    return;
            }

            try
            {
                forms = new FormsSets(false, "");

                // LoadData must finish before RCDefault, the report definition path, and
                // PrinterRC, the configured printer, are read.
                await forms.LoadData();

                FileInfo rdfFile = new FileInfo(forms.RCDefault);
                PageReport pageReport = new PageReport(rdfFile);
                report = new PageDocument(pageReport);

                #region Cash Deposit

                if (DepositValue != decimal.Zero)
                {
                    ReceiptsCustomerEntity rc = new ReceiptsCustomerEntity();

                    rc.CustName = this.CustNumber;
                    rc.Reference = "Unapplied Cash";
                    rc.DocumentNumber = "Deposit";
                    rc.CustName = this.CustNumber;
                    rc.CustName = this.CustNumber;
                    rc.CustName = this.CustNumber;
                }

                #endregion

                CompanyEntity ci = await _contractBillingDB.GetCompanyData();
                // Company details are required; without them NoDataFoundException goes to the
                // outer catch and nothing prints.
                if (ci == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // Values are added by parameter name, so each name here has to match a parameter
                // defined in the RCDefault report file.
                ParameterValue CoName = new ParameterValue();
                CoName.Value = ci.Name;
                report.Parameters["CoName"].Values.Add(CoName);

                ParameterValue CoAddress1 = new ParameterValue();
                CoAddress1.Value = ci.Street1;
                report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                ParameterValue CoAddress2 = new ParameterValue();
                CoAddress2.Value = ci.Street2;
                report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                ParameterValue CoCity = new ParameterValue();
                CoCity.Value = ci.City;
                report.Parameters["CoCity"].Values.Add(CoCity);

                ParameterValue CoProvince = new ParameterValue();
                CoProvince.Value = ci.Province;
                report.Parameters["CoProvince"].Values.Add(CoProvince);

                ParameterValue CoPostal = new ParameterValue();
                CoPostal.Value = ci.Postal;
                report.Parameters["CoPostal"].Values.Add(CoPostal);

                ParameterValue CoPhone1 = new ParameterValue();
                CoPhone1.Value = ci.Phone1;
                report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                ParameterValue CoPhone2 = new ParameterValue();
                CoPhone2.Value = ci.Phone2;
                report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                ParameterValue CoFax = new ParameterValue();
                CoFax.Value = ci.Fax;
                report.Parameters["CoFax"].Values.Add(CoFax);

                ParameterValue CoEmail = new ParameterValue();
                CoEmail.Value = ci.Email;
                report.Parameters["CoEmail"].Values.Add(CoEmail);

                ParameterValue CoCK = new ParameterValue();
                CoCK.Value = ci.CK;
                report.Parameters["CoCK"].Values.Add(CoCK);

                ParameterValue CoVAT = new ParameterValue();
                CoVAT.Value = ci.VAT;
                report.Parameters["CoVAT"].Values.Add(CoVAT);

                ParameterValue ReportFooter = new ParameterValue();
                ReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                ParameterValue logoPath = new ParameterValue();
                // The logo bytes are passed as Base64 text, with an empty string when the company
                // has no logo; a separate parameter carries the logo setting.
                logoPath.Value = (ci.Logo == null) ? string.Empty : Convert.ToBase64String(ci.Logo);
                report.Parameters["logoPath"].Values.Add(logoPath);

                ParameterValue IsLogoDisplayed = new ParameterValue();
                IsLogoDisplayed.Value = mSysVariables.PL_LogoARReceipts;
                report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);

                ParameterValue Customer = new ParameterValue();
                Customer.Value = CustName;
                report.Parameters["Customer"].Values.Add(Customer);

                ParameterValue Reference = new ParameterValue();
                // The reference joins the source document and the comment, for example "CHQ123,
                // deposit".
                Reference.Value = SourceDoc + ", " + Comment;
                report.Parameters["Reference"].Values.Add(Reference);

                ParameterValue Date = new ParameterValue();
                Date.Value = DocumentDate;
                report.Parameters["Date"].Values.Add(Date);

                ParameterValue ReceiptTotal = new ParameterValue();
                // The total and the withholding amount are both formatted in the customer's
                // currency.
                ReceiptTotal.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                report.Parameters["ReceiptTotal"].Values.Add(ReceiptTotal);

                ParameterValue WT = new ParameterValue();
                WT.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode);
                report.Parameters["WithholdingTax"].Values.Add(WT);

                // A printer is set only when one is configured; a failure to set it is raised
                // again as InvalidPrinterException naming that printer and is shown by the outer
                // catch.
                if (!String.IsNullOrEmpty(forms.PrinterRC))
                {
                    try
                    {
                        report.Printer.PrinterName = forms.PrinterRC;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(forms.PrinterRC);
                    }
                }

                // Printing happens only when a subscriber exists and returns true, which lets the
                // view cancel the job.
                if (EventPrintReport != null && EventPrintReport.Invoke())
                    GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                try
                {
                    // The report reference is dropped and a collection is forced once printing is
                    // done; any exception from these steps is ignored.
                    if (report != null)
                        report = null;

                    System.GC.WaitForPendingFinalizers();
                    System.GC.Collect();
                }
                catch (Exception)
                {
                }
                                
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Builds the same posted-only receipt report as PrintData, with no cash-deposit block and
        /// no printer selection, and shows it in a viewer.
        /// </summary>
        public async void PreviewData()
        {
            FormsSets forms;

            if (!_isPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                    return;

                FileRecordClick();

                if (!_isPosted)
                    return;
            }

            try
            {
                forms = new FormsSets(false, "");

                // LoadData must finish before RCDefault is read to locate the report definition.
                await forms.LoadData();

                FileInfo rdfFile = new FileInfo(forms.RCDefault);
                PageReport pageReport = new PageReport(rdfFile);
                report = new PageDocument(pageReport);

                CompanyEntity ci = await _contractBillingDB.GetCompanyData();
                // Missing company data stops the preview with NoDataFoundException, shown by the
                // outer catch.
                if (ci == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                ParameterValue CoName = new ParameterValue();
                CoName.Value = ci.Name;
                report.Parameters["CoName"].Values.Add(CoName);

                ParameterValue CoAddress1 = new ParameterValue();
                CoAddress1.Value = ci.Street1;
                report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                ParameterValue CoAddress2 = new ParameterValue();
                CoAddress2.Value = ci.Street2;
                report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                ParameterValue CoCity = new ParameterValue();
                CoCity.Value = ci.City;
                report.Parameters["CoCity"].Values.Add(CoCity);

                ParameterValue CoProvince = new ParameterValue();
                CoProvince.Value = ci.Province;
                report.Parameters["CoProvince"].Values.Add(CoProvince);

                ParameterValue CoPostal = new ParameterValue();
                CoPostal.Value = ci.Postal;
                report.Parameters["CoPostal"].Values.Add(CoPostal);

                ParameterValue CoPhone1 = new ParameterValue();
                CoPhone1.Value = ci.Phone1;
                report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                ParameterValue CoPhone2 = new ParameterValue();
                CoPhone2.Value = ci.Phone2;
                report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                ParameterValue CoFax = new ParameterValue();
                CoFax.Value = ci.Fax;
                report.Parameters["CoFax"].Values.Add(CoFax);

                ParameterValue CoEmail = new ParameterValue();
                CoEmail.Value = ci.Email;
                report.Parameters["CoEmail"].Values.Add(CoEmail);

                ParameterValue CoCK = new ParameterValue();
                CoCK.Value = ci.CK;
                report.Parameters["CoCK"].Values.Add(CoCK);

                ParameterValue CoVAT = new ParameterValue();
                CoVAT.Value = ci.VAT;
                report.Parameters["CoVAT"].Values.Add(CoVAT);

                ParameterValue ReportFooter = new ParameterValue();
                ReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                ParameterValue logoPath = new ParameterValue();
                // As in printing, a missing logo becomes an empty string and any other logo is
                // passed as Base64 text.
                logoPath.Value = (ci.Logo == null) ? string.Empty : Convert.ToBase64String(ci.Logo);
                report.Parameters["logoPath"].Values.Add(logoPath);

                ParameterValue IsLogoDisplayed = new ParameterValue();
                IsLogoDisplayed.Value = mSysVariables.PL_LogoARReceipts;
                report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);

                ParameterValue Customer = new ParameterValue();
                Customer.Value = CustName;
                report.Parameters["Customer"].Values.Add(Customer);

                ParameterValue Reference = new ParameterValue();
                Reference.Value = SourceDoc + ", " + Comment;
                report.Parameters["Reference"].Values.Add(Reference);

                ParameterValue Date = new ParameterValue();
                Date.Value = DocumentDate;
                report.Parameters["Date"].Values.Add(Date);

                ParameterValue ReceiptTotal = new ParameterValue();
                ReceiptTotal.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                report.Parameters["ReceiptTotal"].Values.Add(ReceiptTotal);

                ParameterValue WT = new ParameterValue();
                WT.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode);
                report.Parameters["WithholdingTax"].Values.Add(WT);

                // The viewer opens only when the EventPrintReport handler exists and returns true.
                if (EventPrintReport != null && EventPrintReport.Invoke())
                {
                    // A new viewer view model is made for each preview and given the finished
                    // document before EventOpenActiveReportViewer asks the view to show it.
                    activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Receipt";
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

                    if (EventOpenActiveReportViewer != null)
                        EventOpenActiveReportViewer.Invoke();
                }

                try
                {
                    // The report field is cleared after the viewer event returns, and any
                    // exception from the forced collection is ignored.
                    if (report != null)
                        report = null;

                    System.GC.WaitForPendingFinalizers();
                    System.GC.Collect();
                }
                catch (Exception)
                {
                }

            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion
    }
}
