/*
 * Handles the later steps of a customer receipt in the accounts-receivable receipts screen. It
 * checks a receipt before it is recorded, records it, and emails it as a PDF built from a
 * page-report template. It also edits withholding-tax lines, compares penalty arrears with
 * overdue-interest allocations, fills the receipt report dataset, extracts attached documents and
 * opens the journal and CRM views. The methods share the allocation lines in CustomersListBinding,
 * the amounts Total, CustReceiptAmt, BankAmount and DepositValue, and the _isPosted flag. Email
 * records an unposted receipt first through FileRecordClick. Questions go through MessageBox,
 * forms are opened through the Event delegates the view supplies, and many methods report errors
 * through ErrorDialog instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using GalaSoft.MvvmLight.Ioc;
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Viewer.Win;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class ReceiptsViewModel : BaseViewModel
    {
        #region Email
        /// <summary>
        /// Because this is async void, callers cannot await it or catch its errors, so every
        /// failure is handled by the outer catch here.
        /// </summary>
        public async void Email()
        {
            // An unposted receipt must be recorded before it can be emailed; declining the
            // question leaves the receipt unchanged.
            if (_isPosted == false)
            {

                if (MessageBox.Show(SystemVariables.TransactionRecord,
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }

                // Recording may fail or be refused by validation, so _isPosted is checked again
                // afterwards and the email stops if it is still false.
                FileRecordClick();

                if (_isPosted == false)
                {
                    return;
                }
            }

            var formLocation = string.Empty;

            try
            {
                var email = new HelperClasses.Email();
                var forms = new FormsSets(false, "");

                // Loading the forms set supplies both the receipt template path (RCDefault) and
                // the ReceivablesEmailRC value passed to SendMail.
                await forms.LoadData();

                formLocation = forms.RCDefault;
                var EmailAddress = string.Empty;

                // A failed or empty customer lookup is not fatal: the address stays empty and the
                // report is still built.
                try
                {
                    var x = await _customerDB.GetSingleCustomer(CustNumber);

                    var result = x.FirstOrDefault();

                    if(result != null)
                    {
                        EmailAddress = result.Email;
                   }
                }
                catch
                {
                    EmailAddress = string.Empty;
                }

                var arReport = new PageReport(new FileInfo(formLocation)); //load the report

                this.report = new PageDocument(arReport);

                // The company record supplies the header parameters; without it a
                // NoDataFoundException is thrown and the outer catch shows it.
                var customer = await _contractBillingDB.GetCompanyData();

                if (customer == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                this.report.Parameters["CoName"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Name });
                this.report.Parameters["CoAddress1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Street1 });
                this.report.Parameters["CoAddress2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Street2 });
                this.report.Parameters["CoCity"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.City });
                this.report.Parameters["CoProvince"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Province });
                this.report.Parameters["CoPostal"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Postal });

                this.report.Parameters["CoPhone1"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Phone1 });
                this.report.Parameters["CoPhone2"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Phone2 });
                this.report.Parameters["CoFax"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Fax });
                this.report.Parameters["CoEmail"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Email });
                
                this.report.Parameters["CoCK"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.CK });
                this.report.Parameters["CoVAT"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.VAT });

                this.report.Parameters["ReportFooter"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SystemVariables.PL_ReportFooter });

                // The logo bytes are passed to the report as a Base64 string, with an empty string
                // when there is no logo.
                this.report.Parameters["logoPath"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = customer.Logo == null ? string.Empty : Convert.ToBase64String(customer.Logo) });

                this.report.Parameters["IsLogoDisplayed"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = mSysVariables.PL_LogoARReceipts });
                
                this.report.Parameters["Customer"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = CustName });
                // The reference shown on the receipt is the source document and the comment joined
                // by a comma, for example "RC100, March payment".
                this.report.Parameters["Reference"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = SourceDoc + ", " + Comment + "" });

                this.report.Parameters["Date"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = DocumentDate });

                // Both amounts are formatted in the customer's currency, not the company's.
                this.report.Parameters["ReceiptTotal"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode) });
                
                this.report.Parameters["WithholdingTax"].Values.Add(new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue { Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode) });
                
                // The PDF is exported and mailed only when the view has subscribed
                // EventPrintReport and that handler returns true; with no subscriber nothing is
                // sent.
                if (EventPrintReport != null && EventPrintReport.Invoke())
                {
                    // The PDF is written to the user's Internet cache folder, and that path is
                    // passed to SendMail as the attachment.
                    var outputLocation = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\ Receipt.pdf";
                     
                    var pdf = new PdfExport();
                    pdf.Export(this.report,outputLocation);
                    email.SendMail(EmailAddress, "Receipt from " + mSysVariables.PL_CurrentCompanyName, forms.ReceivablesEmailRC, outputLocation, null, null);
                }

                try
                {
                    // The report reference is dropped before the forced collection so that the
                    // page document can be reclaimed.
                    if (this.report != null)
                    {
                        this.report = null;
                    }

                    // clean up memory
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region FileRecordClick

        /// <summary>
        /// Guards against starting a second record while one is running, sets the shared record
        /// markers, runs ReceiptRecord and always clears the markers in finally, even when
        /// recording throws.
        /// </summary>
        public void FileRecordClick()
        {
            // Both the instance flag and the shared SystemVariables.PL_NameRecord must show a
            // record in progress for the call to be ignored.
            if (_isRecordInProgress && SystemVariables.PL_NameRecord == "Record")
            {
                return;
            }

            try
            {
                _isRecordInProgress = true;
                SystemVariables.PL_NameRecord = "Record";
                
                ReceiptRecord();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                _isRecordInProgress = false;
                SystemVariables.PL_NameRecord = "";

                // After any outcome, the process-credit-request button follows the Record button's
                // enabled state, but only when that button is visible.
                if (ProccessCreditRequestVisible)
                {
                    IsProccessCreditRequestEnabled = IsRecordEnabled;
                }
            }
        }

        #endregion

        #region RecordValidation

        /// <summary>
        /// Returns true only if every check passes. A thrown exception is shown in the error dialog
        /// and turns into false, and a No or Cancel answer returns false. Some Yes answers change
        /// CustReceiptAmt or DepositValue along the way.
        /// </summary>
        public bool RecordValidation()
        {
            try
            {
                if (string.IsNullOrEmpty(CustNumber) || string.IsNullOrEmpty(CustomerCurrencyCode))
                {
                    throw new InvalidUserOperationException(
                        ExceptionMessage.SelectCustomerMessage);
                }

                if (string.IsNullOrEmpty(Account))
                {
                    throw new InvalidUserOperationException(
                        ExceptionMessage.SelectBankException);
                }

                // This branch is taken when no receipt amount was entered but the allocations add
                // up to a non-zero total. Example: CustReceiptAmt 0 and Total 150; answering Yes
                // sets CustReceiptAmt to 150 and marks _isFromRecord.
                if (CustReceiptAmt == decimal.Zero && CustReceiptAmt != Total)
                {
                    if (MessageBox.Show(ExceptionMessage.ReceiptsAmountException,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo ,
                        MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }

                    _isFromRecord = true;
                    CustReceiptAmt = Total;
                }

                // This branch is taken when no bank amount was entered although a receipt amount
                // exists.
                if (BankAmount == decimal.Zero && BankAmount != CustReceiptAmt)
                {
                    bool IsTaxaply = false;

                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        // Looks for any allocation line with a non-zero withholding tax.
                        foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                        {
                            if (item.WHTax != 0)
                            {
                                IsTaxaply = true;
                            }
                        }
                    }

                    // When withholding tax applies and the bank amount field is disabled, the
                    // question is skipped. Answering Yes sends focus to the bank amount and stops;
                    // No carries on with a zero bank amount.
                    if (IsTaxaply == false || IsBankAmountEnable)
                    {
                        if (MessageBox.Show(ExceptionMessage.BankAmountException,
                                            SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            IsBankAmountFocusable = true;
                            return false;
                        }
                    }
                }

                // A date more than 7 days either side of the session date stops the record unless
                // the user answers Yes.
                if (DocumentDate > mSysVariables.dteSessionDate.AddDays(7))
                {

                    if (MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate, Application.ProductName,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }
                }

                if (DocumentDate < mSysVariables.dteSessionDate.AddDays(-7))
                {

                    if (MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate, Application.ProductName,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return false;
                    }
                }

                // A receipt document number is required; the exception thrown here is caught below
                // and shown.
                if (string.IsNullOrEmpty(SourceDoc))
                {
                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.ReceiptDocNumberException);
                }

                // CalcIT(false) runs before the receipt amount is compared with Total, so whatever
                // it updates is in place before Total and DepositValue are read.
                CalcIT(false);

                // When the entered amount differs from the allocated total, Yes moves the
                // difference into the deposit, No keeps the amounts as they are, and Cancel stops.
                // Example: DepositValue 0, CustReceiptAmt 500, Total 450 gives a deposit of 50.
                if (CustReceiptAmt != decimal.Zero && CustReceiptAmt != Total)
                {
                    decimal amt = DepositValue + (CustReceiptAmt - Total);

                    switch (MessageBox.Show(ExceptionMessage.ReceiptDoesNotMatch, Application.ProductName,
                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                    {
                        case DialogResult.Yes:
                            DepositValue = amt;
                            break;

                        case DialogResult.Cancel:
                            return false;
                    }
                }

                // Without a deposit, at least one line must carry a discount or a receipt amount,
                // or there is nothing to record.
                if (DepositValue == decimal.Zero)
                {
                    int count = 0;

                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                        {
                            if ((item.DiscTaken + item.ReceiptAmount) != decimal.Zero)
                            {
                                count++;
                            }
                        }
                    }

                    if (count == 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ReceiptProcessException);
                    }
                }

                // Each line's discount plus receipt must lie between zero and its due amount, on
                // the same side of zero. Example: due 100 with discount 5 and receipt 100 gives
                // 105 and fails; due -40 with -50 fails; due 100 with -10 fails through the last
                // branch. The line number in each message is the zero-based index in the list.
                if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                {
                    foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                    {
                        decimal tot = item.DiscTaken + item.ReceiptAmount;

                        if (item.DueAmountIncl > 0 && tot > 0)
                        {
                            if (tot > item.DueAmountIncl)
                            {
                                throw new InvalidUserOperationException(
                                    string.Format(ExceptionMessage.TotalExceedDueAmount,
                                                  CustomersListBinding.IndexOf(item)));
                            }
                        }
                        else if (item.DueAmountIncl < 0 && tot < 0)
                        {
                            if (tot < item.DueAmountIncl)
                            {
                                throw new InvalidUserOperationException(
                                    string.Format(ExceptionMessage.TotalLessthenDueAmount,
                                                  CustomersListBinding.IndexOf(item)));
                            }
                        }
                        else if (tot != 0)
                        {
                            throw new InvalidUserOperationException(
                                string.Format(ExceptionMessage.TotalExceedDueAmount,
                                              CustomersListBinding.IndexOf(item)));
                        }

                        // A discount taken with no receipt on the same line needs confirmation; No
                        // stops validation at that line.
                        if (item.DiscTaken != decimal.Zero && item.ReceiptAmount == decimal.Zero &&
                            MessageBox.Show(
                                string.Format(ExceptionMessage.DiscountWithoutReceipts,
                                              CustomersListBinding.IndexOf(item)),
                                Application.ProductName, MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            return false;
                        }
                    }
                }

                // A negative receipt total is allowed only when the user confirms it.
                if (Total < decimal.Zero && MessageBox.Show(ExceptionMessage.ReceiptTotalException, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    return false;
                }

                return true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return false;
            }
        }

        #endregion

        #region ChangeWTClick

        /// <summary>
        /// Opens the tax-line picker for the withholding tax. It fills the picker from _clTaxLine,
        /// lets the user edit the amounts, then writes them back and recomputes WithholdTaxAmt.
        /// </summary>
        public void ChangeWTClick()
        {
            try
            {
                // A new picker view model is created on each click, so earlier edits in the picker
                // are not carried over.
                taxLinePickerViewModel = new TaxLinePickerViewModel();
                taxLinePickerViewModel.LineAmount = WithholdTaxAmt;

                clTaxLine lTaxLine = _clTaxLine;

                if (lTaxLine != null && lTaxLine.Count > 0)
                {
                    if (taxLinePickerViewModel.TaxLineList == null)
                    {
                        taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                    }
                    {
                        TaxLineEntity temp;
                        for (int i = 0; i < lTaxLine.Count; i++)
                        {
                          
                            temp = new TaxLineEntity();
                            temp.TaxAuthorities = lTaxLine.get_DetailLine(i).DefinitionName;

                            // Only the three listed statuses are mapped to text; any other status
                            // leaves Status unset.
                            switch (lTaxLine.get_DetailLine(i).Status)
                            {
                                case modTxFunctions.PL_TaxStatus.taxExempt:
                                    temp.Status = "Exempt";
                                    break;

                                case modTxFunctions.PL_TaxStatus.taxNonTaxable:
                                    temp.Status = "Non Taxable";
                                    break;

                                case modTxFunctions.PL_TaxStatus.taxTaxable:
                                    temp.Status = "Taxable";
                                    break;
                            }

                            temp.Rate = lTaxLine.get_DetailLine(i).Rate;
                            temp.IsIncluded = lTaxLine.get_DetailLine(i).Included;
                            temp.IsItemExempt = lTaxLine.get_DetailLine(i).ItemIsExempt;
                            temp.IsSourceExempt = lTaxLine.get_DetailLine(i).SourceIsExempt;

                            // A detail line whose computed tax is zero is shown with the whole
                            // current withholding amount instead.
                            if (lTaxLine.get_DetailLine(i).ReturnTaxAmount() != decimal.Zero)
                            {
                                temp.TaxAmount = lTaxLine.get_DetailLine(i).ReturnTaxAmount();
                            }
                            else
                            {
                                temp.TaxAmount = WithholdTaxAmt;
                            }

                            taxLinePickerViewModel.TaxLineList.Add(temp);
                        }
                    }
                }

                // If the handler returns false the changes are discarded. With no handler
                // subscribed, the code still goes on to write back the amounts.
                if (EventOpenTaxLinePickerForm != null && !EventOpenTaxLinePickerForm.Invoke())
                {
                    return;
                }

                if (lTaxLine != null && lTaxLine.Count > 0)
                {
                    for (int i = 0; i < lTaxLine.Count; i++)
                    {
                        if (taxLinePickerViewModel.TaxLineList != null && taxLinePickerViewModel.TaxLineList.Count > 0)
                        {
                            // The picker entry at the same index as each detail line is written
                            // back, relying on the list having been built in detail-line order
                            // above.
                            lTaxLine.get_DetailLine(i).EnterTaxAmount = taxLinePickerViewModel.TaxLineList[i].TaxAmount;
                        }
                    }

                    // WithholdTaxAmt is replaced only when the tax line accepts the entered
                    // amounts; otherwise it keeps its earlier value.
                    if (!lTaxLine.LineNotValid)
                    {
                        WithholdTaxAmt = lTaxLine.ReturnTotalTax();
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region CheckArrears

        /// <summary>
        /// Returns true when the customer's penalty arrears exceed the overdue-interest amounts
        /// allocated on this receipt. Example: arrears 120 against allocations 100 gives true.
        /// </summary>
        public async Task<bool> CheckArrears()
        {
            decimal penaltyArrears = await CalcPenaltyArrears();

            decimal overdueInterestAllocations = CalcOverdueInterestAllocations();

            return penaltyArrears > overdueInterestAllocations;
        }

        #endregion

        #region CalcPenaltyArrears
        /// <summary>
        /// Sums the Amount of every row returned by GetPenaltySum for the current customer. When
        /// the lookup fails the error is shown and the sum so far, normally 0, is returned.
        /// </summary>
        public async Task<decimal> CalcPenaltyArrears()
        {
            decimal penaltyArrears = 0;

            try
            {
                var custTransactionDT = new ObservableCollection<CustomerTransactionDTEntity>(
                    await _receiptsDB.GetPenaltySum(CustNumber));

                if (custTransactionDT != null && custTransactionDT.Count > 0)
                {
                    foreach (CustomerTransactionDTEntity row in custTransactionDT)
                    {
                        penaltyArrears +=  row.Amount;
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

            return penaltyArrears;
        }
        #endregion

        #region CalculatePenaltyAllocations

        /// <summary>
        /// Sums ReceiptsAmt over the lines whose Reference contains the overdue-interest marker
        /// text; the match is case-sensitive and can occur anywhere in the reference. An empty or
        /// null list gives 0.
        /// </summary>
        public decimal CalcOverdueInterestAllocations()
        {
            decimal overdueInterestAllocations = 0;

            if (CustomersListBinding != null && CustomersListBinding.Count > 0)
            {
                for (int i = 0; i < CustomersListBinding.Count; i++)
                {
                    //This line is for identifying penalty interest receipts 
                    if (CustomersListBinding[i].Reference.IndexOf("OVERDUE INTEREST (") >= 0)
                    {
                        overdueInterestAllocations +=
                            CustomersListBinding[i].ReceiptsAmt;
                    }
                }
            }
            return overdueInterestAllocations;
        }

        #endregion

        #region DocDateChange

        /// <summary>
        /// When the document date changes on an unposted receipt, the form is refreshed; if any
        /// line already has amounts, the user is asked first.
        /// </summary>
        public void DocDateChange()
        {
            try
            {
                if (_isPosted == false)
                {
                    if (CustomersListBinding != null && CustomersListBinding.Count > 0)
                    {
                        for (int i = 0; i < CustomersListBinding.Count; i++)
                        {
                            // Only the first line with a discount or receipt triggers the
                            // question. Any answer other than No goes on to refresh, and No leaves
                            // the form and its allocations as they are.
                            if (CustomersListBinding[i].DiscTaken + CustomersListBinding[i].ReceiptAmount != decimal.Zero)
                            {
                                if (MessageBox.Show(ExceptionMessage.DocDateChange, SystemVariables.ApplicationProductName,
                                                    MessageBoxButtons.YesNo,
                                                    MessageBoxIcon.Question) != DialogResult.No)
                                {
                                    break;
                                }

                                return;
                            }
                        }
                    }

                    RefreshForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region CloseFormClick

        public void CloseFormClick()
        {
            if (EventCloseReceiptForm != null)
            {
                EventCloseReceiptForm.Invoke();
            }
        }

        #endregion

        #region DocumentSearchAndDelete

        /// <summary>
        /// Only while the receipt is still unrecorded (IsRecordEnabled), passes the _tempGuid key
        /// and an empty string to the repository's DocumentSearchAndDelete.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsRecordEnabled)
                {
                    await _commonAccessDB.DocumentSearchAndDelete(_tempGuid, "");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region JournalEntryWithAdmin

        /// <summary>
        /// True means the current user has no general-ledger journal-entry right and is not an
        /// administrator.
        /// </summary>
        public bool JournalEntryWithAdmin()
        {
            return CommonProperties.PL_oCurrentUser.GLJourEnt == false &&
                   CommonProperties.PL_oCurrentUser.IsAdmin == false;
        }

        #endregion

        #region SalesWithAdmin

        /// <summary>
        /// True means the current user has no sales-invoice right and is not an administrator.
        /// </summary>
        public bool SalesWithAdmin()
        {
            return CommonProperties.PL_oCurrentUser.ARSalesInvoices == false &&
                  CommonProperties.PL_oCurrentUser.IsAdmin == false;
        }
        #endregion

        /// <summary>
        /// Builds the receipt report dataset: one row per line that has a receipt amount, an extra
        /// unapplied-cash row when there is a deposit, and a company row with the logo.
        /// </summary>
        public async Task<dsReceipt> Filldata(bool DisplayLogo)
        {
            var dsReceiptObj = new dsReceipt();

            if (CustomersListBinding != null && CustomersListBinding.Count > 0)
            {
                foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                {
                    // Lines with only a discount and no receipt amount are left out of the report.
                    if ((item.ReceiptAmount != 0))
                    {
                        DataRow row = dsReceiptObj.tblReceipts.NewRow();
                        row["CustName"] = item.CustName;
                        row["Reference"] = item.Reference;
                        row["Invoice"] = item.DocumentNumber;
                        row["Order"] = item.OrderNumber;

                        row["OrigAmt"] = item.OrigAmountIncl;

                        // For anything but a credit note the amount still owing is net of this
                        // receipt. Example: due 200, receipt 150, discount 10 gives 40. Credit
                        // notes show their due amount unchanged.
                        if (item.TransType != (int)mEnums.PL_CustTransType.CRNOTE)
                        {
                            row["AmtOwing"] = item.DueAmountIncl - (item.ReceiptAmount + item.DiscTaken);
                        }
                        else
                        {
                            row["AmtOwing"] = item.DueAmountIncl;
                        }
                        row["DiscAvail"] = item.DiscAvailable;
                        row["DiscTaken"] = item.DiscTaken;
                        row["ReceiptAmt"] = item.ReceiptAmount;
                        row["Date"] = item.JournalDate;
                        row["NAPrintMethod"] = this.NAConsolidated;
                        row["TransType"] = item.TransType;
                        dsReceiptObj.Tables[0].Rows.Add(row);
                    }
                }
            }

            // The deposit is shown as a negative original and owing amount with a positive receipt
            // amount; a deposit of 50 gives -50, -50 and 50. This row has no Date value.
            if (DepositValue != decimal.Zero)
            {
                DataRow row = dsReceiptObj.tblReceipts.NewRow();
                row["CustName"] = CustName;
                row["Reference"] = "Unapplied Cash";
                row["Invoice"] = "Deposit";
                row["Order"] = "";
                row["OrigAmt"] = DepositValue * -1;
                row["AmtOwing"] = DepositValue * -1;
                row["DiscAvail"] = 0;
                row["DiscTaken"] = 0;
                row["ReceiptAmt"] = DepositValue;
                row["NAPrintMethod"] = this.NAConsolidated;
                dsReceiptObj.Tables[0].Rows.Add(row);
            }

            var data = await _contractBillingDB.GetCompanyData();

            // The company row is added only when company data exists, so without it the report
            // gets no logo row.
            if (data != null)
            {
                DataRow row = dsReceiptObj.tblCompany.NewRow();
                row["imgLogo"] = data.Logo;
                row["bitDisplayLogo"] = DisplayLogo;
                dsReceiptObj.Tables[1].Rows.Add(row);
            }

            return dsReceiptObj;

        }

        /// <summary>
        /// Fetches the documents stored under the receipt's source document number, writes each one
        /// to the Internet cache folder and lists them for the attachments form. It returns the
        /// Paths list that this method creates anew on each call.
        /// </summary>
        public async Task<List<string>> GetAttachedFiles()
        {
            Paths = new List<string>();

            var docs = new DocumentEntity();
            docs.DocumentNumber = SourceDoc;
            var docso = await _freehandQuotesDB.DocumentsSearch(docs);

            SearchedFiles = new ObservableCollection<DocumentEntity>(docso);

            emailDocumentAttachmentsViewModel = new EmailDocumentAttachmentsViewModel();

            if(emailDocumentAttachmentsViewModel.Attachments != null &&  emailDocumentAttachmentsViewModel.Attachments.Count >0)
            {
                emailDocumentAttachmentsViewModel.Attachments.Clear();
            }

            foreach (DocumentEntity item in SearchedFiles)
            {
                var element = new System.Windows.Forms.ListViewItem(System.IO.Path.GetFileName(item.FileName));

                var location = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + Path.GetFileName(item.FileName);

                // Files with the same name overwrite each other in the cache folder, because only
                // the file name is kept from the stored path.
                File.WriteAllBytes(location, item.File);

                element.ImageKey = Path.GetFileName(item.FileName);

                // After this, each SearchedFiles entry points at its local copy on disk rather
                // than at the stored file name.
                item.FileName = location;

                emailDocumentAttachmentsViewModel.Attachments.Add(element);
            }

            // The attachments form is opened only after all files have been written.
            if (EventOpenAttachementForm != null)
            {
                EventOpenAttachementForm.Invoke();
            }

            return Paths;
        }

        #region ViewJournalEntryClick

        /// <summary>
        /// Shows the journal entry of a receipt that has already been recorded; while recording is
        /// still possible it throws, and the error dialog shows the reason.
        /// </summary>
        private async void ViewJournalEntryClick()
        {
            try
            {
                if (IsRecordEnabled)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ViewJournalEntry);
                }

                // The journal id is looked up from the loaded payment id, and the report view
                // model builds the journal reports for that id, date and document.
                var salesViewModel = new SalesFormJEReportViewModel(
                    await _receiptsDB.GetJournalIdFromCode(_payIDLoaded), DocumentDate, SourceDoc, false, false);

                // The reports are kept in _arJEReports so the viewer opened by the event can
                // display them.
                _arJEReports = salesViewModel.arJEReports;

                if (EventOpenActiveReportViewerJournal != null)
                {
                    EventOpenActiveReportViewerJournal.Invoke();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion ViewJournalEntryClick

        #region For CRM

        /// <summary>
        /// Updates the CRM button. An empty argument disables it; otherwise the activity count is
        /// fetched and shown in the label, for example "CRM (3)", or plain "CRM" when the count
        /// string is "0".
        /// </summary>
        private async void GetCustomerCRMdetails(string customerName)
        {
            if (string.IsNullOrWhiteSpace(customerName))
            {
                IsCRMEnabled = false;
                CRMLabel = "CRM";
                return;
            }

            string CRMcount = await new CRMActivityDB().GetCRMCustomerDetails(customerName);

            CRMLabel = CRMcount == "0" ? "CRM" : "CRM ("+ CRMcount + ")";

            IsCRMEnabled = true;

        }
        /// <summary>
        /// Opens the CRM form for the current customer number, then refreshes the CRM label and
        /// enabled state once the event call returns.
        /// </summary>
        private void OpenCRMClick()
        {
            try
            {
                if (EventOpenCRMUserProcessingForm != null)
                {
                    EventOpenCRMUserProcessingForm.Invoke(CustNumber);
                }

                // GetCustomerCRMdetails is async void, so the refresh is not awaited and its
                // errors do not reach this catch.
                GetCustomerCRMdetails(CustNumber);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion



    }
}
