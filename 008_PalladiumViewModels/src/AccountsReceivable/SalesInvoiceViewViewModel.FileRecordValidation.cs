/*
 * Checks and files a sales document from this view model, and also computes the document's overall
 * margin. CalcMarginTotals sums line sales values and item costs into TotalMarginPercentage.
 * FileRecordClick blocks re-entry and calls FileRecord, which drops blank grid lines, recalculates
 * quantity and margin per line, and then runs the VAT, mandatory-field and split-payment steps
 * before RecordDataValidation. RecordDataValidation throws on hard errors, asks about dates
 * outside a window around the session date, and then runs the settings-driven checks before it
 * loads the payment plan. Each check returns false to stop the chain, and its stopping paths clear
 * _recordTag.
 */
#region Using Directives

using DevExpress.Data.Filtering;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using Newtonsoft.Json;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;

#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region CalculateMarginTotals

        /// <summary>
        /// Sets TotalMarginPercentage from the grid as (sales - cost) / sales * 100, rounded to two
        /// places. Lines with an empty Number are ignored.
        /// </summary>
        public void CalcMarginTotals()
        {
            decimal decQty = 0;
            decimal decPrice = 0;
            decimal decCost = 0;
            decimal decCalcSaleTtl = 0;
            decimal decCalcCostTtl = 0;
            decimal decCalcMarginPerc = 0;

            // A null SalesEntities leaves both totals at 0, which gives a margin of 0.
            if (SalesEntities != null)
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number))
                    {
                        // A line's sales value is its tax object's subtotal when tax is set up and
                        // a tax object is attached; otherwise it is the line's Price.
                        if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                        {
                            decPrice = ((clTaxLine)SalesEntities.ElementAt(i).TaxObject).ReturnSubTotal();
                        }
                        else
                            decPrice = SalesEntities[i].Price;

                        // Converts the line value by ExchangeValue so that sales and cost are
                        // summed on the same basis.
                        decPrice = decPrice * ExchangeValue;

                        decCost = SalesEntities.ElementAt(i).Cost;
                        // Uses the absolute quantity, so a negative-quantity line still adds a
                        // positive cost.
                        decQty = Math.Abs(SalesEntities.ElementAt(i).Qty);

                        decCalcSaleTtl = decCalcSaleTtl + decPrice;

                        // Only item and BO item lines add cost. Other line types add to sales
                        // only, which raises the margin.
                        if (SalesEntities.ElementAt(i).Type == (int)SalesTypeMask.SL_ItemNumber || SalesEntities.ElementAt(i).Type == (int)SalesTypeMask.SL_BOItemNumber)
                        {
                            //Item Sales Type
                            decCalcCostTtl += (decCost * decQty);
                        }
                    }
                }

            }

            // Guards against division by zero. A sales total that is zero or negative gives a
            // margin of 0.
            if (decCalcSaleTtl > 0)
            {
                // Example: sales 200 and cost 150 give (200 - 150) / 200 * 100 = 25, stored as
                // 25.00.
                decCalcMarginPerc = ((decCalcSaleTtl - decCalcCostTtl) / decCalcSaleTtl) * 100;
            }
            TotalMarginPercentage = Math.Round(decCalcMarginPerc,2);
        }
        #endregion

        #region File Record
        /// <summary>
        /// Entry point for the record action. It ignores the request while _isRecordInProgress is
        /// set and resets the flag and _recordTag when FileRecord returns.
        /// </summary>
        public void FileRecordClick()
        {
            if (_isRecordInProgress)
            {
                return;
            }
            try
            {
                _isRecordInProgress = true;
                // _recordTag is taken from SystemVariables.RecordTag for the duration of the
                // attempt and set back to empty afterwards.
                _recordTag = SystemVariables.RecordTag;
                FileRecord();
            }
            catch (Exception)
            {

            }
            finally
            {
                _isRecordInProgress = false;
                _recordTag = string.Empty;
            }
        }

        /// <summary>
        /// Prepares the grid and runs the first validation steps in a fixed order: blank-line
        /// removal, per-line recalculation, VAT check, mandatory fields, split payment, then
        /// RecordDataValidation. Any step that returns false ends the attempt.
        /// </summary>
        public async void FileRecord()
        {
            try
            {
                _isShowRecordWarning = false;
                DateTime regdate = DocumentDate;
                // Resets _dueDate to the 1900-01-01 value before validation starts.
                _dueDate = new DateTime(1900, 1, 1);
                _recordTag = SystemVariables.RecordTag;
                SalesEntity salesEntry;

                // remove all empty lines from salesentities
                for (int i = SalesEntities.Count - 1; i >= 0; i--)
                {
                    // The loop walks backwards so that removing a line does not shift the indexes
                    // still to be visited.
                    salesEntry = SalesEntities.ElementAt(i);
                    if (string.IsNullOrEmpty(salesEntry.Number))
                    {
                        SalesEntities.Remove(salesEntry);
                    }
                }

                // recalculate qty on all grid lines
                for (int i = 0; i <= SalesEntities.Count - 1; i++)
                {
                    // Re-runs the quantity edit logic on every line so that totals reflect the
                    // current quantities before any check reads them.
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, false, false, false, true, false, false, true, false);

                    // recalculate margin on all grid lines
                    if (!SalesEntities.ElementAt(i).IsMarginOverride)
                    {
                        // Lines with IsMarginOverride keep their margin. Other lines are re-run
                        // through the margin edit logic, which can set _isMinMarginPercFailed.
                        GridAfterEdit(SalesFieldName.MarginPercentage.GetDescriptionAttribute(), i, false, false, false, false, false, false);
                        if (_isMinMarginPercFailed)
                        {
                            // The flag is reset here so that the next attempt starts clean, and
                            // filing stops on the first line that fails the minimum margin.
                            _isMinMarginPercFailed = false;
                            _recordTag = string.Empty;
                            return;
                        }
                    }
                }

                // remove all empty lines from salesentities
                for (int i = SalesEntities.Count - 1; i >= 0; i--)
                {
                    // Runs the blank-line removal again after the recalculation, so any line left
                    // with an empty Number is dropped before the checks.
                    salesEntry = SalesEntities.ElementAt(i);
                    if (string.IsNullOrEmpty(salesEntry.Number))
                    {
                        SalesEntities.Remove(salesEntry);
                    }
                }

                if (!CheckVATNumberBlank())
                {
                    return;
                }

                // CheckMandatoryFields and SplitPaymentAutoInvoke can open dialogs, so they are
                // awaited before the data checks begin.
                if (!await CheckMandatoryFields())
                {
                    return;
                }

                if (!await SplitPaymentAutoInvoke())
                {
                    return;
                }

                RecordDataValidation();
            }
            catch (Exception ex)
            {
                // Exceptions from these steps are shown to the user. This path does not clear
                // _recordTag.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Runs the hard checks, which throw, and then the confirm-or-block checks, which return
        /// false. Only when all pass does it check the lines to post and load the payment plan.
        /// </summary>
        private async void RecordDataValidation()
        {
            try
            {
                // A BO item line with a cost of zero or less stops filing.
                if (SalesEntities.Any(s => s.Type == (int)SalesTypeMask.SL_BOItemNumber && s.Cost <= decimal.Zero))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ZeroCostBOItemsMessage);
                }

                if (string.IsNullOrEmpty(CustName))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCustomerMessage);
                }

                // For a sales invoice to a customer on credit hold, a positive total is blocked. A
                // zero total is also blocked when the first line's quantity is positive, so a free
                // positive line cannot pass either.
                if (_isCreditHold && _transactionType == ARSalesType.SalesInvoice)
                {
                    decimal qtyDataType = SalesEntities.FirstOrDefault() != null ? SalesEntities.FirstOrDefault().Qty : decimal.Zero;

                    if (Total > decimal.Zero || (Total == decimal.Zero && qtyDataType > decimal.Zero))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CustOnCreditHoldMessage);
                    }
                }

                // This check throws a plain Exception rather than InvalidUserOperationException.
                // The catch below treats both the same way.
                if ((string.IsNullOrEmpty(DocNumber)))
                {
                    throw new Exception(ExceptionMessage.DocNumberRequired);
                }

                // Rejects a subtotal and total with opposite signs, for example a subtotal of -10
                // with a total of 5.
                if (SubTotal < decimal.Zero && Total > decimal.Zero)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeSubtotalMessage);
                }

                if (SubTotal > decimal.Zero && Total < decimal.Zero)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeTotalMessage);
                }
                // Sales invoices and credit notes need a payment method. A GL account is also
                // required unless the document is on account, uses split payment, or has an IS
                // term.
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.CreditNote)
                {
                    if (SelectedPayment == null)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.PaymentMethodRequuired);
                    }
                    if (!_isOnAccount && SelectedPayment != SystemVariables.SplitPayment)
                    {
                        if (!_isISTerm)
                        {
                            if (string.IsNullOrEmpty(AccountNumber))
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.GLAccountRequired);
                            }
                        }
                    }
                }
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    if (SelectedDepartment == null)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.DepartmentSelectionRequired);
                    }
                }

                if (SelectedTerms == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTermRequired);
                }

                // Credit notes must total zero or less. Customer repair credits must too, unless
                // IsRepairChecked is set.
                if (_transactionType == ARSalesType.CreditNote && Total > decimal.Zero)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.CNMustHaveTotoalZero);
                }

                if (_transactionType == ARSalesType.CustomerRepairCredit && Total > decimal.Zero && !IsRepairChecked)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.CRMustHaveTotoalZero);
                }
            }
            catch (Exception ex)
            {
                // Every thrown check ends here: the message is shown, _recordTag is cleared, and
                // filing stops.
                ErrorDialog.ShowDialog(ex, false);
                _recordTag = string.Empty;
                return;
            }

            // A document date more than 7 days after the session date needs a Yes to continue. The
            // prompt is skipped when _isCustomerChanged is set.
            if (DocumentDate > mSysVariables.dteSessionDate.AddDays(7) && !_isCustomerChanged)
            {
                if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }

            // The same confirmation applies to a date more than 7 days before the session date.
            if (DocumentDate < mSysVariables.dteSessionDate.AddDays(-7) && !_isCustomerChanged)
            {
                if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }
            // _isSkipRequiredFields bypasses all of the settings-driven checks below. Their order
            // decides which prompt the user sees first.
            if (!_isSkipRequiredFields)
            {
                if (!CheckReferenceNumberBlank())
                {
                    return;
                }
                if (!CheckCreditNoteReason())
                {
                    return;
                }

                if (!CheckSalesPerson())
                {
                    return;
                }

                if (!CheckDepartment())
                {
                    return;
                }

                if (!await CheckOverDueInvoicesAllowed())
                {
                    return;
                }

                if (!await CheckCustomerCreditLimit())
                {
                    return;
                }

                if (!await CheckReferenceNumberUnique())
                {
                    return;
                }
            }
            // This check and LoadPaymentPlan run even when the required-field checks are skipped.
            if (!await CheckIfValidLineToPost())
            {
                return;
            }

            await LoadPaymentPlan();
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Asks the user to fill blank mandatory fields and copies the answers into the optional
        /// field slots. It returns false if the user cancels or OptionalFields(true) fails.
        /// </summary>
        private async Task<bool> CheckMandatoryFields()
        {
            if (!_isSkipRequiredFields)
            {
                // Materialises the lazy sequence, so the combo box lists are filled at this point.
                List<MandatoryFieldsDetail> fields = new List<MandatoryFieldsDetail>(CheckMandatoryFieldsValidation());
                if (fields != null)
                {
                    // Without a subscriber to EventOpenMandatoryFieldsForm no form is shown, and
                    // the method goes straight on to OptionalFields.
                    if (fields.Count > 0 && EventOpenMandatoryFieldsForm!=null)
                    {
                        if (EventOpenMandatoryFieldsForm(fields))
                        {
                            foreach (MandatoryFieldsDetail mandatoryField in fields)
                            {
                                // ControlName is expected in the form "Field" followed by a
                                // number. For example, "Field3" gives fieldNo 3, slot index 2 and
                                // OptionalField2.
                                byte fieldNo = Convert.ToByte(mandatoryField.ControlName.Replace("Field", string.Empty));
                                SelectedFieldDataList[fieldNo - 1] = mandatoryField.ControlValue;
                                // Only slot indexes 0 to 11 have a matching OptionalField
                                // property. A higher index updates only SelectedFieldDataList.
                                switch (fieldNo - 1)
                                {
                                    case 0: OptionalField0 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 1: OptionalField1 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 2: OptionalField2 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 3: OptionalField3 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 4: OptionalField4 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 5: OptionalField5 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 6: OptionalField6 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 7: OptionalField7 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 8: OptionalField8 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 9: OptionalField9 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 10: OptionalField10 = SelectedFieldDataList[fieldNo - 1]; break;
                                    case 11: OptionalField11 = SelectedFieldDataList[fieldNo - 1]; break;
                                }
                            }
                            // Notifies bindings once, after all slots have been written.
                            RaisePropertyChanged(() => SelectedFieldDataList);
                        }
                        else
                        {
                            _recordTag = string.Empty;
                            // On cancel, the values of all mandatory fields are cleared, not only
                            // the ones shown in the form.
                            foreach (MandatoryFieldsDetail mandatoryField in _mandatoryFields)
                            {
                                mandatoryField.ControlValue = null;
                            }
                            return false;
                        }
                    }
                }

                if (!await OptionalFields(true))
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// For sales invoices and credit notes, opens the split payment form when the customer is
        /// COD and the option is on, or when split payment is already selected. It returns false if
        /// the user cancels the form or an error occurs.
        /// </summary>
        private async Task<bool> SplitPaymentAutoInvoke()
        {
            if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.CreditNote)
            {
                try
                {
                    if ((_defaultOptions.ARSplitPmtOnCOD && _isCODCustomer == true) || SelectedPayment == SystemVariables.SplitPayment)
                    {
                        if (_splitPaymentsViewModel == null)
                        {
                            // The split payment view model is created on first use and reused
                            // after that, so earlier entries stay with it.
                            _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                        }

                        // A credit raised from the credit button is tied to _origDocNumber rather
                        // than the current DocNumber.
                        string docNo = _isCreditBtnSelected ? _origDocNumber : DocNumber;

                        string exchangeRateCode = (SystemVariables.PL_MulticurrencyEnabled) ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;

                        if (Total != 0)
                        {
                            // The form is reloaded when split payment has not been used yet or
                            // when its order value no longer matches the absolute total. For
                            // example, a total of -50 against an OrderValue of 50 skips the
                            // reload.
                            if (!IsSplitPmtUsed || (_splitPaymentsViewModel.OrderValue != Math.Abs(Total)))
                            {
                                bool isCODTerm = (_CODTermNames != null && _CODTermNames.Any() && _CODTermNames.Contains(SelectedTerms));
                                await _splitPaymentsViewModel.LoadTheForm(Total, IsRecordEnabled, _isCreditBtnSelected, docNo, exchangeRateCode, IsSplitPmtUsed, isCODTerm);

                                if (OpenSplitPayment())
                                {
                                    // After the form is accepted, the payment becomes split
                                    // payment if that name is in PaymentList, and null otherwise.
                                    SelectedPayment = PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                                    IsSplitPmtUsed = true;
                                }
                                else
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                        }
                        else
                        {
                            // A zero total skips the form and restores the customer's default
                            // tender type, or null if that type is not listed.
                            SelectedPayment = PaymentList.Any(p => p.Name == _customerDefaultTenderType) ? _customerDefaultTenderType : null;
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }


        /// <summary>
        /// This method will return all the mandatory that are blank.
        /// </summary>
        /// <returns>IEnumerable of MandatoryFieldsDetail List</returns>
        private IEnumerable<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // This is an iterator, so nothing runs until the result is enumerated. It yields only
            // mandatory fields whose value is blank and whose slot in SelectedFieldDataList is not
            // null.
            if (_mandatoryFields != null && _mandatoryFields.Count > 0)
            {
                foreach (MandatoryFieldsDetail mandatoryField in _mandatoryFields.Where(m => string.IsNullOrEmpty(m.ControlValue)))
                {
                    // Uses the same "Field" plus number parsing as CheckMandatoryFields, so the
                    // slot index is the number minus one.
                    byte fieldNoMF = Convert.ToByte(mandatoryField.ControlName.Replace("Field", string.Empty));
                    if (SelectedFieldDataList[fieldNoMF - 1] != null)
                    {
                        // Field numbers 1 to 11 get their combo box items from FieldDataList. A
                        // higher number is yielded without items.
                        if (fieldNoMF < 12)
                        {
                            // fill combobox with values specific to the field
                            mandatoryField.ControlComboBoxItems = FieldDataList[fieldNoMF - 1].ToList();
                        }
                        yield return mandatoryField;
                    }
                }
            }
        }
        /// <summary>
        /// Asks for confirmation when the VAT number is blank and the total reaches
        /// ARMinValueForVAT with ARRequestVAT on. Answering anything but Yes stops filing.
        /// </summary>
        private bool CheckVATNumberBlank()
        {
            if (_transactionType == ARSalesType.SalesInvoice && _defaultOptions.ARRequestVAT && Total >= _defaultOptions.ARMinValueForVAT && string.IsNullOrEmpty(VATNoText))
            {
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning)
                    != System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            else if (_transactionType == ARSalesType.CreditNote || (_transactionType == ARSalesType.SalesInvoice && Total < decimal.Zero))
            {
                // Because the && operator short-circuits, the message box is shown only when all
                // of the preceding conditions hold.
                if (_defaultOptions.ARRequestVAT && Total >= _defaultOptions.ARMinValueForVAT && string.IsNullOrEmpty(VATNoText)
                    && System.Windows.Forms.MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning)
                    != System.Windows.Forms.DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Handles a blank or whitespace-only reference using RefReq. The value 1 asks Yes/No, 2
        /// shows an error and stops, and any other value lets filing continue.
        /// </summary>
        private bool CheckReferenceNumberBlank()
        {
            if (Reference == null || Reference.Trim().Length == 0)
            {
                if (_defaultOptions.RefReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) !=
                    System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.RefReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.ReferenceBlankError,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// The credit note reason check applies to credits from the credit button and to any
        /// negative total. CNReasonReq uses the same 1 for warn and 2 for block scheme.
        /// </summary>
        private bool CheckCreditNoteReason()
        {
            if (_isCreditBtnSelected || Total < decimal.Zero)
            {
                if (SelectedCreditNote == null)
                {
                    if (_defaultOptions.CNReasonReq == 1)
                    {
                        if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.CNBlankWarning, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                            System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        {
                            _recordTag = string.Empty;
                            return false;
                        }
                    }
                    else if (_defaultOptions.CNReasonReq == 2)
                    {
                        System.Windows.Forms.MessageBox.Show(ExceptionMessage.CNBlankError, System.Windows.Forms.Application.ProductName,
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// When no sales person is selected, SalesPersonReq selects the behaviour: 1 asks Yes/No, 2
        /// blocks, and any other value passes.
        /// </summary>
        private bool CheckSalesPerson()
        {
            if (SelectedSalesPerson == null)
            {
                if (_defaultOptions.SalesPersonReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) !=
                    System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.SalesPersonReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.SalesPersonBlankError, System.Windows.Forms.Application.ProductName,
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// When no department is selected, RDepartmentReq follows the same 1 for warn and 2 for
        /// block scheme.
        /// </summary>
        private bool CheckDepartment()
        {
            if (SelectedDepartment == null)
            {
                if (_defaultOptions.RDepartmentReq == 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankWarning,
                        System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) !=
                    System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
                else if (_defaultOptions.RDepartmentReq == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlankError, System.Windows.Forms.Application.ProductName,
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Controls on-account sales invoices for customers with overdue amounts. Depending on
        /// BlockOnOverdueINV it asks for confirmation or requires authorization, and it records a
        /// tracking entry when authorization passes.
        /// </summary>
        private async Task<bool> CheckOverDueInvoicesAllowed()
        {
            decimal creditBlockSILimit = 0;
            // The limit is converted only when multicurrency is on and the customer's currency
            // differs from the home currency. For example, 1000 / 1.25 gives 800.00. If the
            // division throws, the limit stays 0.
            if (!(!SystemVariables.PL_MulticurrencyEnabled || string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0))
            {
                try
                {
                    creditBlockSILimit = Math.Round(_defaultOptions.CreditBlockSILimit / ExchangeValue, 2);
                }
                catch
                {
                }
            }
            else
            {
                creditBlockSILimit = _defaultOptions.CreditBlockSILimit;
            }
            if (SelectedPayment == OnAccount && _transactionType == ARSalesType.SalesInvoice)
            {
                // Applies only when there is an overdue amount, it reaches the limit, and the
                // document is not a credit from the credit button.
                if (_overDueAmount > decimal.Zero && _overDueAmount >= creditBlockSILimit && !_isCreditBtnSelected)
                {
                    if (_defaultOptions.BlockOnOverdueINV == 1)
                    {
                        if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.OverDueInvoiceWarning,
                            System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                            System.Windows.Forms.MessageBoxIcon.Question) !=
                        System.Windows.Forms.DialogResult.Yes)
                        {
                            _recordTag = string.Empty;
                            return false;
                        }
                    }
                    else if (_defaultOptions.BlockOnOverdueINV == 2)
                    {
                        try
                        {
                            // Without an EventOpenAuthorization subscriber, this branch returns
                            // true and adds no tracking entry.
                            if (EventOpenAuthorization != null)
                            {
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditBlockSI, false);
                                _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();

                                //Check if user having Required Authorization
                                ObservableCollection<UserEntity> authorizationUserList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                string strAuthUser = string.Empty;
                                bool isAuthorizationRequired = true;
                                // Looks for the current user among admins and users with the
                                // ARCreditBlockSI right. A match with no authorization reasons
                                // configured skips the dialog entirely.
                                foreach (UserEntity singleUser in authorizationUserList.Where(u => u.IsAdmin || u.ARCreditBlockSI))
                                {
                                    if ((string.Compare(CommonProperties.PL_oCurrentUser.UserName, singleUser.UserName) == 0))
                                    {
                                        strAuthUser = singleUser.Name;
                                        _authorizationViewModel.UserList.Add(singleUser);
                                        // A matching current user is preselected, and the user and
                                        // password inputs are disabled in the dialog.
                                        _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                        if (_authorizationViewModel.AuthorizationReasonList == null || _authorizationViewModel.AuthorizationReasonList.Count == 0)
                                        {
                                            isAuthorizationRequired = false;
                                        }
                                        else
                                        {
                                            _authorizationViewModel.UserList.Clear();
                                            _authorizationViewModel.UserList.Add(singleUser);
                                        }
                                        break;
                                    }
                                }

                                // Repeats until the user cancels, a preselected current user
                                // confirms, or a selected user's password matches.
                                while (isAuthorizationRequired)
                                {
                                    if (!EventOpenAuthorization(_authorizationViewModel))
                                    {
                                        _recordTag = string.Empty;
                                        return false;
                                    }
                                    if (!string.IsNullOrEmpty(strAuthUser))
                                    {
                                        break;
                                    }
                                    // The chosen user's name is stored before the password check
                                    // and is cleared again after a failed attempt.
                                    strAuthUser = _authorizationViewModel.SelectedUser.UserName;
                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                    {
                                        break;
                                    }
                                    System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                    strAuthUser = string.Empty;
                                }
                                // The tracking entry is added to _authorizeTrackingList with the
                                // overdue and transaction values, for saving later by code that
                                // reads that list.
                                AuthorizeTrackingEntity authorizeTracking = new AuthorizeTrackingEntity();
                                authorizeTracking.DocType = (int)clAuthTrack.DocTypes.SALESINV;
                                authorizeTracking.IsAdjust = IsAdjustingInv;
                                authorizeTracking.AuthUserName = strAuthUser;
                                authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                authorizeTracking.ChangeType = (Int32)ChangeType.BlockOnOverdueSI;
                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                {
                                    authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                }
                                authorizeTracking.OverdueValue = _overDueAmount;
                                authorizeTracking.TransactionValue = this.Total;
                                _authorizeTrackingList.Add(authorizeTracking);
                            }
                        }
                        catch (Exception ex)
                        {
                            // Errors during authorization are shown, _recordTag is cleared, and
                            // filing stops.
                            ErrorDialog.ShowDialog(ex, false);
                            _recordTag = string.Empty;
                            return false;
                        }
                    }
                }
            }
            return true;
        }
        #endregion
    }
}
