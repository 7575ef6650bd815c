/*
 * Matches a customer receipt against the customer's open transactions and loads posted receipts
 * chosen in a receipt picker. AutoMatchClick and MatchAllClick write ReceiptAmount and DiscTaken
 * into the rows of CustomersListBinding, then pass each changed row through GridAfterEdit.
 * GridAfterEdit aligns signs, caps amounts against the row's due amount and the grossed-up receipt
 * total (ReceiptAmtWHT), derives the ex-tax ReceiptsAmt and calls CalcIT. OpenReceiptsForm and
 * AfterReceiptPicked call LoadRC, which reads the header and lines through _receiptsDB, rebuilds
 * the grid and then calls LockDownAfterRecord. That sets _isPosted, which makes both match methods
 * return early. The value-changed handlers keep ReceiptAmtWHT, BankAmount and the exchange rates
 * consistent.
 */
using System;
using System.Transactions;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Microsoft.VisualBasic;
using System.Linq;
using System.Windows.Forms;
//Common
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
//Entities
using Palladium.Entities;
//DataAccess
using Palladium.DataAccess;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.AccountsReceivable;
//ViewModels
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.ControlPanel;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// ViewModel for ReceiptsControl.xaml
    /// </summary>
    public partial class ReceiptsViewModel : BaseViewModel
    {
        /// <summary>
        /// Set default Doc Date ranges for the combo box
        /// </summary>
        public void ResetDateCombo()
        {
            // Resets to the system-wide limits. LoadRC may later lower MinDocumentDate so that an
            // older posted receipt's journal date still fits the range.
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
        }
        #region Methods

        /// <summary>
        /// Create browserARViewmodel for Quote grid that shows related S/O (if S/O is in use)
        /// and opens BrowserAR Form
        /// </summary>
        public void EnquiriesClick()
        {
            // The new browser view model is kept in a field so the view can bind to it once the
            // open-form event fires. Customer number and name are set before RefreshData and
            // LoadColumnSettings are called.
            browserARViewModel = new BrowserARViewModel(true);

            browserARViewModel.CustomerNumber = CustNumber;
            browserARViewModel.CustomerName = CustName;

            // When any quotes are listed, the first one becomes the selection. With a null or
            // empty list the selection is left as the constructor set it.
            if (browserARViewModel.ShowQuotesList != null && browserARViewModel.ShowQuotesList.Count > 0)
            {
                browserARViewModel.SelectedQuotes = browserARViewModel.ShowQuotesList.ElementAt(0);

            }

            browserARViewModel.RefreshData();
            browserARViewModel.LoadColumnSettings();

            // Opening the form is left to the view through this event. If no handler is attached,
            // the browser model is still built but nothing is shown.
            if (EventOpenBrowserARForm != null)
            {
                EventOpenBrowserARForm();
            }

        }


        /// <summary>
        /// Match the Customer gride records for Receipt
        /// </summary>
        public void AutoMatchClick()
        {
            // A posted receipt keeps its stored allocation. LockDownAfterRecord sets _isPosted
            // after every load, so auto-match never changes a loaded receipt.
            if (_isPosted == true)
            {
                return;
            }

            // With a zero receipt there is nothing to distribute, so existing allocations are left
            // untouched.
            if (CustReceiptAmt == 0m)
            {
                return;
            }

            try
            {
                if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                {
                    // Every row's payment and discount are cleared before allocating, so any
                    // earlier manual matching is discarded.
                    foreach (ReceiptsCustomerEntity d in CustomersListBinding)
                    {
                        d.ReceiptAmount = d.DiscTaken = 0m;
                    }

                    // runningCustReceiptAmt is the part of the receipt not yet allocated. Rows
                    // take from it in list order until it reaches zero.
                    var runningCustReceiptAmt = CustReceiptAmt;

                    if (runningCustReceiptAmt != 0m)
                    {
                        foreach (ReceiptsCustomerEntity d in CustomersListBinding)
                        {
                            // The branch depends on the sign of the whole receipt, not the running
                            // balance. A positive receipt pays rows whose due amount is positive.
                            // Rows with a negative due amount take their full due, which increases
                            // the balance. Example: receipt 100, rows due -20, 50, 90. Row one
                            // gets -20 (balance 120), row two gets 50 (balance 70), row three gets
                            // 70 (balance 0), and the loop stops.
                            if (CustReceiptAmt > 0m)
                            {
                                if (d.DueAmountIncl != 0m)
                                {
                                    // DiscTaken is zero after the reset, so due minus discount
                                    // here is simply the due amount.
                                    if (((d.DueAmountIncl) - (d.DiscTaken)) >= runningCustReceiptAmt && d.DueAmountIncl > 0m)
                                    {
                                        d.ReceiptAmount = runningCustReceiptAmt;
                                        runningCustReceiptAmt = 0m;
                                    }
                                    else if (((d.DueAmountIncl) - (d.DiscTaken)) < runningCustReceiptAmt && d.DueAmountIncl > 0m)
                                    {
                                        d.ReceiptAmount = (d.DueAmountIncl) - (d.DiscTaken);
                                        runningCustReceiptAmt = runningCustReceiptAmt - ((d.DueAmountIncl) - (d.DiscTaken));
                                    }
                                    else if (((d.DueAmountIncl) - (d.DiscTaken)) < 0m)
                                    {
                                        d.ReceiptAmount = (d.DueAmountIncl) - (d.DiscTaken);
                                        runningCustReceiptAmt = runningCustReceiptAmt - ((d.DueAmountIncl) - (d.DiscTaken));
                                    }
                                    // Each touched row goes through the payment edit rules, so
                                    // sign alignment, capping and CalcIT run for it just as for a
                                    // manual edit. Rows with a zero due amount are skipped
                                    // entirely.
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Payment), CustomersListBinding.IndexOf(d));
                                }
                            }
                            else
                            {
                                // A negative receipt mirrors the positive case. Rows with a
                                // negative due absorb the balance, and rows with a positive due
                                // take their full due and push the balance further negative.
                                if (d.DueAmountIncl != 0m)
                                {
                                    if (((d.DueAmountIncl) - (d.DiscTaken)) <= runningCustReceiptAmt && d.DueAmountIncl < 0m)
                                    {
                                        d.ReceiptAmount = runningCustReceiptAmt;
                                        runningCustReceiptAmt = 0m;
                                    }
                                    else if (((d.DueAmountIncl) - (d.DiscTaken)) > runningCustReceiptAmt && d.DueAmountIncl < 0m)
                                    {
                                        d.ReceiptAmount = (d.DueAmountIncl) - (d.DiscTaken);
                                        runningCustReceiptAmt = runningCustReceiptAmt - ((d.DueAmountIncl) - (d.DiscTaken));
                                    }
                                    else if (((d.DueAmountIncl) - (d.DiscTaken)) > 0m)
                                    {
                                        d.ReceiptAmount = (d.DueAmountIncl) - (d.DiscTaken);
                                        runningCustReceiptAmt = runningCustReceiptAmt - ((d.DueAmountIncl) - (d.DiscTaken));
                                    }
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Payment), CustomersListBinding.IndexOf(d));
                                }
                            }
                            // Stops once the receipt is fully allocated, leaving later rows at
                            // zero.
                            if (runningCustReceiptAmt == 0m)
                            {
                                break;
                            }
                        }
                    }
                    // Any amount left after all rows becomes a deposit. Example: receipt 200
                    // against a single row due 150 leaves DepositValue 50. When nothing is left,
                    // DepositValue is not changed.
                    if (runningCustReceiptAmt != 0m)
                    {
                        DepositValue = runningCustReceiptAmt;
                    }

                }
            }
            catch (Exception ex)
            {
                // An exception stops the loop part way, so rows already allocated keep their new
                // amounts.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Matches all the records in Customer grid gride records for Receipt
        /// </summary>
        public void MatchAllClick()
        {
            // Like auto-match, a posted receipt cannot be matched again.
            if (_isPosted == true)
            {
                return;
            }
            try
            {
                if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                {
                    // Three passes over the rows. First clear all amounts, then take every
                    // available discount, then pay the rest of each due.
                    foreach (ReceiptsCustomerEntity i in CustomersListBinding)
                    {

                        i.ReceiptAmount = i.DiscTaken = 0m;

                    }

                    foreach (ReceiptsCustomerEntity i in CustomersListBinding)
                    {

                        // Each discount goes through the Discount edit rules. When DiscTaken is
                        // non-zero, those rules also set ReceiptAmount to the due amount less the
                        // discount.
                        if (i.DiscAvailable != 0m)
                        {
                            i.DiscTaken = i.DiscAvailable;
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount), CustomersListBinding.IndexOf(i));
                        }

                    }

                    foreach (ReceiptsCustomerEntity i in CustomersListBinding)
                    {

                        // Pays the due amount less the discount. Example: due 100 with discount 2
                        // gives ReceiptAmount 98. The payment edit rules may still cut this down
                        // when the total would exceed ReceiptAmtWHT, and no deposit is set here.
                        decimal dueAmount = (i.DueAmountIncl) - (i.DiscTaken);

                        if (dueAmount != 0m)
                        {
                            i.ReceiptAmount = dueAmount;
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Payment), CustomersListBinding.IndexOf(i));
                        }

                    }

                }


            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get GridAfterEdit form the View
        /// </summary>
        public void CellValueChanged()
        {
            // The view handler is expected to fill FieldName and SelectedRowIndex for the edited
            // cell. With no handler attached, the previous values are used.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            GridAfterEdit(FieldName, SelectedRowIndex);

        }

        /// <summary>
        /// Field edit for Customer Grid
        /// </summary>
        /// <param name="fieldName"></param>
        /// <param name="row"></param>
        public void GridAfterEdit(string fieldName, int row)
        {
            // Marks an edit as in progress. The flag is cleared just before CalcIT at the end of a
            // full pass.
            _isFlexAfterEditInProgres = true;
            // A negative row means no row is selected, so there is nothing to adjust.
            if (row < 0)
                return;
            if (CustomersListBinding == null)
                return;

            // The edited row also becomes the selected customer. An index past the end of the list
            // makes ElementAt throw.
            SelectedCustomer = CustomersListBinding.ElementAt(row);


            // Field names are compared with the Description attribute text of ReceiptFieldName.
            // Any other field skips straight to the ReceiptsAmt recalculation.
            if (fieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount))
            {
                try
                {
                    // The discount is forced to carry the same sign as the due amount. Example:
                    // due -50 with a typed discount of 5 becomes -5.
                    if (CustomersListBinding[row].DiscTaken > 0m && CustomersListBinding[row].DueAmountIncl < 0m)
                    {
                        CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DiscTaken * -1;
                    }
                    else if (CustomersListBinding[row].DiscTaken < 0m && CustomersListBinding[row].DueAmountIncl > 0m)
                    {
                        CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DiscTaken * -1;
                    }
                }
                catch
                {
                    CustomersListBinding[row].DiscTaken = 0m;
                }


                // Caps the discount's size at the due amount. Example: due 100 with discount 120
                // becomes 100.
                if (CustomersListBinding[row].DiscTaken > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0m)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl;
                }
                else if (CustomersListBinding[row].DiscTaken < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0m)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl;
                }

                // Keeps discount plus payment within the due amount. The last branch sets
                // ReceiptAmount to due less discount whenever any discount is taken, so a partly
                // paid row becomes fully settled. Example: due 100, payment 30, discount 5 gives
                // payment 95.
                if ((CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount) > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }
                else if ((CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount) < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }
                else if (CustomersListBinding[row].DiscTaken != 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscTaken;
                }

                // For a customer flagged by GetIsHPCustomer, a discount is only allowed when the
                // payment reaches the due amount less the available discount. Example: due 100,
                // available 5, discount 5, payment 90 is below 95, so the message is shown and the
                // discount is reset to zero. The payment stays as it was.
                if (_isHPCustomer == true && CustomersListBinding[row].DiscTaken > 0m && CustomersListBinding[row].ReceiptAmount < (CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscAvailable))
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DiscountRelatedMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    CustomersListBinding[row].DiscTaken = 0;
                }
            }
            else if (fieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Payment))
            {
                // A zero payment stays zero. Otherwise the payment takes the sign of the due
                // amount, as the discount does above.
                if (CustomersListBinding[row].ReceiptAmount == 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = 0m;
                }
                else if (CustomersListBinding[row].ReceiptAmount > 0m && CustomersListBinding[row].DueAmountIncl < 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].ReceiptAmount * -1;
                }
                else if (CustomersListBinding[row].ReceiptAmount < 0m && CustomersListBinding[row].DueAmountIncl > 0m)
                {
                     CustomersListBinding[row].ReceiptAmount =  CustomersListBinding[row].ReceiptAmount * -1;                   
                }                

                // Caps the payment's size at the due amount in either direction. Example: due 100
                // with payment 130 becomes 100, and due -40 with payment -60 becomes -40.
                if (CustomersListBinding[row].ReceiptAmount > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl;
                }

                if (CustomersListBinding[row].ReceiptAmount < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0m)
                {
                    CustomersListBinding[row].ReceiptAmount = CustomersListBinding[row].DueAmountIncl;
                }

                // If discount plus payment overshoots the due amount, the discount shrinks to what
                // the payment leaves. Example: due 100, discount 10, payment 95 gives discount 5.
                if ((CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount) > CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl > 0m)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].ReceiptAmount;
                }
                else if ((CustomersListBinding[row].DiscTaken + CustomersListBinding[row].ReceiptAmount) < CustomersListBinding[row].DueAmountIncl && CustomersListBinding[row].DueAmountIncl < 0m)
                {
                    CustomersListBinding[row].DiscTaken = CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].ReceiptAmount;
                }

                // When a receipt amount is set, the sum of all rows' payments is checked against
                // ReceiptAmtWHT, the receipt grossed up for withholding tax.
                if (CustReceiptAmt != 0m)
                {
                    decimal WHTestAmt = 0m;
                    decimal WHRollOver = 0m;
                    if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
                    {
                        // WHTestAmt totals every row including the edited one. WHRollOver totals
                        // only the other rows.
                        foreach (ReceiptsCustomerEntity e in CustomersListBinding)
                        {
                            if (CustomersListBinding.IndexOf(e) == CustomersListBinding.IndexOf(CustomersListBinding[row]))
                            {
                                WHTestAmt = WHTestAmt + CustomersListBinding[row].ReceiptAmount;
                            }
                            else
                            {
                                WHTestAmt = WHTestAmt + e.ReceiptAmount;
                                WHRollOver = WHRollOver + e.ReceiptAmount;
                            }
                        }
                    }
                    // When the total exceeds the grossed-up receipt, the edited row is cut to what
                    // the other rows and the deposit leave. Example: CustReceiptAmt 90 at 10%
                    // withholding gives ReceiptAmtWHT 100. With other rows at 60, deposit 0 and
                    // this row entered as 50, the total of 110 cuts the row to 40.
                    if (CustReceiptAmt > 0m)
                    {
                        if (WHTestAmt > ReceiptAmtWHT)
                        {
                            CustomersListBinding[row].ReceiptAmount = ReceiptAmtWHT - (WHRollOver + DepositValue);
                        }
                    }
                    else
                    {
                        // For a negative receipt the bound is mirrored: the total may not go below
                        // CustReceiptAmt, and the row is reset to ReceiptAmtWHT less the
                        // rollover and deposit.
                        if (WHTestAmt < CustReceiptAmt)
                        {
                            CustomersListBinding[row].ReceiptAmount = ReceiptAmtWHT - (WHRollOver + DepositValue);
                        }
                    }
                }

                // The same discount rule as in the discount branch, checked again after a payment
                // edit.
                if (_isHPCustomer == true && CustomersListBinding[row].DiscTaken > 0m && CustomersListBinding[row].ReceiptAmount < (CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DiscAvailable))
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DiscountRelatedMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    CustomersListBinding[row].DiscTaken = 0;
                }
            }

            try
            {
                // Removes tax from the payment in proportion to the row's incl/excl ratio, which
                // equals ReceiptAmount × Excl / Incl. Example: incl 115, excl 100 and payment 57.5
                // give 50. A zero DueAmountExcl makes the decimal division throw, and the catch
                // stores 0.
                CustomersListBinding[row].ReceiptsAmt = CustomersListBinding[row].ReceiptAmount / (1 + (CustomersListBinding[row].DueAmountIncl - CustomersListBinding[row].DueAmountExcl) / CustomersListBinding[row].DueAmountExcl);
            }
            catch (Exception)
            {
                CustomersListBinding[row].ReceiptsAmt = 0m;
            }

            _isFlexAfterEditInProgres = false;

            // Totals are recalculated after every edit, including once per row during the match
            // loops.
            CalcIT();
        }

        /// <summary>
        /// Call the Opem form method for Create/Existing receipt
        /// </summary>
        public void OpenReceiptsForm()
        {
            try
            {

                // When ClearForm(false) returns false, no picker is opened.
                if (ClearForm(false) == false)
                {
                    return;
                }

                // gLNumber is taken from the account on the form and is passed to GetOpenReceipts
                // as the picker's filter.
                if (string.IsNullOrEmpty(Account) == false)
                {
                    gLNumber = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(Account);
                }

                // IsInitialLoad stays true when LoadAccounts fills no accounts.
                IsInitialLoad = true;

                AccountList = new ObservableCollection<string>();
                LoadAccounts();

                if (AccountList != null && AccountList.Count > 0)
                {
                    IsInitialLoad = false;
                }

                // The picker event's return value decides whether anything is loaded. On true,
                // LoadRC receives whatever _payIDLoaded holds at that moment. The sales-order flag
                // is passed as the third argument.
                if (EventOpenReceiptsPickerForm != null && EventOpenReceiptsPickerForm())
                {
                    if (_isAllowReceiptOnSalesOrder == true)
                    {                        
                        LoadRC(_payIDLoaded, "", true);
                    }
                    else
                    {
                        LoadRC(_payIDLoaded, "");
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// After the picked receipt load the selected records
        /// </summary>
        public void AfterReceiptPicked()
        {
            // Marks the form as loading and posted before the load starts. LoadRC refreshes the
            // attachment count once it has set SourceDoc.
            _isLoading = _isPosted = true;

            // Uses the same sales-order branch as OpenReceiptsForm.
            if (_isAllowReceiptOnSalesOrder == true)
            {
                LoadRC(_payIDLoaded, "", true);
            }
            else
            {
                LoadRC(_payIDLoaded, "");
            }
        }

        /// <summary>
        /// Load the Receipt record
        /// </summary>
        /// <param name="payID"></param>
        /// <param name="documentNumber"></param>
        public async void LoadRC(long payID, string documentNumber = "", bool isAllowReceiptOnSalesOrder = false)
        {
            // LoadRC is async void, so callers return before loading finishes and cannot observe
            // its exceptions; the method handles them itself. The _isLoading and _isPosted flags
            // are raised before the first await.
            _salesDB = new SalesDB();
            _payIDLoaded = payID;
            _isLoading = true;
            _isPosted = true;
            bool isForeign = false;
            bool bankIsForeign = false;
            string b = string.Empty;

            CustomerPayEntity customerPayEntity = new CustomerPayEntity();

            try
            {
                string WHTaxCode = string.Empty;
                // A document number is only used when no pay ID is given. It is first resolved to
                // a pay ID.
                if (_payIDLoaded == 0 && string.IsNullOrEmpty(documentNumber) == false)
                {
                    _payIDLoaded = await _receiptsDB.GetCustPayData(documentNumber);
                }

                customerPayEntity = await _receiptsDB.GetCustPayDataByPayID(_payIDLoaded);

                // Lowers the minimum so an older posted date stays inside the date range.
                if (customerPayEntity.JournalDate < MinDocumentDate)
                {
                    MinDocumentDate = customerPayEntity.JournalDate;
                }

                DocumentDate = customerPayEntity.JournalDate;
                b = customerPayEntity.CustName;
                SourceDoc = customerPayEntity.Source;

                // With a department, the account is shown as a combined account and department
                // string. Without one, only the bank account number is shown.
                if (customerPayEntity.Dept != null)
                {
                    Account = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumberForDisplay(customerPayEntity.BankAcct, customerPayEntity.Dept.Value);
                }
                else
                {
                    Account = Convert.ToString(customerPayEntity.BankAcct);
                }

                Comment = customerPayEntity.Comment;
                SelectedTenderType = customerPayEntity.PayByStr;

                // Foreign receipts take the receipt amount and deposit from the foreign-currency
                // fields.
                if (customerPayEntity.IsForeign)
                {
                    CustReceiptAmt = customerPayEntity.AmountF;
                    DepositValue = customerPayEntity.DepositF;
                    isForeign = true;
                }
                else
                {
                    CustReceiptAmt = customerPayEntity.Amount;
                    DepositValue = customerPayEntity.Deposit;
                    isForeign = false;
                }

                CustomerCurrencyCode = customerPayEntity.Currency;
                CustExchange = customerPayEntity.Exchange;
                BankCurrencyCode = customerPayEntity.BankCurrency;

                // The bank side has its own foreign flag, independent of the customer's currency.
                if (customerPayEntity.IsForeignBank)
                {
                    IsBankExchangeVisible = true;
                    BankExchangeValue = customerPayEntity.BankExchange;
                    BankAmount = customerPayEntity.BankAmountF;
                    bankIsForeign = true;
                }
                else
                {
                    IsBankExchangeVisible = false;
                    BankAmount = customerPayEntity.BankAmount;
                    bankIsForeign = false;
                }

                try
                {
                    if (WHTaxCode != null)
                    {
                        WHTaxCode = customerPayEntity.WHTaxCode;

                    }
                }
                catch
                {

                }

                // The amount assignment below is replaced straight away by the percentage.
                // WithholdTax therefore holds the stored percentage when it is used later in the
                // grossing-up and per-line formulas.
                if (isForeign == false)
                {
                    WithholdTax = customerPayEntity.WHAmt;
                }
                else
                {
                    WithholdTax = customerPayEntity.WHAmtF;
                }

                WithholdTax = customerPayEntity.WHPerc;

                // The header's CustName value becomes CustNumber and is used to look up the
                // customer. CustName is then replaced with the customer description. If the lookup
                // returns null, the name and withholding flags keep their previous values.
                CustNumber = b;
                AccountDesc = await _salesDB.GetAccountDesc(NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(Account));

                customerEntity = new CustomerEntity();
                customerEntity = await _receiptsDB.GetCustData(CustNumber);
                if (customerEntity != null)
                {
                    CustName = customerEntity.CustomerDesc;
                    CustomerCurrencyCode = customerEntity.Currency;
                    _isWithholdTaxCust = customerEntity.IsWithholdTax;
                    NAConsolidated = customerEntity.NAPrintMethod;
                }

                // for resizing of grid
                GridColumnResize();


                // Enabled only when withholding tax is on in the system and for the customer.
                // LockDownAfterRecord disables it again at the end of the load.
                IsTaxCodeComboEnabled = _isWithholdTaxEnabled && _isWithholdTaxCust;

                if (string.IsNullOrEmpty(WHTaxCode) == false)
                {
                    // If the stored tax code is not among the hidden items, IndexOf gives -1 and
                    // ElementAt throws. The outer catch then shows the error and clears the form.
                    SelectedTaxCode = WTTaxCodeHiddenItems.ElementAt(WTTaxCodeHiddenItems.IndexOf(WHTaxCode));
                }

                // Grosses the receipt up for withholding. Example: 90 at 10% gives 100. A
                // percentage of 100 divides by zero and lands in the outer catch.
                ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));

                // The grid gets a fresh collection rather than being cleared. Each stored line is
                // copied into a new entity.
                CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();

                ObservableCollection<ReceiptsCustomerEntity> receiptsCustomerDetail = new ObservableCollection<ReceiptsCustomerEntity>(await _receiptsDB.GetCustTransData(_payIDLoaded, (int)SalesFormType.Receipts));

                foreach (ReceiptsCustomerEntity item in receiptsCustomerDetail)
                {
                    receiptsCustomerEntity = new ReceiptsCustomerEntity();
                    receiptsCustomerEntity.CustName = item.CustName;
                    receiptsCustomerEntity.Reference = item.Reference;
                    receiptsCustomerEntity.DocumentNumber = !string.IsNullOrEmpty(item.DocumentNumber) ? item.DocumentNumber : string.Empty;
                    receiptsCustomerEntity.JournalDate = item.JournalDate;
                    receiptsCustomerEntity.OrderNumber = item.OrderNumber;
                    isForeign = item.IsForeign;

                    // For home-currency lines, item.DueAmountExcl is used as the VAT-inclusive due
                    // amount. The excl value is the invoice's excl amount scaled by due over
                    // invoice. Example: invoice 115, VAT 15 and due 57.5 give DueAmountExcl 50 and
                    // DueAmountIncl 57.5. A zero invoice amount throws and stores 0.
                    if (isForeign == false)
                    {
                        receiptsCustomerEntity.OrigAmountExcl = item.InvAmount - item.VAT;
                        receiptsCustomerEntity.OrigAmountIncl = item.InvAmount;
                        receiptsCustomerEntity.OrigHome = 0m;

                        try
                        {
                            receiptsCustomerEntity.DueAmountExcl = (item.InvAmount - item.VAT) * (item.DueAmountExcl / item.InvAmount);
                        }
                        catch
                        {
                            receiptsCustomerEntity.DueAmountExcl = 0m;
                        }

                        receiptsCustomerEntity.DueAmountIncl = item.DueAmountExcl;

                        try
                        {
                            // Withholding on a line is the percentage applied to its excl due
                            // amount. Example: 10% of 50 gives WHTax 5.
                            receiptsCustomerEntity.WHTax = (WithholdTax / 100) * ((item.InvAmount - item.VAT) * item.DueAmountExcl / item.InvAmount);
                        }
                        catch
                        {
                            receiptsCustomerEntity.WHTax = 0m;
                        }

                        receiptsCustomerEntity.DueAmtHome = 0m;

                        //ticket #959
                        if (item.Amount != 0m)
                        {
                            // Stored discount and payment amounts have the opposite sign to the
                            // grid, so both are negated.
                            receiptsCustomerEntity.DiscTaken = (item.Amount * -1);
                            receiptsCustomerEntity.DiscAvailHome = 0m;
                        }
                        else
                        {
                            receiptsCustomerEntity.DiscTaken = 0m;
                        }

                        receiptsCustomerEntity.ReceiptAmount = (item.Amount2 * -1);
                        receiptsCustomerEntity.ActHomeAmt = 0m;


                    }
                    else
                    {
                        // Foreign lines fill the grid from the foreign-currency fields and keep
                        // the home-currency figures in OrigHome, DueAmtHome, DiscAvailHome and
                        // ActHomeAmt.
                        receiptsCustomerEntity.OrigAmountExcl = item.InvAmountF - item.VATF;
                        receiptsCustomerEntity.OrigAmountIncl = item.InvAmountF;
                        receiptsCustomerEntity.OrigHome = item.InvAmount;

                        try
                        {
                            receiptsCustomerEntity.DueAmountExcl = ((item.InvAmountF - item.VATF) * (item.DueAmountIncl / item.InvAmountF));
                        }
                        catch
                        {
                            receiptsCustomerEntity.DueAmountExcl = 0m;
                        }

                        receiptsCustomerEntity.DueAmountIncl = item.DueAmountIncl;


                        try
                        {
                            receiptsCustomerEntity.WHTax = (WithholdTax / 100) * ((item.InvAmountF - item.VATF) * (item.DueAmountIncl / item.InvAmountF));
                        }
                        catch
                        {
                            receiptsCustomerEntity.WHTax = 0m;
                        }

                        receiptsCustomerEntity.DueAmtHome = item.DueAmountExcl;

                        //ticket #959
                        if (item.AmountF != 0m)
                        {
                            receiptsCustomerEntity.AmountF = (item.AmountF * -1);
                            receiptsCustomerEntity.DiscAvailHome = item.Amount * -1;
                        }
                        else
                        {
                            receiptsCustomerEntity.AmountF = 0m;
                        }

                        receiptsCustomerEntity.ReceiptAmount = (item.AmountF2 * -1);
                        receiptsCustomerEntity.ActHomeAmt = (item.Amount2 * -1);

                    }

                    receiptsCustomerEntity.LngID = item.LngID;
                    receiptsCustomerEntity.TransType = (int)item.TransactionType;

                    try
                    {
                        // Same ex-tax payment formula as in GridAfterEdit, with 0 when
                        // DueAmountExcl is zero.
                        receiptsCustomerEntity.ReceiptsAmt = receiptsCustomerEntity.ReceiptAmount / (1 + (receiptsCustomerEntity.DueAmountIncl - receiptsCustomerEntity.DueAmountExcl) / receiptsCustomerEntity.DueAmountExcl);
                    }
                    catch
                    {
                        receiptsCustomerEntity.ReceiptsAmt = 0;
                    }

                    CustomersListBinding.Add(receiptsCustomerEntity);

                }

                // The receipt's SourceDoc is the key used to count its attachments.
                _tempGuid = SourceDoc;
                FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(FileBrowserTransactionTypes.ReceiptPaymentsForm, _tempGuid);
                FileCount = fileBrowserViewModel.AttachmentCount;


            }
            catch (Exception ex)
            {
                // A failed load shows the error and clears the form. The return skips the labels
                // and lockdown, and the finally block still clears _isLoading.
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                return;
            }
            finally
            {
                _isLoading = false;
            }

            // isForeign reflects the last line read when there are lines, otherwise the header's
            // flag.
            if (isForeign == true)
            {
                TotalText = "Total (" + CustomerCurrencyCode + "):";
                IsCustExchangeVisible = true;
                ExchangeLable = string.Format("{0} Exchange:", CustomerCurrencyCode);
                IsCustExchangeEnable = false;
                IsCustExchangeVisible = true;
            }
            else
            {
                TotalText = "Total:";
                IsCustExchangeLabelVisible = false;
                IsCustExchangeVisible = false;
                IsCustExchangeEnable = false;
                IsBankExchangeVisible = false;
                IsBankExchangeEnable = false;
            }

            if (bankIsForeign == true)
            {
                IsBankExchangeVisible = true;
                BankExchangeLable = string.Format("{0} Exchange:", BankCurrencyCode);
                IsBankExchangeVisible = true;
            }
            else
            {
                IsBankExchangeVisible = false;
                IsBankExchangeVisible = false;
            }

            // Exchange and totals are recalculated with the loaded values, then every editing
            // control is locked.
            CalcCustExchange();
            CalcIT();
            LockDownAfterRecord();

            // Follows IsRecordEnabled as LockDownAfterRecord leaves it.
            if (IsRecordEnabled == true)
            {
                IsProccessCreditRequestEnabled = true;
            }
            else
            {
                IsProccessCreditRequestEnabled = false;
            }
        }

        /// <summary>
        /// Disable the form controls after record
        /// </summary>
        public void LockDownAfterRecord()
        {
            // Setting _isPosted makes AutoMatchClick and MatchAllClick return early. The remaining
            // lines disable or make read-only every editing control and zero the spin increments.
            _isPosted = true;

            IsFindEnabled = IsCustLookUPEnabled = IsAutoMatchVisible = IsMatchAllVisible = IsRecordEnabled = IsChangeWTEnable = false;
            IsBankAmountEnable = IsBankExchangeEnable = IsPayByEnable = IsDocDateEnabled = IsTaxCodeComboEnabled = false;
            IsDepositReadOnly = IsReceiptAmtReadOnly = IsReverseEnabled = IsCommentReadOnly = true;
            CustRecAmountVisible = CustUnmatchedVisible = false;
            ReceiptAmtIncreBy = DepositIncreBy = 0;
            IsCustExchangeEnable = IsDocSearchEnableBtn = IsDocSearchEnable = false;
            AllowEditAllColumn = IsAllowEditReceiptAmount = IsAllowEditDiscTaken = false;
        }

        /// <summary>
        /// Call open Customer picker form event 
        /// </summary>
        public void OpenCustomerPickerForm()
        {
            try
            {
                // The picker is opened by the view. Without a handler nothing happens.
                if (EventOpenCustPickerForm != null)
                {
                    EventOpenCustPickerForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close receipt picker event
        /// </summary>
        public void CloseReceiptPicker(bool isOk = false)
        {
            try
            {

                // isOk passes the user's choice to the view's close handler.
                if (EventCloseReceiptPickerForm != null)
                {
                    EventCloseReceiptPickerForm(isOk);
                }

            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);

            }
        }

        /// <summary>
        /// Get data to receipt picker grid
        /// </summary>
        public async void RefreshReceiptsPickerForm()
        {
            try
            {
                // Old results are removed first, so a failed query leaves the picker empty.
                if (ReceiptData != null && ReceiptData.Count > 0)
                {
                    ReceiptData.Clear();
                }

                // The query is filtered by the picked customer, the GL account set in
                // OpenReceiptsForm and the picker's date range.
                ReceiptPickerCustomEntity _receiptPickerCustomEntity = new ReceiptPickerCustomEntity();
                _receiptPickerCustomEntity.PickedCustomer = PickedCustomer;
                _receiptPickerCustomEntity.GLNumber = gLNumber;
                _receiptPickerCustomEntity.PickerStartDate = PickerStartDate;
                _receiptPickerCustomEntity.PickerEndDate = PickerEndDate;

                IEnumerable<ReceiptsPickerEntity> receiptPickerList = await _receiptsDB.GetOpenReceipts(_receiptPickerCustomEntity);
                ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(receiptPickerList);

                if (ReceiptData != null && ReceiptData.Count > 0)
                {
                    foreach (ReceiptsPickerEntity receiptsPickerEntity in ReceiptData)
                    {
                        // The display amount uses the foreign amount for foreign receipts and the
                        // home amount otherwise, formatted in the receipt's currency.
                        if (receiptsPickerEntity.IsForeign == false)
                        {
                            receiptsPickerEntity.DisplayAmountCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(receiptsPickerEntity.Amount, receiptsPickerEntity.Currency);
                        }
                        else
                        {
                            receiptsPickerEntity.DisplayAmountCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(receiptsPickerEntity.AmountF, receiptsPickerEntity.Currency);
                        }
                    }

                    // The first receipt is preselected whenever any are found.
                    SelectedReceiptDoc = ReceiptData[0];
                }

                // ReceiptDataCopy is a separate collection holding the same items as ReceiptData.
                ReceiptDataCopy = new ObservableCollection<ReceiptsPickerEntity>(ReceiptData);

            }
            catch (Exception ex)
            {
                // On failure the OK button is hidden, so no receipt can be confirmed.
                IsReceiptPickerOkBtnVisible = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// For the Customer change the calculated details
        /// </summary>
        public async void CustNumberValueChange()
        {
            bool boolBind;

            // Enquiries and document search are enabled only when a customer is entered and the
            // current user has AR browser rights. A pending search text is cleared when the
            // customer changes.
            if (string.IsNullOrEmpty(CustNumber) == false && CommonProperties.PL_oCurrentUser.ARBrowser == true)
            {
                IsEnquiriesEnabled = true;
                IsDocSearchEnableBtn = IsDocSearchEnable = true;

                if (string.IsNullOrEmpty(DocumentSearch) == false)
                {
                    DocumentSearch = string.Empty;
                }
            }
            else
            {
                IsDocSearchEnableBtn = IsDocSearchEnable = false;
                IsEnquiriesEnabled = false;
            }

            try
            {
                // Refreshes the flag used by the discount rule in GridAfterEdit. If the query
                // fails, the previous value stays.
                boolBind = await _receiptsDB.GetIsHPCustomer(CustNumber);
                _isHPCustomer = boolBind;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// After Customer receipt amount value is changed calculate the derived details
        /// also calculate the withholding tax and bank exchange rate
        /// </summary>
        public void CustReceiptAmtValueChanged()
        {
            // _isFromRecord suppresses the gross-up for one change only and is reset below.
            // Withholding of 100% makes the division throw, and ReceiptAmtWHT becomes 0.
            if (_isFromRecord == false)
            {
                try
                {
                    // fixed ticket #1069
                    ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));
                }
                catch
                {
                    ReceiptAmtWHT = 0;
                }
            }

            // With matching currencies the bank amount simply mirrors the receipt.
            if (string.Compare(CustomerCurrencyCode, BankCurrencyCode) == 0)
            {
                BankAmount = CustReceiptAmt;
            }
            else if (BankAmount != 0)
            {
                try
                {
                    CustExchange = BankAmount / CustReceiptAmt;
                }
                catch (Exception)
                {

                }
            }
            else if (BankExchangeValue != 0)
            {
                // Otherwise the bank amount is derived from both rates. Example: receipt 100,
                // CustExchange 1.5 and bank rate 0.75 give 200.
                BankAmount = CustReceiptAmt * CustExchange / BankExchangeValue;
            }

            _isFromRecord = false;
            // The flag is set before CalcCustExchange runs, and totals are recalculated
            // afterwards.
            _isCalcCustExchange = true;
            CalcCustExchange();

            //ticket #1022
            CalcIT();
        }

        /// <summary>
        /// After Customer exchange is changed do the bank exchange calculations
        /// </summary>
        public void CustExchangeValueChanged()
        {
            // With matching currencies the bank rate follows the customer rate, and the bank
            // amount is recomputed only when no factor is zero. Example: receipt 100, rates 1.2
            // and 0.8 give 150.
            _custExchangeLocal = CustExchange;
            if (string.Compare(CustomerCurrencyCode, BankCurrencyCode) == 0)
            {
                BankExchangeValue = CustExchange;
            }

            if (BankExchangeValue != 0 && CustReceiptAmt != 0 && CustExchange != 0)
            {
                BankAmount = CustReceiptAmt * CustExchange / BankExchangeValue;
            }
        }

        /// <summary>
        /// Call Account picker event
        /// </summary>
        public void FindAccountClick()
        {
            // When the cash book is used, the account is not picked here.
            if (IsUsingCashBook == true)
            {
                return;
            }

            accountPickerViewModel = new AccountPickerViewModel(AcctToFind.GeneralLedger, false, true, "All Currencies");

            // A handler returning false cancels the pick. With no handler, the picker's current
            // state is read as if confirmed.
            if (EventAccountPicker != null && EventAccountPicker() == false)
            {
                return;
            }

            // An empty picked description clears both the account and its description.
            Account = string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) == false ? accountPickerViewModel.PickedAcctDeptString : string.Empty;
            AccountDesc = string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) == false ? accountPickerViewModel.PickedAccountDesc : string.Empty;
            // The form is refreshed and the bank exchange rate reloaded for the new account.
            RefreshForm();
            LoadBankExchangeRate();

        }

        #endregion
    }
}
