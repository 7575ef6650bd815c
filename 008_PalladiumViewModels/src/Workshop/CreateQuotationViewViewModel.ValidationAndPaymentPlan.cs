/*
 * Validates a workshop quote, process job or regular invoice before it is recorded, runs the
 * split-payment and installment payment-plan steps, locks the form once a record is made, and
 * loads the document's revision numbers. CheckValidation is the entry point of the checks: it runs
 * header rules first, then the reference, sales person, department and line checks, and ends with
 * the split-payment step, stopping at the first failure. Most failure paths clear _recordTag
 * before returning false. _defaultOptions, _transactionType, ProcessDocDTEntities, SelectedPayment
 * and Total are read throughout. IsSplitPmtUsed and the reused _splitPaymentsViewModel carry
 * split-payment state between attempts until LockDownAfterRecord resets the flag.
 */
using Newtonsoft.Json;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using System.Xml.Serialization;
using DevExpress.Xpf.Grid;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Private Methods
        /// <summary>
        /// Returns true when a department is chosen; a blank value or the "- None -" entry is
        /// judged by RDepartmentReq: 1 asks a Yes/No question and only Yes lets it pass, 2 shows an
        /// error and fails, and any other value lets the blank pass silently.
        /// </summary>
        private bool CheckDepartment()
        {
            if (string.IsNullOrEmpty(SelectedDepartment) || (SelectedDepartment == "- None -"))
            {
                if (_defaultOptions.RDepartmentReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankWarning, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                    System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes) { _recordTag = string.Empty; return false; }
                }
                else if (_defaultOptions.RDepartmentReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankError, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Exclamation); _recordTag = string.Empty; return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Same rule as CheckDepartment, driven by SalesPersonReq, but only a null or empty name
        /// counts as blank, so there is no placeholder entry to match here.
        /// </summary>
        private bool CheckSalesPerson()
        {
            if (string.IsNullOrEmpty(SelectedSalesPerson))
            {
                if (_defaultOptions.SalesPersonReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankWarning, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                    System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes) { _recordTag = string.Empty; return false; }
                }
                else if (_defaultOptions.SalesPersonReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankError, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Exclamation);   _recordTag = string.Empty; return false;
                }
            }
            return true;
        }
        private bool CheckReferenceNumberBlank()
        {
            // The null test must come first so Trim is never called on null; a reference of only
            // spaces trims to length 0 and counts as blank.
            if ((Reference == null) || (Reference.Trim().Length == 0))
            {
                if (_defaultOptions.RefReq == 1) //Warning
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankWarning, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                    System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes) { _recordTag = string.Empty; return false; }
                }
                else if (_defaultOptions.RefReq == 2) //Error
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankError, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Exclamation); _recordTag = string.Empty; return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Checks the grid lines and returns false after showing a message, or when an exception is
        /// raised and shown in the error dialog; a null line collection also fails.
        /// </summary>
        private bool CheckIfValidLineToPost()
        {
            try
            {
                if (ProcessDocDTEntities != null)
                {
                    // A single line with no Number counts as no lines at all. Example: one empty
                    // grid row fails here, while two rows where only one has a Number pass on to
                    // the per-line checks.
                    if ((ProcessDocDTEntities.Count == 0) ||
                        (ProcessDocDTEntities.Count == 1 && ProcessDocDTEntities.Any(x => x.Number == null || x.Number == string.Empty)))
                    {
                        System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.InvalidLineMessage), System.Windows.Forms.Application.ProductName,
                                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        return false;
                    }
                    if (ProcessDocDTEntities.Count > 0)
                    {
                        // i counts every row, including rows with no Number, so the line numbers
                        // in the messages are 1-based grid positions.
                        int i = 0;
                        foreach (SalesEntity item in ProcessDocDTEntities)
                        {
                            if (!string.IsNullOrEmpty(item.Number)) //if Number is provided
                            {
                                // Rows with a Number must have a tax code; a code made only of
                                // spaces is treated as blank.
                                if (string.IsNullOrEmpty(item.TaxCode)||string.IsNullOrWhiteSpace(item.TaxCode))
	                            {
                                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.TaxCodeBlank, (i + 1)), System.Windows.Forms.Application.ProductName,
                                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                    return false;
	                            }
                                
                                // A zero price prompts once per such row; Yes moves on to the next
                                // row, so several rows at zero give several prompts, and the first
                                // No stops the check.
                                if ((item.Price == 0) && (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ZeroSellingPriceWarning, SystemVariables.ApplicationProductName,
                                        System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes))
                                    return false;
                            }

                            // The serial/lot rule applies to every row, with or without a Number.
                            if (item.IsInventorySerial)
                            {
                                if ((item.UserData == null) || (item.SerialOrLot == "Unassigned"))
                                {
                                    // Process jobs are exempt, as are rows whose UsedQty is zero
                                    // or less; otherwise the exception is caught below and shown
                                    // as an error dialog with the 1-based row number.
                                    if (_transactionType != WSTransactionType.ProcessJob && item.UsedQty > 0)
                                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, i + 1));
                                }
                            }
                            i++;

                        }
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.InvalidLineMessage), 
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return false;
                }
            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Runs the document-level checks in order and returns false at the first that fails; an
        /// InvalidUserOperationException thrown by a rule, or any other exception, is shown in the
        /// error dialog and also gives false.
        /// </summary>
        private async Task<bool> CheckValidation()
        {
            try
            {
                // IsNullOrWhiteSpace already covers the empty case, so a name of only spaces is
                // rejected as well.
                if (string.IsNullOrEmpty(SelectedServiceableItemName) || string.IsNullOrWhiteSpace(SelectedServiceableItemName))
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.SelectServiceableItem), SystemVariables.ApplicationProductName,
                                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return false;
                }
                if (string.IsNullOrEmpty(CustomerName) || string.IsNullOrWhiteSpace(CustomerName))
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CustomerNameRequired), SystemVariables.ApplicationProductName,
                                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return false;
                }
                // Any line of Type 11 whose Cost is zero or negative blocks the record.
                if (ProcessDocDTEntities.Any(s => s.Type == 11 && s.Cost <= 0))
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.ZeroCostBOItemsMessage), SystemVariables.ApplicationProductName,
                                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return false;
                }
                // Credit hold only blocks regular invoices.
                if (_isCreditHold && _transactionType == WSTransactionType.InvoiceRegular)
                {
                    // Only the first line's InvoicedQty is looked at, and 0 is used when there are
                    // no lines.
                    decimal invoicedQty = ProcessDocDTEntities.FirstOrDefault() != null ? ProcessDocDTEntities.FirstOrDefault().InvoicedQty : 0;
                    // Example: Total 50 is blocked; Total 0 with a first-line InvoicedQty of 2 is
                    // blocked; Total 0 with InvoicedQty 0, or a negative Total, passes.
                    if (Total > 0 || (Total == 0 && invoicedQty > 0))
                    {
                        System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.CustOnCreditHoldWorkshopMessage), SystemVariables.ApplicationProductName,
                                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        return false;
                    }
                }
                if (_transactionType == WSTransactionType.InvoiceRegular)
                {
                    if ((ProcessDocDTEntities != null && ProcessDocDTEntities.Count() > 0))
                    {
                        // One Yes/No prompt covers all lines that have a Number but a UsedQty of
                        // 0; No stops the record.
                        if ((ProcessDocDTEntities.Where(x => (!string.IsNullOrEmpty(x.Number) && x.UsedQty == 0)).Count() > 0) && (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ZeroUsedQtyWarning, SystemVariables.ApplicationProductName,
                                                            System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes))
                            return false;
                    }
                    if (SelectedPayment == null)
                    {
                        System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.PaymentMethodRequuired), SystemVariables.ApplicationProductName,
                                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        return false;
                    }
                    // A GL account number is needed unless the payment is on account, is split
                    // payment, or the terms are an installment term; the exception goes to the
                    // catch below.
                    if (!_isOnAccount && SelectedPayment != SystemVariables.SplitPayment && !_isISTerm && string.IsNullOrEmpty(AccountNumber))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.GLAccountRequired);
                    }
                }
                // Terms are required for every transaction type, not just invoices.
                if (SelectedTerms == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTermRequired);
                }
                // An on-account installment invoice is refused while _accountBalanceTag is above
                // zero.
                if (SelectedPayment == OnAccount && _transactionType == WSTransactionType.InvoiceRegular && _accountBalanceTag > 0 && _isISTerm)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DebitSalesTermNotAllowed, SystemVariables.ApplicationProductName,
                                                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    _recordTag = string.Empty; return false;
                }
                // Dates more than seven days from the session date need confirmation. Example:
                // session date on the 10th: a document date of the 17th is exactly seven days
                // ahead and passes without a prompt, while the 18th prompts; the same strict test
                // applies seven days back.
                if ((DocumentDate > mSysVariables.dteSessionDate.AddDays(7)) && (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate,
                                System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes))
                { _recordTag = string.Empty; return false; }
                if ((DocumentDate < mSysVariables.dteSessionDate.AddDays(-7)) && (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate,
                                System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes))
                { _recordTag = string.Empty; return false; }
                // Each of these option checks shows its own message and clears _recordTag before
                // returning false.
                if (!CheckReferenceNumberBlank())
                    return false;
                if (!CheckSalesPerson())
                    return false;
                if (!CheckDepartment())
                    return false;
                if(!CheckIfValidLineToPost())
                    return false;
                // The split-payment step runs last so the dialog sees the final Total and payment
                // method after every other rule has passed.
                if(!await CallSplitPaymentAuto())
                    return false;
            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns the result of SplitPaymentAutoInvoke unchanged.
        /// </summary>
        private async Task<bool> CallSplitPaymentAuto()
        {
            if (!(await SplitPaymentAutoInvoke()))
                return false;
            return true;
        }
        /// <summary>
        /// Only regular invoices take part; any other type returns true at once. The split screen
        /// is used when the options enable it for COD customers and the customer is COD, or when
        /// split payment is already the chosen method.
        /// </summary>
        private async Task<bool> SplitPaymentAutoInvoke()
        {
            if (_transactionType == WSTransactionType.InvoiceRegular)
            {
                try
                {
                    if ((_defaultOptions.ARSplitPmtOnCOD && _isCODCustomer == true) || SelectedPayment == SystemVariables.SplitPayment)
                    {
                        // The split-payments view model is created once and then reused, so its
                        // OrderValue keeps the total from the previous opening.
                        if (_splitPaymentsViewModel == null)
                            _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                        // Amounts are in the customer's currency when multicurrency is on,
                        // otherwise in the home currency.
                        var splitPaymentCurrency = SystemVariables.PL_MulticurrencyEnabled ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                        if (Total != 0)
                        {
                            //if IsSplitPmtUsed is false then this is first time and we need to open the Split payments screen to pass the value
                            // else it means the Split pmnts used and cond checks for the Updated total value
                            if (!IsSplitPmtUsed || _splitPaymentsViewModel.OrderValue != Math.Abs(Total))
                            {
                                // True only when a COD term list exists and contains the selected
                                // terms.
                                var isTermOfCODSelected = _CODTermNames != null && _CODTermNames.Any() && _CODTermNames.Contains(SelectedTerms);
                                await _splitPaymentsViewModel.LoadTheForm(Total, IsEnabledRecordButton, false, DocNumber, splitPaymentCurrency, IsSplitPmtUsed, isTermOfCODSelected,
                                    "", false, false, "", false, false, false, false, false, 0, ExchangeValue);
                                // If the user backs out of the split screen, _recordTag is cleared
                                // and the record stops.
                                if (OpenSplitPayment())
                                {
                                    // Split payment becomes the method only if the payment list
                                    // has that entry, otherwise the method becomes null;
                                    // IsSplitPmtUsed then keeps the screen closed on later
                                    // attempts until the total changes.
                                    SelectedPayment = PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                                    IsSplitPmtUsed = true;
                                }
                                else {
                                    _recordTag = string.Empty;
                                    return false; 
                                }
                            }
                        }
                        else
                        {
                            // With a zero total no split screen opens; the method falls back to
                            // the customer's default tender, or null if the payment list does not
                            // have it.
                            SelectedPayment = PaymentList.Any(p => p.Name == _customerDefaultTenderType) ? _customerDefaultTenderType : null;
                        }
                    }
                }
                catch (Exception exc)
                {
                    CustomControls.ErrorDialog.ShowDialog(exc, false);
                    _recordTag = string.Empty; return false;
                }
            }
            return true;
        }
        /// <summary>
        /// For installment terms it refuses a zero or negative total, sets the first due date, and
        /// may open the payment-plan form and add the finance charge line; for every document it
        /// then shows the optional record warning. Every exit clears _recordTag.
        /// </summary>
        private async Task<bool> LoadPaymentPlan()
        {
            if (_isISTerm)
            {
                try
                {
                    // A zero or negative total resets the method to OnAccount (null if the list
                    // lacks it) and is reported through an exception caught just below.
                    if (Total == 0)
                    {
                        var selectedPaymentName = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault();
                        SelectedPayment = selectedPaymentName == null ? null : selectedPaymentName.Name;
                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithZeroTotal);
                    }

                    if (Total < 0)
                    {
                        var selectedPaymentName = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault();
                        SelectedPayment = selectedPaymentName == null ? null : selectedPaymentName.Name;
                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithNegativeTotal);
                    }
                }
                catch (Exception exc)
                {
                    CustomControls.ErrorDialog.ShowDialog(exc, false);
                    _recordTag = string.Empty; return false;
                }
                // For invoices the first installment date is read from stored data; any failure is
                // ignored and _dueDate keeps its earlier value.
                if (_transactionType == WSTransactionType.InvoiceRegular)
                {
                    try
                    {
                        _dueDate = Convert.ToDateTime(await _salesDB.GetFirstInstallmentDate(_existingJobNumber));
                    }
                    catch (Exception)
                    { }
                }

                // The plan form is skipped when converting a process job to an invoice or a quote
                // to a process job.
                if (!IsPJBToIJB && !IsQuoteToPJB)
                {
                    try
                    {
                        // The old finance-charge line is taken out first, so the plan is built
                        // from the item lines only and the new charge added below does not appear
                        // twice.
                        await RemoveHPFinanceCharge();
                        // With no handler attached no plan is built, but the method still goes on
                        // to the record warning and returns true.
                        if (EventOpenPaymentPlanForm != null)
                        {
                            #region Extracting Sales Detail records to DataTable
                            // The plan form gets the lines as a DataTable; note that the COGS
                            // column is filled from SellFromStock.
                            DataTable salesDTActualRecords = new DataTable();
                            salesDTActualRecords.Columns.Add("Code", typeof(string));
                            salesDTActualRecords.Columns.Add("Description", typeof(string));
                            salesDTActualRecords.Columns.Add("Quantity", typeof(int));
                            salesDTActualRecords.Columns.Add("Unit", typeof(string));
                            salesDTActualRecords.Columns.Add("Price", typeof(decimal));
                            salesDTActualRecords.Columns.Add("Tax", typeof(decimal));
                            salesDTActualRecords.Columns.Add("Amount", typeof(decimal));
                            salesDTActualRecords.Columns.Add("Discount", typeof(decimal));
                            salesDTActualRecords.Columns.Add("COGS", typeof(decimal));

                            foreach (SalesEntity item in ProcessDocDTEntities)
                            {
                                DataRow row = salesDTActualRecords.NewRow();

                                row["Code"] = item.Number;
                                row["Description"] = item.Description;
                                row["Quantity"] = item.Qty;
                                row["Unit"] = item.Unit;
                                row["Price"] = item.Price;
                                row["Tax"] = item.Tax;
                                row["Amount"] = item.Amount;
                                row["Discount"] = item.Discount;
                                row["COGS"] = item.SellFromStock;

                                salesDTActualRecords.Rows.Add(row);
                            }
                            #endregion

                            // A fresh plan view model is made on each call and dropped in the
                            // finally block, so no plan state carries over.
                            _paymentPlanViewModel = new PaymentPlanViewModel();
                            _paymentPlanViewModel.LoadTheForm(salesDTActualRecords, _paymentPlanDepositViewModel, Total, false);
                            _paymentPlanViewModel.SetTermParameters(_termSingleEntity.ISMonths, _termSingleEntity.StatCalculated);
                            _paymentPlanViewModel.SetCategoryParameters(_defDep, _defIns, _defFinCharge, _installSaleTaxCode);
                            _paymentPlanViewModel.SetReportParameters(CustomerDetails, CustomerDetails, DocNumber, DocumentDate, Reference,
                                                                        CustomerName, "", SelectedSalesPerson);
                            // The handler returns false when the plan form is not accepted, which
                            // stops the record.
                            if (!(EventOpenPaymentPlanForm.Invoke(_paymentPlanViewModel)))
                            {
                                _recordTag = string.Empty; return false;
                            }

                            // The plan's first installment date replaces any date read earlier.
                            _dueDate = _paymentPlanViewModel.GetFirstInstallmentDate();
                            // Adds the plan's finance charge as a new line for the
                            // _finChargeService part, passing the session date.
                            WriteISFinChrgeEntry(_finChargeService, _paymentPlanViewModel.FinanceCharge(), mSysVariables.dteSessionDate);

                            // Builds one "Name: amount" line per tender with a non-zero amount,
                            // then a "CHANGE:" line when the deposit gives change.
                            StringBuilder strTenderList = new StringBuilder();
                            foreach (TenderType tenderType in _paymentPlanDepositViewModel.TenderTypeObjectList)
                            {
                                if (tenderType.MethodAmount != 0)
                                {
                                    strTenderList.Append(tenderType.MethodName.Trim());
                                    strTenderList.Append(": ");
                                    strTenderList.Append(CommonProperties.oCurrencyFormat.FormatNumberToCurrency(tenderType.MethodAmount, CustomerCurrencyCode));
                                    strTenderList.Append(Environment.NewLine);
                                }
                            }

                            if (_paymentPlanDepositViewModel.ChangeAmount != 0)
                            {
                                strTenderList.Append("CHANGE: ");
                                strTenderList.Append(CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_paymentPlanDepositViewModel.ChangeAmount, CustomerCurrencyCode));
                                strTenderList.Append(Environment.NewLine);
                            }
                        }
                    }
                    catch (Exception exc)
                    {
                        CustomControls.ErrorDialog.ShowDialog(exc, false);
                        _recordTag = string.Empty;
                        return false;
                    }
                    finally
                    {
                        // Runs on every path out of the try, including the early return when the
                        // form is not accepted.
                        _paymentPlanViewModel = null;
                    }
                }
            }

            #region Record Warning - LOzero
            // Shown only when required fields are not skipped and the record warning flag is set;
            // the zero selling price message is reused, and No stops the record.
            if (!_isSkipRequiredFields && _isShowRecordWarning && (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ZeroSellingPriceWarning, SystemVariables.ApplicationProductName,
                                   System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes))
            { _recordTag = string.Empty; return false; }
            #endregion

            // _recordTag is cleared on success as well as on failure.
            _recordTag = string.Empty;
            return true;
        }

        /// <summary>
        /// Appends a finance-charge line and returns its row index, or 0 after showing an error.
        /// Each field is set and then GridAfterEdit is called with that field's description name
        /// and the row index, so the row goes through the same handling as an edit made in the
        /// grid.
        /// </summary>
        private int WriteISFinChrgeEntry(string partNumber, decimal amount, DateTime dueDate)
        {
            try
            {
                // Ensures there is a new row at the end of the grid, which is the row filled in
                // below.
                ValidateGridAddNewIfNeeded(true);

                // The last row's index: with three rows it is 2.
                int itemID = ProcessDocDTEntities.Count() - 1;
                SalesEntity singleSalesDetail = ProcessDocDTEntities.LastOrDefault();

                singleSalesDetail.Number = partNumber;
                GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(true), itemID);

                singleSalesDetail.Price = amount;
                GridAfterEdit(SalesFieldName.Price.GetDescriptionAttribute(true), itemID);

                singleSalesDetail.TaxCode = _installSaleTaxCode;
                GridAfterEdit(SalesFieldName.TaxCode.GetDescriptionAttribute(true), itemID);

                return itemID;
            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
                return 0;
            }
        }

        private async Task RemoveHPFinanceCharge()
        {
            try
            {
                //LO-4939
                if (await IsISTermSelected())
                {
                    // Keeps every line whose Number is not the finance-charge part and puts the
                    // result into a new collection, so all such lines are removed, not just the
                    // first; nothing changes unless an installment term is selected.
                    ProcessDocDTEntities = new ObservableCollection<SalesEntity>(ProcessDocDTEntities.Where(s => s.Number != _finChargeService));
                }
              

            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Puts the screen into its posted, read-only state after a record; errors are shown, not
        /// thrown.
        /// </summary>
        public void LockDownAfterRecord()
        {
            try
            {
                IsPosted = true;
                IsEnabledAdjustButton = true;
                IsEnabledAdjust = false;
                IsEnabledJobTemplate = false;
                IsEnabledSameAsOwner = false;
                IsEnabledCustomer = false;
                IsEnabledSIPicker = false;
                IsEnabledRecordButton = false;
                IsTermsEnabled = false;
                IsDepartmentEnabled = false;
                IsExchangeSpinEditEnabled = false;
                IsExchangeBtnEnabled = false;
                IsDeliverMethodEnabled = false;
                IsSalesPersonEnabled = false;
                SetAllowEditing(false);
                IsDeliveryCostReadOnly = true;
                IsItemImportEnabled = false;
                EnableDisableBOCostBtn();
                // These flags stop totals being recalculated and job-template data being pulled in
                // while the recorded document is displayed.
                _isDontCalcTotals = true;
                _isDontGetDataFromJobTemplate = true;
                IsStatusTypeEnabled = false;
                EnableDisableBOCostBtn();
                // Quotes and process jobs keep the remove button only if the current user has that
                // permission; invoices never do.
                if (_transactionType == WSTransactionType.Quote)
                    IsEnabledRemoveBtn = CommonProperties.PL_oCurrentUser.WSQuoteRemove;
                else if (_transactionType == WSTransactionType.ProcessJob)
                    IsEnabledRemoveBtn = CommonProperties.PL_oCurrentUser.WSProcessJobRemove;
                else if (_transactionType == WSTransactionType.InvoiceRegular)
                    IsEnabledRemoveBtn = false;
                // Invoices keep the payment fields visible but disabled and allow document info to
                // change; other types hide the payment fields entirely.
                if (_transactionType != WSTransactionType.InvoiceRegular)
                {
                    IsPaymentVisible = false;
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsChangeDocInfoEnabled = false;
                }
                else
                {
                    IsPaymentEnabled = false;
                    IsChangeEnabled = false;
                    IsChangeDocInfoEnabled = true;
                }
                // Clearing the flag means the next split-payment check opens the split screen
                // again instead of reusing the earlier result.
                IsSplitPmtUsed = false;
            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
            }
        }
        #endregion

        #region Revision Number
        /// <summary>
        /// Method to fetch list of revision number of selected document
        /// </summary>
        private async void GetRevisionDetails()
        {
            // The method is async void, so callers cannot await it; failures are shown here
            // instead of reaching the caller.
            try
            {
                RevisionNumbers = await GetRevisionNumber();
                if (RevisionNumbers != null)
                {
                    // Selects the last entry in the list; GetRevisionNumber returns at least one
                    // entry on each path that does not throw.
                    int last = RevisionNumbers.Count;
                    SelectedRevisionNumber = RevisionNumbers[last - 1];
                }

            }
            catch (Exception exc)
            {
                CustomControls.ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// to Get Revision Number
        /// </summary>
        /// <returns></returns>
        private async Task<List<string>> GetRevisionNumber()
        {
            // Invoices read revisions from the sales data, the other types from the workshop data;
            // with no history a single entry is built, and after a revision adjustment a new entry
            // is appended.
            try
            {
                // LO-1692, LO-1076 - transaction data in HTQSalesHistComm
                List<string> revisionNumbers = new List<string>();
                // Module is taken from the numeric value of the transaction type and passed to
                // every lookup below.
                Module = (int)_transactionType;
                int revNumber = 0;

                if (_transactionType == WSTransactionType.InvoiceRegular)
                {
                    revisionNumbers = new List<string>(await _salesDB.GetInvoiceDocRevisionNumber(DocNumber, Module));
                }
                else
                {
                    revisionNumbers = new List<string>(await _createQuotationDB.GetWorkshopDocRevisionNumber(DocNumber, Module));
                }

                // With no revision history, a positive number from CheckRevisionNumberWorkshop is
                // used; otherwise the value from GetRevisionNumberWorkshop is used. Returning here
                // leaves _isRevAdjust unchanged.
                if(revisionNumbers.Count == 0)
                {
                    revNumber = await _createQuotationDB.CheckRevisionNumberWorkshop(DocNumber, Module);
                    if (revNumber > 0)
                    {
                        revisionNumbers.Add(revNumber.ToString());
                    }
                    else
                    {
                        // LO-2725 Revision Number in Quote
                        revisionNumbers.Add(await _createQuotationDB.GetRevisionNumberWorkshop(DocNumber, Module));
                    }

                    return revisionNumbers;
                }
                // LO-519: Adding new Revision Number to the Revision List
                if (_isRevAdjust)
                {
                    // After an adjustment the newly issued revision is appended; the flag is
                    // cleared below so it is added only once.
                    if (_transactionType == WSTransactionType.InvoiceRegular)
                    {
                        revisionNumbers.Add(await _salesDB.GetRevisionNumber(DocNumber, Module));
                    }
                    else
                    {
                        revisionNumbers.Add(await _createQuotationDB.GetRevisionNumberWorkshop(DocNumber, Module));
                    }
                    _isRevAdjust = false;
                }
                return revisionNumbers;

            }
            catch (Exception exc)
            {
                // Rethrows to the caller, where GetRevisionDetails shows it in the error dialog.
                throw exc;
            }
        }

        /// <summary>
        /// Does nothing for an empty selection. For quotes, invoices and process jobs it sets
        /// Module and reloads the workshop revision list into a local list.
        /// </summary>
        private async void SelectedRevisionNumberChanged()
        {
            if (!string.IsNullOrEmpty(SelectedRevisionNumber))
            {
                var getRevisionHeaderColorsDB = new List<string>();
                bool isAvailable = false;
                // True when the selection is not the last entry. Example: with ["0","1","2"],
                // picking "1" gives index 1, which is not 2, so true; picking "2" gives false.
                // IndexOf finds the first match.
                if ((RevisionNumbers.Count - 1) != RevisionNumbers.IndexOf(SelectedRevisionNumber))
                {
                    isAvailable = true;
                }

                if ((_transactionType == WSTransactionType.Quote) || (_transactionType == WSTransactionType.InvoiceRegular) || (_transactionType == WSTransactionType.ProcessJob))
                {
                    // Module is set explicitly here: Quote 1, ProcessJob 2, InvoiceRegular 3; the
                    // earlier lookup cast the enum value instead.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quote:
                            Module = 1;
                            break;
                        case WSTransactionType.InvoiceRegular:
                            Module = 3;
                            break;
                        case WSTransactionType.ProcessJob:
                            Module = 2;
                            break;
                    }
                    getRevisionHeaderColorsDB = new List<string>(await _createQuotationDB.GetWorkshopDocRevisionNumber(DocNumber, Module));
                }
            }
        }
        #endregion
    }
}
