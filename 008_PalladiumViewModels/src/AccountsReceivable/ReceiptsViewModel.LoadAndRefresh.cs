/*
 * Loads, refreshes and recalculates the accounts-receivable receipt form held in this view model.
 * ReceiptsLoad sets the session defaults once: picker and document date ranges, permissions,
 * tender types, the next receipt number, company withholding options and tax codes. After a
 * customer is chosen, RefreshForm reads the customer's currency and withholding settings and
 * builds one grid row per open document for that customer and, in consolidated mode, its child
 * customers. CalcIT then turns the grid into the matched, withholding, deposit, total and
 * unmatched figures. ClearForm resets everything and calls RefreshForm, and ReverseClick checks a
 * posted receipt and passes it to the data layer for reversal.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Properties;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Newtonsoft.Json.Linq;
using System.Collections.ObjectModel;
using System.Windows.Media.Animation;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// The ViewModel for the add/edit module.
    /// </summary>
    public partial class ReceiptsViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Refreshes the receipts picker for the chosen date range. Errors are shown in the error
        /// dialog instead of being thrown to the caller.
        /// </summary>
        private void RefreshData()
        {
            try
            {
                // This check comes first, so an inverted range never reaches the picker refresh.
                // The warning leaves the current picker contents as they were.
                if (this.PickerStartDate > this.PickerEndDate)
                {
                    MessageBox.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }
                RefreshReceiptsPickerForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Raises the forms setup event only when the view has attached a handler. With no handler
        /// the call does nothing.
        /// </summary>
        private void OpenFormsSetup()
        {
            if (this.EventOpenFormsSetupForm != null)
            {
                this.EventOpenFormsSetupForm();
            }
        }
        #endregion
        /// <summary>
        /// Prepares the form for a new session. Because it is async void, callers cannot await it,
        /// and each awaited data call resumes here in order. Any exception, including one from the
        /// data layer, goes to the error dialog, and every setting after the failing step is left
        /// unset.
        /// </summary>
        public async void ReceiptsLoad()
        {
            try
            {
                GetConnection();
                // connect is passed by reference after GetConnection runs, so the tax codes use
                // whatever connection that call leaves in the field. The order of these two calls
                // matters.
                this._taxCodes = new clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.SalesAndWholeSalesTax, ref connect);
                // Reversal rights come from the workshop permission when the form was opened from
                // the workshop, and from the accounts-receivable permission otherwise.
                if (_isCallFromWorkshop)
                {
                    IsReverseVisible = HelperClasses.CommonProperties.PL_oCurrentUser.WSReceiptsReversal;
                }
                else
                {
                    IsReverseVisible = HelperClasses.CommonProperties.PL_oCurrentUser.ARReceiptsReversal;
                }
                // The picker runs from one month before the session date to the current year end.
                // For example, a session date of 15 March gives 15 February up to the year-end
                // date.
                PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                //To set customer on label 
                MnuFileRecordText = MnuFileRecordText.Replace("#Rec#", SystemVariables.PL_NameRecord);
                GbCustomerDetails = string.Format("{0} Detail", SystemVariables.PL_NameCustomer);
                bool boolValue;
                // Chained assignment: all three flags and the local boolValue become false, and
                // boolValue then also disables reversal on the next line.
                IsBankAmountEnable = IsDocSearchEnableBtn = IsDocSearchEnable = boolValue = false;
                IsReverseEnabled = boolValue;
                MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
                MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;
                IsEnquiriesEnabled = false;
                this.browserARViewModel = new BrowserARViewModel(false);
                // Tender types come from the account details call. The first tender is selected
                // further down once withholding and tax codes are set.
                IEnumerable<string> tenders = await this._receiptsDB.GetAccountDetails();
                this.TenderTypesList = new ObservableCollection<string>(tenders);
                // With a cash book in use, the default bank account and its description come from
                // the cash book account.
                if (this.IsUsingCashBook)
                {
                    this.Account = this.CBAccount;
                    this.AccountDesc = this.CBAcctDesc;
                }
                // The next receipt number is the stored number plus one. For example, 1041 stored
                // gives 1042, which then feeds the SourceDoc text below.
                long NextReceipt = await this._receiptsDB.GetRCNumber();
                this.NextRCNumber = NextReceipt + 1;
                this.coOptEntity = new CoOptEntity();
                // Company options decide whether withholding tax applies to receipts and whether
                // receipts may be taken against sales orders. Both flags are kept in fields that
                // RefreshForm and CalcIT read later.
                this.coOptEntity = await this._receiptsDB.GetCoOptEntity();
                this._isWithholdTaxEnabled = this.coOptEntity.WithholdingTaxAR;
                this._isAllowReceiptOnSalesOrder = this.coOptEntity.ARReceiptsOnSalesOrder;
                // The credit request option is shown only when receipts on sales orders are
                // allowed and credit requests are active system-wide.
                if (this._isAllowReceiptOnSalesOrder && SystemVariables.PL_CreditRequestActive)
                {
                    this.ProccessCreditRequestVisible = true;
                }
                else
                {
                    this.ProccessCreditRequestVisible = false;
                }
                // Withholding needs both the company switch and the customer flag. At load, the
                // customer flag still holds its prior value, which is false after ClearForm.
                bool flag2 = this._isWithholdTaxEnabled && this._isWithholdTaxCust;
                bool flag1 = flag2;
                this.IsWHTaxColVisible = flag2;
                // Chained assignment: IsChangeWTEnable and boolValue take the withholding result,
                // and the tax code combo then follows it.
                this.IsChangeWTEnable = boolValue = flag1;
                this.IsTaxCodeComboEnabled = boolValue;

                //Add Tax Data to Drop Down
                IEnumerable<string> Tax = await _receiptsDB.GetTaxCodes();
                // The hidden list keeps the full tax code set. WTTaxCodeItems is built as a
                // separate collection from it, so adding or removing items in one does not change
                // the other.
                this.WTTaxCodeHiddenItems = new ObservableCollection<string>(Tax);
                this.WTTaxCodeItems = new ObservableCollection<string>(this.WTTaxCodeHiddenItems);
                if (this.TenderTypesList != null)
                {
                    this.SelectedTenderType = this.TenderTypesList.ElementAt(0);
                }
                this.GridColumnResize();
                // SourceDoc is formatted by a shared helper from the next receipt number and the
                // current user's RCNumber setting.
                this.SourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, CommonProperties.PL_oCurrentUser.RCNumber);
                // A fresh GUID is created per session. OpenFileBrowser later passes it to the file
                // browser form as the key.
                this._tempGuid = Guid.NewGuid().ToString();
                // When the form is opened from the point of sale, LoadPOSSettings takes the
                // customer from the POS fields and loads the grid and the rates.
                if (this._fromPOS)
                {
                    this.LoadPOSSettings();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Shows the customer name column only when NAConsolidated is 1. That is the consolidated
        /// case, in which rows from several customers share the grid. Any other value hides the
        /// column.
        /// </summary>
        public void GridColumnResize()
        {
            if (NAConsolidated == 1)
            { IsCustNameColumnVisible = true; }
            else
            { IsCustNameColumnVisible = false; }
        }

        /// <summary>
        /// Rebuilds the grid for the current customer. A posted receipt is never rebuilt, and an
        /// empty customer number leaves the grid empty. As async void, it returns to its caller at
        /// the first await. The finally block recalculates totals and the column state whether the
        /// rebuild ends, returns early or fails.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                if (this._isPosted)
                {
                    return;
                }
                bool isForeign = false;
                this._isFromRecord = false;
                // The grid is emptied first so no stale rows remain. When no collection exists
                // yet, one is created with a single blank row.
                if (this.CustomersListBinding != null)
                {
                    if (this.CustomersListBinding.Count > 0)
                    {
                        this.CustomersListBinding.Clear();
                    }
                }
                else
                {
                    try
                    {
                        this.CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                        this.CustomersListBinding.Add(new ReceiptsCustomerEntity());
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
                // With no customer there is nothing to load. The finally block still runs CalcIT
                // on the emptied grid.
                if (string.IsNullOrEmpty(this.CustNumber))
                {
                    return;
                }
                string withHoldTaxCode = string.Empty;
                this.customerEntity = new CustomerEntity();
                // Currency, withholding flag, withholding code and print method all come from this
                // one customer lookup.
                this.customerEntity = await this._receiptsDB.GetCurrencyDataFromCustomer(this.CustNumber);
                this.CustomerCurrencyCode = customerEntity.Currency;
                this._isWithholdTaxCust = customerEntity.IsWithholdTax;
                if (!string.IsNullOrEmpty(customerEntity.WithholdTaxCode))
                {
                    withHoldTaxCode = customerEntity.WithholdTaxCode;
                }
                // A NAPrintMethod of 1 means consolidated receipting, in which the customer's
                // child customers are listed as well.
                this.NAConsolidated = customerEntity.NAPrintMethod;
                // An HP customer cannot be receipted in consolidated mode. The user is warned, the
                // form is cleared, and the finally block still recalculates.
                if (customerEntity.IsHP && this.NAConsolidated == 1)
                {
                    MessageBox.Show(string.Format(SystemVariables.CustomerSelectionMessage, CustName), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    ClearForm(false);
                    return;
                }
                GridColumnResize();
                // The withholding column and controls are re-evaluated with the customer flag just
                // read, so they follow the selected customer and not the value from load time.
                bool flag = IsWHTaxColVisible = this._isWithholdTaxEnabled && this._isWithholdTaxCust;
                this.IsChangeWTEnable = flag;
                this.IsTaxCodeComboEnabled = flag;

                // ElementAt needs the code to be present in WTTaxCodeItems. If it is missing,
                // IndexOf gives -1, the call throws, and the outer catch reports it.
                if (!string.IsNullOrEmpty(withHoldTaxCode))
                {
                    this.SelectedTaxCode = WTTaxCodeItems.ElementAt(WTTaxCodeItems.IndexOf(withHoldTaxCode));
                }
                try
                {
                    // Grosses up the receipt for withholding. At a 10 percent rate, 900 received
                    // gives 900 / 0.9 = 1000. A rate of 100 divides by zero, and the catch turns
                    // that into 0.
                    ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));
                }
                catch (Exception ex)
                {
                    ReceiptAmtWHT = 0;
                }

                // Foreign handling applies only when multicurrency is on and the customer's
                // currency differs from home currency. isForeign then switches the grid rows to
                // foreign-currency amounts.
                if (string.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    isForeign = true;
                    // The labels carry the customer's currency code, for example Total (USD): and
                    // USD Exchange:.
                    TotalText = "Total (" + CustomerCurrencyCode + "):";
                    IsCustExchangeVisible = true;
                    ExchangeLable = string.Format("{0} Exchange:", this.CustomerCurrencyCode);
                    IsCustExchangeVisible = IsCustExchangeEnable = IsCustExchangeVisible = true;
                    IsCustExchangeEnable = true;
                }
                else
                {
                    // Home-currency customers hide every exchange control and zero the bank
                    // amount. When the bank currency also matches, the check below copies the
                    // receipt amount back in.
                    isForeign = false;
                    this.IsCustExchangeLabelVisible = false;
                    this.IsCustExchangeVisible = false;
                    this.IsCustExchangeEnable = false;
                    this.IsBankExchangeEnable = false;
                    this.IsBankExchangeVisible = false;
                    this.TotalText = "Total:";
                    this.BankAmount = 0;
                }
                // The bank currency is re-read from the chosen account. With no account, the
                // previous BankCurrencyCode stays as it was.
                if (!string.IsNullOrEmpty(this.Account))
                {
                    this.BankCurrencyCode = await this._receiptsDB.GetCurrency(mSysFunctions.GetAccountNumber(this.Account));
                }
                // With multicurrency off, or with a home-currency bank, the bank rate is fixed at
                // 1 and its exchange control is hidden.
                if (string.Compare(this.BankCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    this.IsBankExchangeVisible = true;
                    this.BankExchangeLable = string.Format("{0} Exchange:", this.BankCurrencyCode);
                }
                else
                {
                    this.IsBankExchangeVisible = false;
                    this.BankExchangeValue = 1;
                }
                // When customer and bank currencies match, the bank amount mirrors the customer
                // receipt and the bank rate mirrors the customer rate, so the user edits neither.
                // Otherwise the bank amount is entered separately.
                if (string.Compare(this.CustomerCurrencyCode, this.BankCurrencyCode) == 0)
                {
                    this.IsBankAmountEnable = false;
                    this.BankAmount = this.CustReceiptAmt;
                    this.IsBankExchangeEnable = false;
                    this.BankExchangeValue = this.CustExchange;
                }
                else
                {
                    this.IsBankAmountEnable = true;
                }
                // The first entry is the customer itself. In consolidated mode each child is
                // appended, and its CustomerName is used as the key for the lookups below.
                this.CustomerDataList = new ObservableCollection<string>();
                this.CustomerDataList.Add(this.CustNumber);
                if (this.NAConsolidated == 1)
                {
                    ObservableCollection<CustomerEntity> childCustList = new ObservableCollection<CustomerEntity>(await this._customerDB.GetChildCustomers(this.CustNumber));
                    if (childCustList != null && childCustList.Count > 0)
                    {
                        foreach (CustomerEntity child in childCustList)
                        {
                            this.CustomerDataList.Add(child.CustomerName);
                        }
                    }
                }
                this.CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                foreach (string customer in this.CustomerDataList)
                {
                    // Every customer in the list is checked for HP, so a single HP child blocks
                    // the whole consolidated receipt.
                    bool isHp = await this._receiptsDB.GetIsHPCustomer(customer);
                    if (isHp && this.NAConsolidated == 1)
                    {
                        MessageBox.Show("HP " + SystemVariables.PL_NameCustomer + " ( " + customer + " ) " + "can't be selected for Consolidated Receipting. ",
                         SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                        ClearForm(false);
                        return;
                    }
                    ObservableCollection<ReceiptsCustomerEntity> receiptCustomers = new ObservableCollection<ReceiptsCustomerEntity>();
                    // Loads the open documents for this customer as at the document date, filtered
                    // by DocumentSearch, with sales orders included when the company allows
                    // receipts on them.
                    receiptCustomers = new ObservableCollection<ReceiptsCustomerEntity>(await this._receiptsDB.GetReceiptsData(customer, this.DocumentDate, this.DocumentSearch, this._isAllowReceiptOnSalesOrder));

                    foreach (ReceiptsCustomerEntity customerEntity in new ObservableCollection<ReceiptsCustomerEntity>(receiptCustomers))
                    {
                        ReceiptsCustomerEntity newCustomerEntity = new ReceiptsCustomerEntity();
                        newCustomerEntity.CustName = customerEntity.CustName;
                        newCustomerEntity.Reference = customerEntity.Reference;
                        // Debit and credit notes are identified by their journal document ID.
                        // Other types use their document number. Null in either case becomes an
                        // empty string, so DocumentNumber is never null on these rows.
                        if (customerEntity.TransType == (int)TransactionTypes.ARDebitCreditNotes)
                        {
                            newCustomerEntity.DocumentNumber = !string.IsNullOrEmpty(customerEntity.JEDocID) ? customerEntity.JEDocID : string.Empty;
                        }
                        else
                        {
                            newCustomerEntity.DocumentNumber = customerEntity.DocumentNumber != null ? customerEntity.DocumentNumber : string.Empty;
                        }
                        newCustomerEntity.JournalDate = customerEntity.JournalDate;
                        newCustomerEntity.OrderNumber = customerEntity.OrderNumber;
                        if (isForeign == false)
                        {
                            newCustomerEntity.OrigAmountExcl = customerEntity.InvAmount - customerEntity.VAT;
                            newCustomerEntity.OrigAmountIncl = customerEntity.InvAmount;
                            newCustomerEntity.OrigHome = decimal.Zero;
                            newCustomerEntity.DueAmountIncl = customerEntity.Amount;
                            // Due excl is the invoice excl amount prorated by the share still
                            // outstanding. For example, an invoice of 1150 with VAT of 150 and 575
                            // still due gives 1000 × 575 / 1150 = 500. Withholding is the rate
                            // times that amount. A zero invoice amount gives 0 rather than
                            // dividing by it.
                            newCustomerEntity.DueAmountExcl = customerEntity.InvAmount != decimal.Zero ? (customerEntity.InvAmount - customerEntity.VAT) * (customerEntity.Amount / customerEntity.InvAmount) : decimal.Zero;
                            newCustomerEntity.WHTax = customerEntity.InvAmount != decimal.Zero ? ((WithholdTax / 100) * newCustomerEntity.DueAmountExcl) : decimal.Zero;
                            newCustomerEntity.DueAmtHome = decimal.Zero;
                            // A discount is offered only if it has not expired by the document
                            // date. Otherwise the row shows 0.
                            newCustomerEntity.DiscAvailF = customerEntity.DiscExpires >= this.DocumentDate ? customerEntity.DiscAvailF:0;
                            newCustomerEntity.DiscAvailable = customerEntity.DiscExpires >= this.DocumentDate ? customerEntity.DiscAvailable : decimal.Zero;
                        }
                        else
                        {
                            // Foreign rows use the F fields for the document amounts. The
                            // home-currency amount is kept in OrigHome and DueAmtHome.
                            decimal origAmt = customerEntity.InvAmountF - customerEntity.VATF;
                            newCustomerEntity.OrigAmountExcl = origAmt;
                            newCustomerEntity.OrigAmountIncl = customerEntity.InvAmountF;
                            newCustomerEntity.OrigHome = customerEntity.Amount;
                            newCustomerEntity.DueAmountIncl = customerEntity.AmountF;
                            newCustomerEntity.DueAmountExcl = customerEntity.InvAmountF != decimal.Zero ? (origAmt) * (customerEntity.AmountF / customerEntity.InvAmountF) : decimal.Zero;
                            newCustomerEntity.WHTax = customerEntity.InvAmountF != decimal.Zero ? ((WithholdTax / 100) * newCustomerEntity.DueAmountExcl) : decimal.Zero;
                            newCustomerEntity.DueAmtHome = customerEntity.Amount;
                            // For a foreign customer, the foreign discount column takes
                            // DiscAvailF and the home discount column is zeroed. The grid
                            // therefore offers only one discount figure.
                            newCustomerEntity.DiscAvailF = customerEntity.DiscExpires >= this.DocumentDate ? customerEntity.DiscAvailF : 0;
                            newCustomerEntity.DiscAvailable = decimal.Zero;
                        }
                        newCustomerEntity.TransType = customerEntity.TransType;
                        newCustomerEntity.LngID = customerEntity.LngID;
                        // The entry columns start at zero and each row gets a new GUID, so rows
                        // from different customers are told apart even with equal document
                        // numbers.
                        newCustomerEntity.ActHomeAmt = newCustomerEntity.ActPrepayAmt = newCustomerEntity.Variance = decimal.Zero;
                        newCustomerEntity.Variance = 0;
                        newCustomerEntity.ReceiptsAmt = 0;
                        newCustomerEntity.GUID = System.Guid.NewGuid();
                        this.CustomersListBinding.Add(newCustomerEntity);
                    }
                }
                // A second collection holds the same row objects. Edits to a row therefore show in
                // both, but adding or removing rows in one does not affect the other.
                this.CustomersListBindingCopy = new ObservableCollection<ReceiptsCustomerEntity>(this.CustomersListBinding);
                // The next receipt number is read again here, so the SourceDoc shown reflects the
                // currently stored value, not the one read at load.
                long NextReceipt = await this._receiptsDB.GetRCNumber();
                this.NextRCNumber = NextReceipt + 1;
                this.SourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, CommonProperties.PL_oCurrentUser.RCNumber);
                // For an HP customer, the row discounts are recalculated from payment plans, and
                // the amount due is worked out from the plan.
                if (this._isHPCustomer)
                {
                    this.ApplyHPAvailableDicounts();
                    this.DueValue = HPGetAmountDue();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.CalcIT(false);
                this.GridColumnResize();
            }
        }
        /// <summary>
        /// For each grid row that is not overdue interest, loads its payment plan. When the plan
        /// has installments, the available discount is set from the months still to run. For
        /// example, a 12-period plan whose first installment fell 3 whole months before the
        /// document date leaves 9 months.
        /// </summary>
        public void ApplyHPAvailableDicounts()
        {
            // paymentPlanEntity is shared state. Each row's lookup replaces it, and HPGetAmountDue
            // later reads whichever plan it holds at that moment.
            this.paymentPlanEntity = new PaymentPlanEntity();
            if (this.CustomersListBinding != null && this.CustomersListBinding.Count > 0)
            {
                foreach (ReceiptsCustomerEntity customer in this.CustomersListBinding)
                {
                    // Rows whose document number contains "OVERDUE INTEREST (" are skipped and
                    // keep their discount. DocumentNumber is never null on rows built by
                    // RefreshForm, so IndexOf cannot throw here.
                    if (customer.DocumentNumber.IndexOf("OVERDUE INTEREST (") < 0)
                    {
                        this.RetreivePaymentPlan(customer.JEDocID);
                        if (this.paymentPlanEntity.InstallmentPeriod != 0)
                        {
                            int remainingMonths = this.paymentPlanEntity.InstallmentPeriod - this.nAccountingPeriod(this.paymentPlanEntity.FirstInstallmentDate, this.DocumentDate);
                            customer.DiscAvailF = remainingMonths > 0 ? this.AvailableDiscount(this.paymentPlanEntity.FcPrtn, this.paymentPlanEntity.FcLastPrtn, remainingMonths) : decimal.Zero;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Computes the HP amount due as at the document date: what should have been paid, minus
        /// payments net of the deposit, plus penalty arrears. Errors are reported, and whatever
        /// amountDue holds at that point, 0 unless the final step was reached, is returned.
        /// </summary>
        public async Task<decimal> HPGetAmountDue()
        {
            decimal amountDue = 0;
            try
            {
                // Periods are counted with the month in progress included. Before the first
                // installment's day is reached, the count is 0 and nothing is due.
                int periodToProcess = this.nAccountingPeriodUp(this.paymentPlanEntity.FirstInstallmentDate, this.DocumentDate);
                if (periodToProcess < 1)
                {
                    return amountDue;
                }
                string id = await this._receiptsDB.GetCustTransID(this.CustNumber, this.paymentPlanEntity.InvoiceNr);
                DateTime firstInstalDate = this.paymentPlanEntity.FirstInstallmentDate;
                DateTime documentDate = this.DocumentDate;
                decimal should = 0;
                decimal payments = 0;
                decimal penaltyArrears = 0;
                var hpContractEntityList = new ObservableCollection<HPContractAmountEntity>(await this._browserARDB.GetAmountForHPContract(CustNumber, id, documentDate));
                if (hpContractEntityList != null && hpContractEntityList.Count > 0)
                {
                    foreach (var hpContract in hpContractEntityList)
                    {
                        payments = hpContract.Payments.HasValue ? hpContract.Payments.Value : 0;
                        penaltyArrears += hpContract.PenaltyArrears;
                    }
                }
                // The deposit is removed from payments, so only installment payments are set
                // against what should have been paid.
                payments -= paymentPlanEntity.Deposit;
                // Within the plan, the amount that should have been paid is periods × installment.
                // Past the end, it is the whole contract, whose final period uses the last
                // installment. For example, period 13 or later of a 12-period plan at 100, with a
                // last installment of 150, gives 11 × 100 + 150 = 1250.
                should = periodToProcess <= this.paymentPlanEntity.InstallmentPeriod ? periodToProcess * this.paymentPlanEntity.InstallmentAmount : (this.paymentPlanEntity.InstallmentPeriod - 1) * this.paymentPlanEntity.InstallmentAmount + this.paymentPlanEntity.LastInstallment;
                // For example, 1250 should have been paid, 1000 was paid after the deposit, and
                // penalty arrears are 30, which gives 280 due.
                amountDue = should - payments + penaltyArrears;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return amountDue;
        }
        /// <summary>
        /// Recomputes the footer totals from the grid. _isLoading is set while WithholdTaxAmt is
        /// assigned, so any call to CalcIT made during that assignment returns at once.
        /// </summary>
        public void CalcIT(bool isLoadRC = false)
        {
            if (_isLoading)
            {
                return;
            }
            decimal matchedDiscount = 0, receiptAmtTemp = 0, allocatedReceiptTemp = 0, total = 0;
            try
            {
                if (this.CustomersListBinding != null && this.CustomersListBinding.Count > 0)
                {
                    try
                    {
                        // Sums the discounts taken, the entered receipt amounts and the allocated
                        // receipts across all rows. Any error in the loop resets all three sums to
                        // zero.
                        foreach (ReceiptsCustomerEntity receiptsCustomerEntity in this.CustomersListBinding)
                        {
                            matchedDiscount = matchedDiscount + receiptsCustomerEntity.DiscTaken;
                            receiptAmtTemp = receiptAmtTemp + receiptsCustomerEntity.ReceiptAmount;
                            allocatedReceiptTemp = allocatedReceiptTemp + receiptsCustomerEntity.ReceiptsAmt;
                        }
                    }
                    catch
                    {
                        matchedDiscount = 0; receiptAmtTemp = 0; allocatedReceiptTemp = 0;
                    }

                }
                DiscMatched = matchedDiscount;
                AllocatedReceipt = receiptAmtTemp;
                this._isLoading = true;
                if (!this._isWTChanged)
                {
                    // Withholding is stored as a negative amount, equal to the rate times the
                    // allocated receipts. At 10 percent, 1000 allocated gives (1000 − 900) × −1 =
                    // −100. An amount changed by the user, marked by _isWTChanged, is left alone.
                    WithholdTaxAmt = ((allocatedReceiptTemp - (allocatedReceiptTemp * (1 - (WithholdTax / 100)))) * -1);
                }
                this._isLoading = false;
                // The total is allocated plus withholding (which is negative) plus deposit,
                // rounded to two places. For example, 1000 − 100 + 50 = 950.
                total = AllocatedReceipt + WithholdTaxAmt + DepositValue;
                this.Total = Math.Round(total, 2);
                // After the user changes the deposit, a total above the customer receipt shrinks
                // the deposit to what is left after allocation and withholding. For example, a
                // receipt of 1000, 800 allocated, −80 withheld and a deposit of 400 gives 1000 −
                // 720 = 280. The flag is then cleared, so this runs once per change.
                if (this._isDepositChanged && CustReceiptAmt != 0 && this.Total > this.CustReceiptAmt)
                {
                    if ((CustReceiptAmt - AllocatedReceipt) > 0)
                    {
                        this.DepositValue = (this.CustReceiptAmt - (this.AllocatedReceipt + this.WithholdTaxAmt));
                    }
                    else { this.DepositValue = 0; }
                    this._isDepositChanged = false;
                }
                if (CustReceiptAmt != 0)
                {
                    // Unmatched is the receipt minus the total. For example, a receipt of 1000 and
                    // a total of 950 leave 50. With no receipt amount it is 0.
                    this.CustReceiptUnmatched = ((Total - CustReceiptAmt) * -1);
                }
                else
                {
                    this.CustReceiptUnmatched = decimal.Zero;
                }
                this.CalcCustExchange();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                this.ClearForm(true);
            }
        }
        /// <summary>
        /// Derives the customer exchange rate from the bank side, but only when _isCalcCustExchange
        /// is set. The flag is always cleared at the end, so later calls do nothing until it is set
        /// again. For example, a bank amount of 500 at a rate of 2 gives 1000 local, and a customer
        /// receipt of 800 gives 1000 / 800 = 1.25. A zero result falls back to 1.
        /// </summary>
        public void CalcCustExchange()
        {
            if (this._isCalcCustExchange)
            {
                if (this.BankExchangeValue > decimal.Zero)
                {
                    // A bank rate that is not positive leaves the previous LocalAmount in place,
                    // and the customer rate is then derived from that value.
                    this.LocalAmount = this.BankAmount * this.BankExchangeValue;
                }
                if (this.CustReceiptAmt > decimal.Zero)
                {
                    this._custExchangeLocal = this.LocalAmount / this.CustReceiptAmt;
                }
                if (this._custExchangeLocal == decimal.Zero)
                {
                    this._custExchangeLocal = decimal.One;
                }
                this.CustExchange = this._custExchangeLocal;
            }
            this._isCalcCustExchange = false;
        }
        /// <summary>
        /// Replaces the shared paymentPlanEntity with the plan for the given journal document ID.
        /// As async void, it returns to the caller at the await, and the field is replaced only
        /// when the lookup completes. On failure the error is shown and the previous plan stays.
        /// </summary>
        public async void RetreivePaymentPlan(string JEDocID)
        {
            try
            {
                this.paymentPlanEntity = await this._browserARDB.GetPaymentPlanData(JEDocID);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Discount for the months left: the last portion plus one regular portion for each other
        /// month. For example, 4 months, a portion of 10 and a last portion of 7 give 7 + 3 × 10 =
        /// 37. One month gives 7.
        /// </summary>
        public decimal AvailableDiscount(decimal fcPrtn, decimal lastFcPrtn, int remainingMonths)
        {
            return remainingMonths != 1 ? lastFcPrtn + (remainingMonths - 1) * fcPrtn : lastFcPrtn;
        }
        /// <summary>
        /// Counts whole months from Date1 to Date2, leaving out the current month until its day is
        /// reached. For example, 15 January to 14 March gives 2 − 1 = 1, and to 15 March gives 2.
        /// Negative results are clamped to 0.
        /// </summary>
        public int nAccountingPeriod(DateTime Date1, DateTime Date2)
        {
            var dateInterval = ((Date2.Year - Date1.Year) * 12) + Date2.Month - Date1.Month;
            if (Date2.Day < Date1.Day)
            {
                dateInterval -= 1;
            }
            if (dateInterval < 0)
            {
                dateInterval = 0;
            }
            return dateInterval;
        }

        /// <summary>
        /// Same month count as nAccountingPeriod, but the month in progress counts once its day is
        /// reached. For example, 15 January to 15 March gives 2 + 1 = 3, and to 14 March gives 2.
        /// A negative result is clamped to 0.
        /// </summary>
        public int nAccountingPeriodUp(DateTime Date1, DateTime Date2)
        {
            var dateInterval = ((Date2.Year - Date1.Year) * 12) + Date2.Month - Date1.Month;
            if (Date2.Day >= Date1.Day)
            {
                dateInterval += 1;
            }
            if (dateInterval < 0)
            {
                dateInterval = 0;
            }
            return dateInterval;
        }
        /// <summary>
        /// Starts a new receipt: clears the form with a discard prompt, resets the file count and
        /// opens the customer picker. After a successful first clear the grid is empty, so the
        /// ClearForm inside CustLookUPClick does not prompt again.
        /// </summary>
        public void NewAddForm()
        {
            ClearForm(false);
            this.FileCount = 0;
            this.CustLookUPClick();
            if (this.ProccessCreditRequestVisible)
            {
                this.IsProccessCreditRequestEnabled = true;
            }
        }
        /// <summary>
        /// Clears the form, and stops if the user keeps the current entries. It then opens the
        /// customer picker through the view's event. The form is refreshed and the customer rate
        /// loaded even when the picker is cancelled. In that case the customer number stays empty,
        /// so the refresh only empties the grid.
        /// </summary>
        public void CustLookUPClick()
        {
            if (!this.ClearForm(false))
            {
                return;
            }
            if (this.EventOpenCustomerPickerForm != null)
            {
                this.customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
                this.customerPickViewModel.IsInActiveVisible = true;
                if (this.EventOpenCustomerPickerForm())
                {
                    // When the picker reports true, it must hold at least one selected customer.
                    // The first selection supplies the code and the description.
                    this.CustNumber = this.customerPickViewModel.SelectedCustomerEntity[0].CustName;
                    this.CustName = this.customerPickViewModel.SelectedCustomerEntity[0].CustDesc;
                }
            }
            this.RefreshForm();
            this.LoadCustExchangeRate();
        }
        public void CustExchangeClick()
        {
            this.LoadCustExchangeRate();
        }
        /// <summary>
        /// Sets the customer exchange rate for the document date. No currency leaves the rate
        /// unchanged, home currency gives 1, and any other currency takes the stored rate. An empty
        /// rate string keeps the current value.
        /// </summary>
        public async void LoadCustExchangeRate()
        {
            try
            {
                if (string.IsNullOrEmpty(this.CustomerCurrencyCode))
                {
                    return;
                }
                else if (String.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    this.CustExchange = decimal.One;
                    return;
                }
                string exchangeRate = await this._commonAccessDB.GetExchangeRate(this.CustomerCurrencyCode, DocumentDate);
                this.CustExchange = (exchangeRate == string.Empty) ? this.CustExchange : Convert.ToDecimal(exchangeRate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Same flow as LoadCustExchangeRate, for the bank currency. Here only a null rate string
        /// keeps the current value.
        /// </summary>
        public async void LoadBankExchangeRate()
        {
            try
            {
                if (string.IsNullOrEmpty(this.BankCurrencyCode))
                {
                    return;
                }
                else if (String.Compare(this.BankCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
                {
                    this.BankExchangeValue = decimal.One;
                    return;
                }
                string exchangeRate = await this._commonAccessDB.GetExchangeRate(this.BankCurrencyCode, this.DocumentDate);
                this.BankExchangeValue = exchangeRate != null ? Convert.ToDecimal(exchangeRate) : this.BankExchangeValue;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Locks the form to the customer passed from the point of sale. Menus, New and Open, and
        /// the customer lookup are hidden or disabled, and then the grid and both exchange rates
        /// are loaded.
        /// </summary>
        public void LoadPOSSettings()
        {
            this.ClearForm(false);
            this.IsMenuStrip1Visible = false;
            this.IsNewEnabled = this.IsOpenEnabled = false;
            this.CustNumber = this.CustomerName;
            this.CustName = this._custDesc;
            this.CustLookUPVisible = false;
            this.RefreshForm();
            this.LoadCustExchangeRate();
            this.LoadBankExchangeRate();
        }
        /// <summary>
        /// Reverses the loaded, posted receipt. It does nothing unless a receipt ID is loaded and
        /// posted. It stops with a message when a check fails, asks for confirmation through the
        /// reversal form, and then passes the customers, rows and currency details to the data
        /// layer.
        /// </summary>
        public async void ReverseClick()
        {
            if (this._payIDLoaded == 0 || !this._isPosted)
            {
                return;
            }
            bool isBankIsForeign = false;
            // The bank counts as foreign whenever its currency differs from home currency, whether
            // or not multicurrency is on.
            if (String.Compare(SystemVariables.PL_HomeCurrencyCode, this.BankCurrencyCode) != 0)
            {
                isBankIsForeign = true;
            }
            try
            {
                // A receipt with a deposit is refused when the data layer returns a journal number
                // above 0 for it. That number is formatted into the message.
                if (this.DepositValue != decimal.Zero)
                {
                    long num = await this._receiptsDB.GetTrJNumber(this._payIDLoaded);
                    if (num > 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.NoDepositsCreatedByThisTransaction, num));
                    }
                }
                if (await this._receiptsDB.GetFromInvPaymt(this._payIDLoaded))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ReceiptDidNotComeFromInvoices);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            try
            {
                this.reversalViewModel = new ReversalViewModel(Palladium.Common.Enums.ReversalType.ARReversal, this.DocumentDate);
                if (this.EventOpenReversalForm != null)
                {
                    if (this.EventOpenReversalForm())
                    {
                        // Joins the CustName of every grid row with a trailing comma. For example,
                        // rows A1 and B2 give "A1,B2,".
                        string customers = string.Empty;
                        foreach (ReceiptsCustomerEntity customersListBinding in this.CustomersListBinding)
                        {
                            customers = customers + customersListBinding.CustName + ",";
                        }
                        ReceiptsHelper reciptsHelperEntity = new ReceiptsHelper()
                        {
                            CustNumber = this.CustNumber,
                            PayID = this._payIDLoaded,
                            DocumentDate = this.DocumentDate,
                            SourceDoc = this.SourceDoc,
                            CustomerCurrencyCode = this.CustomerCurrencyCode,
                            CustExchangeLocal = this._custExchangeLocal,
                            CustNameList = customers,
                            BankIsForiegn = isBankIsForeign
                        };
                        reciptsHelperEntity.CustomerDataList = new ObservableCollection<string>();
                        reciptsHelperEntity.CurrentYearBegan = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan;
                        reciptsHelperEntity.CustomerDataList.Add(this.CustNumber);
                        // In consolidated mode the child customers are read again, so the data
                        // layer receives the same customer list that RefreshForm used.
                        if (this.NAConsolidated == 1)
                        {
                            ObservableCollection<CustomerEntity> childCustList = new ObservableCollection<CustomerEntity>(await this._customerDB.GetChildCustomers(this.CustNumber));
                            if (childCustList != null && childCustList.Count > 0)
                            {
                                foreach (CustomerEntity child in childCustList)
                                {
                                    reciptsHelperEntity.CustomerDataList.Add(child.CustomerName);
                                }
                            }
                        }
                        reciptsHelperEntity.CustomersListBinding = this.CustomersListBinding;

                        await this._receiptsDB.ProcessReversal(reciptsHelperEntity);
                    }
                    else
                    {
                        return;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
            {
                this.RefreshForm();
            }
            // Passing true skips the discard prompt, so the form resets after the reversal without
            // asking.
            this.ClearForm(true);
        }
        /// <summary>
        /// Opens the file browser with this session's GUID as its key, only when the view has
        /// attached a handler.
        /// </summary>
        public void OpenFileBrowser()
        {
            if (this.EventOpenFileBrowserForm != null)
            {
                this.EventOpenFileBrowserForm(FileBrowserTransactionTypes.APRC, this._tempGuid);
            }
        }
        /// <summary>
        /// Resets the form to a blank receipt and returns true, or returns false when the user
        /// declines to discard. The prompt appears only for an unposted, unforced clear where some
        /// row's discount taken plus receipt amount is above 0. The first such row decides, and
        /// answering Yes proceeds.
        /// </summary>
        public bool ClearForm(bool ForceClear)
        {
            Guid tempGuid;
            if (!this._isPosted && !ForceClear && this.CustomersListBinding != null && this.CustomersListBinding.Count > 0)
            {
                foreach (ReceiptsCustomerEntity customerEntity in this.CustomersListBinding)
                {
                    if (customerEntity.DiscTaken + customerEntity.ReceiptAmount <= decimal.Zero)
                    {
                        continue;
                    }
                    if (MessageBox.Show(string.Format(SystemVariables.DiscardTransactionConfirmation, SystemVariables.PL_NameCustomer),
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.No)
                    {
                        break;
                    }
                    return false;
                }
            }
            // From here on all state is reset. When a cash book is in use, its account is restored
            // as the default.
            this._isRecordInProgress = false;
            this.IsBankAmountEnable = true;
            this.TotalText = "Total:";
            this.CustUnmatchedVisible = this.CustRecAmountVisible = true;
            this.IsCustLookUPEnabled = true;
            this.IsAutoMatchVisible = this.IsMatchAllVisible = true;
            if (this.IsUsingCashBook)
            {
                this.Account = this.CBAccount;
                this.AccountDesc = this.CBAcctDesc;
            }
            else
            {
                this.IsFindEnabled = true;
            }
            this.IsDocDateEnabled = this.IsPayByEnable = true;
            ResetDateCombo();
            this.MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
            this.MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
            this.DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            this.Comment = string.Empty;
            this.IsCommentReadOnly = false;
            // Empties the grid the same way as RefreshForm: it clears the collection if one
            // exists, or creates one with a single blank row.
            if (this.CustomersListBinding != null)
            {
                this.CustomersListBinding.Clear();
            }
            else
            {
                try
                {
                    this.CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                    this.CustomersListBinding.Add(new ReceiptsCustomerEntity());
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
            this.AllowEditAllColumn = true;
            this.IsAllowEditDiscTaken = this.IsAllowEditReceiptAmount = true;
            // Setting NAConsolidated to 0 hides the customer name column when GridColumnResize
            // runs below.
            this.NAConsolidated = 0;
            this.CustomerDataList = null;
            this.CustomerList = null;

            this.CustReceiptAmt = decimal.Zero;
            this.IsReceiptAmtReadOnly = false;
            this.ReceiptAmtIncreBy = 100;
            this.DepositValue = decimal.Zero;
            this.IsDepositReadOnly = false;
            this.DepositIncreBy = 100;
            this.BankAmount = decimal.Zero;
            this.BankAmountIncreBy = 100;
            this.IsBankExchangeEnable = true;
            this.DiscMatched = decimal.Zero;
            this.CustReceiptUnmatched = decimal.Zero;
            this.AllocatedReceipt = decimal.Zero;
            this.Total = decimal.Zero;
            this._isWithholdTaxCust = false;
            this.SelectedTaxCode = string.Empty;
            this.SelectedTaxCodeHidden = string.Empty;
            this.IsTaxCodeComboEnabled = true;
            // With _payIDLoaded at 0 and _isPosted false, ReverseClick does nothing until a posted
            // receipt is loaded again, and RefreshForm is allowed to rebuild the grid.
            this._payIDLoaded = 0;
            this._isPosted = false;
            this.CustomerCurrencyCode = string.Empty;
            IsRecordEnabled = true;
            IsReverseEnabled = false;
            CustNumber = CustName = string.Empty;
            SortCol = 0;
            SortOrder = 1;
            IsDocSearchEnable = false;
            IsDocSearchEnableBtn = false;
            DocumentSearch = string.Empty;
            IsCustExchangeLabelVisible = false;
            IsCustExchangeVisible = false;
            IsCustExchangeVisible = false;
            IsBankExchangeVisible = false;
            tempGuid = new Guid();
            // A valid _tempGuid survives the clear, so the same file browser key carries over to
            // the next receipt.
            if (!Guid.TryParse(_tempGuid, out tempGuid))
                _tempGuid = new Guid().ToString();
            this.GridColumnResize();
            // RefreshForm runs with an empty customer number. It only empties the grid and lets
            // its finally block recompute the totals.
            this.RefreshForm();
            IsReverseEnabled = IsCustExchangeVisible= false;
            // The withholding controls follow the company and customer flags. _isWithholdTaxCust
            // was set to false above, so all three end false, and the column is then hidden
            // explicitly.
            IsTaxCodeComboEnabled= IsChangeWTEnable = IsWHTaxColVisible = this._isWithholdTaxEnabled && this._isWithholdTaxCust;
            IsWHTaxColVisible = false;
            return true;
        }
    }
}
