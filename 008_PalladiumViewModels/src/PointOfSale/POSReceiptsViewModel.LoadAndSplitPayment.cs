/*
 * Sets up the point-of-sale receipts screen and drives its receipt picker, split-payment
 * tendering, printing and the loading of a customer's open invoices. Initialization creates the
 * repositories and relay commands and then starts ReceiptsLoad, which reads company options, tax
 * codes, tender accounts and the next receipt number to build the source document number.
 * RefreshForm rebuilds the invoice grid for the current customer, working in home or foreign
 * amounts, and adds child customers when the customer is consolidated. OpenSplitpaymentForm copies
 * the first tender that has an amount from the split-payment view model into this form and records
 * the receipt; once posted, it prints, clears and reloads the same customer. The methods share
 * state through fields such as _isPosted, _splitPaymentsViewModel and paymentPlanEntity, and
 * RefreshForm's HP steps read the payment plan that ApplyHPAvailableDicounts leaves behind.
 */
#region NorreLio.Standard

using GalaSoft.MvvmLight.Command;
using Microsoft.Win32;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Report.CS;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

#endregion NorreLio.Standard

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        #region Initialization

        /// <summary>
        /// Wires every command to its handler before any data is loaded. ReceiptsLoad, called last,
        /// is async void, so it returns at its first await and the rest of its setup finishes
        /// later; code running right after Initialization cannot rely on its values being set yet.
        /// </summary>
        public void Initialization()
        {
            _customerDB = new CustomerDB();
            _commonAccessDB = new CommonAccessDB();
            _contractBillingDB = new ContractBillingDB();
            _receiptsDB = new ReceiptsDB();
            _browserARDB = new BrowserARDB();
            _freehandQuotesDB = new FreehandQuotesDB();
            _posDashboardDB = new Palladium.DataAccess.Repository.PointOfSale.POSDashboardDB();
            this.PickCustomerCommand = new RelayCommand(this.CustLookUPClick);
            OpenFormCommand = new RelayCommand(OpenReceiptsForm);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPickerForm);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            PickSelectedCommand = new RelayCommand<bool>(PickReceipts);
            DocumentSearchClickCommand = new RelayCommand(DocumentSearchClick);
            RefreshCommand = new RelayCommand(RefreshData);
            EnquiriesCommand = new RelayCommand(EnquiriesClick);
            AutoMatchCommand = new RelayCommand(AutoMatchClick);
            MatchAllCommand = new RelayCommand(MatchAllClick);
            CustExchangeCommand = new RelayCommand(CustExchangeClick);
            FindCommand = new RelayCommand(FindAccountClick);
            SearchDocumentCommand = new RelayCommand(SearchDocumentClick);
            ReverseCommand = new RelayCommand(ReverseClick);
            ProccessCreditRequestCommand = new RelayCommand(ProccessCreditRequest);
            FormSetupCommand = new RelayCommand(OpenFormsSetup);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            ChangeWTCommand = new RelayCommand(ChangeWTClick);
            CloseFormCommand = new RelayCommand(CloseFormClick);
            JournalCommand = new RelayCommand(ViewJournalEntryClick);
            OpenSplitPaymentCommand = new RelayCommand(OpenSplitpaymentForm);
            OpenCRMCommand = new RelayCommand(OpenCRMClick);

            // ReceiptsLoad calls GetConnection again before it passes connect by reference to
            // clTaxCodes.
            GetConnection();
            // AccountNumberList has to exist before LoadAccounts runs, because LoadAccounts clears
            // it without a null check.
            AccountNumberList = new ObservableCollection<string>();
            ReceiptData = new ObservableCollection<ReceiptsPickerEntity>();
            DefaultOptions = new CoOptEntity();
            FileCount = 0;
            ReceiptsLoad();
        }

        #endregion Initialization

        #region Receipts Picker Methods

        /// <summary>
        /// Copies pickedCustPayID into _payIDLoaded before raising the close event, whether isOk is
        /// true or false, so the handler already sees the picked id. When no handler is subscribed,
        /// only the copy happens.
        /// </summary>
        private void PickReceipts(bool isOk)
        {
            try
            {
                _payIDLoaded = pickedCustPayID;
                if (EventCloseReceiptPickerForm != null)
                {
                    EventCloseReceiptPickerForm.Invoke(isOk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Builds two parallel lists: AccountList holds "GL - Description" text and
        /// AccountNumberList holds the bare GL number at the same index. It is async void, so its
        /// failures are shown through ErrorDialog here and also hide the picker's OK button.
        /// </summary>
        private async void LoadAccounts()
        {
            try
            {
                // A list that already has items is swapped for a new collection rather than only
                // cleared.
                if (AccountList != null
                                        && AccountList.Count > 0)
                {
                    AccountList = new ObservableCollection<string>();
                }

                AccountList.Clear();
                AccountNumberList.Clear();
                // Index 0 in both lists is the all-accounts entry, so positions line up. For
                // example, the text at AccountList[3] has its number at AccountNumberList[3].
                AccountList.Add("<< All Accounts >>");
                AccountNumberList.Add("<< All Accounts >>");
                SelectedAccount = AccountList[0];
                ObservableCollection<AccountEntity> liAccountDetails = new ObservableCollection<AccountEntity>(await _receiptsDB.GetAccountListForReceiptsPicker());
                if (liAccountDetails != null
                    && liAccountDetails.Count > 0)
                {
                    foreach (AccountEntity account in liAccountDetails)
                    {
                        AccountList.Add(string.Format("{0} - {1}", account.GLNumber, account.Description));
                        AccountNumberList.Add(account.GLNumber);
                        // The account whose number equals gLNumber becomes the selection. If
                        // nothing matches, SelectedAccount stays on the all-accounts entry and
                        // SelectedAccountNumber is left as it was.
                        if (gLNumber == account.GLNumber)
                        {
                            SelectedAccount = string.Format("{0} - {1}", account.GLNumber, account.Description);
                            SelectedAccountNumber = account.GLNumber;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                IsReceiptPickerOkBtnVisible = false;
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        private void DocumentSearchClick()
        {
            Search();
        }

        /// <summary>
        /// Filters the snapshot in ReceiptDataCopy by the SearchText property, not by the
        /// parameter. It does a case-insensitive substring match on the journal date text, customer
        /// name, customer description, source, journal and display amount. Each search starts again
        /// from the full snapshot, so searches never narrow earlier results. A null field or a null
        /// snapshot throws, and the error is shown while ReceiptData keeps its previous contents.
        /// </summary>
        private void Search(string searchText = "")
        {
            try
            {
                ObservableCollection<ReceiptsPickerEntity> oldReceipts = new ObservableCollection<ReceiptsPickerEntity>(ReceiptDataCopy);
                if (oldReceipts != null
                    && oldReceipts.Count > 0
                    && !string.IsNullOrEmpty(SearchText))
                {
                    ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(oldReceipts.Where(
                        receipts => receipts.JournalDate.ToString().ToLower().Contains(SearchText.ToLower()) ||
                        receipts.CustomerName.ToLower().Contains(SearchText.ToLower()) ||
                        receipts.CustomerDesc.ToLower().Contains(SearchText.ToLower()) ||
                        receipts.Source.ToLower().Contains(SearchText.ToLower()) ||
                        receipts.Journal.ToString().ToLower().Contains(SearchText.ToLower()) ||
                        receipts.DisplayAmountCurrency.ToLower().Contains(SearchText.ToLower())).ToList());
                }
                else
                {
                    // With an empty search text or an empty snapshot, the grid gets back every
                    // stored receipt.
                    ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(oldReceipts);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Reloads the picker only for a valid date range. For example, a start date after the end
        /// date shows a warning and leaves the grid unchanged.
        /// </summary>
        private void RefreshData()
        {
            try
            {
                if (PickerStartDate > PickerEndDate)
                {
                    CustomMessageBoxPOS.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    return;
                }

                RefreshReceiptsPickerForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        #endregion Receipts Picker Methods

        #region Forms Setup Method

        /// <summary>
        /// Does nothing when no handler is subscribed to EventOpenFormsSetupForm.
        /// </summary>
        private void OpenFormsSetup()
        {
            if (EventOpenFormsSetupForm != null)
            {
                EventOpenFormsSetupForm.Invoke();
            }
        }

        #endregion Forms Setup Method

        #region Split Payment Method

        /// <summary>
        /// Creates the split-payment view model once and reuses it on later calls. It loads the
        /// view model with Total, the customer currency and CustExchange, waiting on LoadTheForm
        /// with .Result, and then returns whatever the EventOpenSplitPaymentForm handler returns.
        /// It returns false when loading fails, when no handler is subscribed, or when an exception
        /// is shown.
        /// </summary>
        private bool OpenSplitPayment()
        {
            try
            {
                if (_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                }
                Total = this.Total;
                // The document number is emptied before loading. The field is shared with
                // OpenSplitPaymentForDeposit, which passes on whatever value it holds at that
                // moment.
                documentNumber = string.Empty;
                if (_splitPaymentsViewModel.LoadTheForm(Total, true, false, documentNumber, CustomerCurrencyCode,
                    false, true, POSDrawerName, false, false, "", true, false, false, false, false, 0, CustExchange).Result)
                {
                    if (EventOpenSplitPaymentForm != null)
                    {
                        return EventOpenSplitPaymentForm.Invoke(_splitPaymentsViewModel);
                    }
                }

                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                return false;
            }
        }

        /// <summary>
        /// Continues only when the split-payment dialog reports success. The first tender with a
        /// positive MethodAmount sets the tender name, the bank account and its currency, the
        /// receipt amount and the foreign tender details, and the loop then stops.
        /// </summary>
        private void OpenSplitpaymentForm()
        {
            if (OpenSplitPayment())
            {
                foreach (TenderTypesEntity tenderType in _splitPaymentsViewModel.TenderTypesEntities)
                {
                    if (tenderType.MethodAmount > 0)
                    {
                        SelectedTenderType = tenderType.Name;
                        Account = tenderType.MethodAccount;
                        if (!string.IsNullOrEmpty(Account))
                        {
                            BankCurrencyCode = _receiptsDB.GetCurrency(mSysFunctions.GetAccountNumber(Account)).Result;
                        }

                        // Change given is taken off the tender. For example, a tender of 100 with
                        // 15 change gives a receipt amount of 85.
                        if (_splitPaymentsViewModel.ChangeAmount > 0)
                        {
                            CustReceiptAmt = tenderType.MethodAmount - _splitPaymentsViewModel.ChangeAmount;
                        }
                        else
                        {
                            CustReceiptAmt = tenderType.MethodAmount;
                        }

                        // A negative total flips the sign of the receipt amount. For example, a
                        // total of -50 paid with a tender of 50 gives -50.
                        if (Total < 0)
                        {
                            CustReceiptAmt = CustReceiptAmt * -1;
                        }


                        IsForeignTenderType = tenderType.IsForeignTenderType;
                        SelectedTenderTotalF = tenderType.MethodAmountF;
                        SelectedTenderCurrency = tenderType.CurrencyCode;
                        SelectedTenderExchangeValue = tenderType.ExchangeValue;

                        break;
                    }
                }

                // With a zero total, no tender may carry an amount. The view model's selected
                // tender is then used when it has both a name and an account, and otherwise the
                // first tender in the list.
                if (Total == 0
                    && _splitPaymentsViewModel.TenderTypesEntities != null
                    && _splitPaymentsViewModel.TenderTypesEntities.Count > 0)
                {
                    if (_splitPaymentsViewModel.SelectedTenderType != null
                            && _splitPaymentsViewModel.SelectedTenderType.Name != null
                            && _splitPaymentsViewModel.SelectedTenderType.MethodAccount != null)
                    {
                        SelectedTenderType = _splitPaymentsViewModel.SelectedTenderType.Name;
                        Account = _splitPaymentsViewModel.SelectedTenderType.MethodAccount;
                        if (!string.IsNullOrEmpty(Account))
                        {
                            BankCurrencyCode = _receiptsDB.GetCurrency(mSysFunctions.GetAccountNumber(Account)).Result;
                        }
                    }
                    else
                    {
                        SelectedTenderType = _splitPaymentsViewModel.TenderTypesEntities[0].Name;
                        Account = _splitPaymentsViewModel.TenderTypesEntities[0].MethodAccount;
                        if (!string.IsNullOrEmpty(Account))
                        {
                            BankCurrencyCode = _receiptsDB.GetCurrency(mSysFunctions.GetAccountNumber(Account)).Result;
                        }
                    }
                }

                // _isPosted is read right after recording. When it is false, the method stops here
                // and the form keeps its entered data.
                FileRecordClick();

                if (!_isPosted)
                {
                    return;
                }

                PrintReport();
                // The customer number and name are saved across ClearForm(false) so the next
                // receipt starts on the same customer. RefreshForm returns at once while _isPosted
                // is true, so it reloads invoices only if that flag has been reset by then.
                string cusNo = CustNumber;
                string cusName = CustName;
                ClearForm(false);

                CustNumber = cusNo;
                CustName = cusName;

                RefreshForm();
                LoadCustExchangeRate();

                if (EventCloseReceiptForm != null)
                {
                    EventCloseReceiptForm.Invoke();
                }
            }
        }

        /// <summary>
        /// Opens the split-payment form for a deposit, using DepositValue as the total. The
        /// currency is the home currency at an exchange rate of 1 unless multicurrency is on and
        /// the customer's currency differs from home; in that case the customer's currency and
        /// CustExchange are used. For example, a foreign customer with multicurrency off is still
        /// tendered in home currency at a rate of 1.
        /// </summary>
        private bool OpenSplitPaymentForDeposit()
        {
            try
            {
                if (_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                }
                Total = DepositValue;
                decimal exchange = decimal.One;
                currencyCode = Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                if (string.Compare(CustomerCurrencyCode, Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode) != 0
                    && Palladium.Common.Shared.SystemVariables.PL_MulticurrencyEnabled)
                {
                    currencyCode = CustomerCurrencyCode;
                    exchange = CustExchange;
                }

                if (_splitPaymentsViewModel.LoadTheForm(Total, true, false, documentNumber, currencyCode,
                    false, true, POSDrawerName, false, false, "", true, false, false, false, false, 0, exchange).Result)
                {
                    if (EventOpenSplitPaymentForm != null)
                    {
                        return EventOpenSplitPaymentForm.Invoke(_splitPaymentsViewModel);
                    }
                }

                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                return false;
            }
        }

        #endregion Split Payment Method

        /// <summary>
        /// Recursion handles reprints: each time EventRePrintReceipt returns true, one more copy is
        /// printed, either by the auto-print step of the next call or by the explicit PrintData,
        /// and the question is asked again as "Re-Print". When auto-print is on, the first copy
        /// prints before the first question, so even that question says "Re-Print". A false answer
        /// or no subscriber ends the loop.
        /// </summary>
        private void PrintReport(bool isReprint = false)
        {
            try
            {
                if (PL_POSAutoPrint)
                {
                    PrintData();
                    isReprint = true;
                }

                string type = "Re-Print";
                if (!isReprint)
                {
                    type = "Print";
                }

                if (EventRePrintReceipt != null)
                {
                    if (EventRePrintReceipt.Invoke(type))
                    {
                        if (!PL_POSAutoPrint)
                        {
                            PrintData();
                        }
                        PrintReport(true);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Async void setup that runs in a fixed order: default options and the deposit flag,
        /// connection and sales tax codes, reversal permission, picker and document date limits,
        /// tender accounts, next receipt number, company options for withholding tax and credit
        /// requests, the withholding tax code lists, the default tender, the source document number
        /// and, for POS use, POS settings. An exception at any step shows an error and skips every
        /// later step.
        /// </summary>
        public async void ReceiptsLoad()
        {
            try
            {
                DefaultOptions = await _commonAccessDB.GetDefaultNotes();
                IsAllowDeposite = DefaultOptions.POSAllowDeposits;
                GetConnection();
                _taxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.TXI_SALES, ref connect);

                // The reversal permission comes from the workshop right when the form is opened
                // from the workshop, and from the accounts-receivable right otherwise.
                if (_isCallFromWorkshop)
                {
                    IsReverseVisible = CommonProperties.PL_oCurrentUser.WSReceiptsReversal;
                }
                else
                {
                    IsReverseVisible = CommonProperties.PL_oCurrentUser.ARReceiptsReversal;
                }

                // The picker starts one month before the session date and ends at the current year
                // end. AddMonths clamps the day, so a session date of 31 March gives a start of 28
                // or 29 February.
                PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                // Replaces every "#Rec#" placeholder with the configured record name. A later call
                // finds no placeholder and changes nothing.
                MnuFileRecordText = MnuFileRecordText.Replace("#Rec#", SystemVariables.PL_NameRecord);
                GbCustomerDetails = string.Format("{0} Detail", SystemVariables.PL_NameCustomer);

                IsDocSearchEnableBtn = IsDocSearchEnable = false;

                IsBankAmountEnable = IsReverseEnabled = false;

                MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
                MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;
                IsEnquiriesEnabled = false;
                browserARViewModel = new BrowserARViewModel(false);
                ObservableCollection<string> liAccountList = new ObservableCollection<string>(await _receiptsDB.GetAccountDetails());
                // Tender names shown on the form are the strings returned for the account details.
                TenderTypesList = new ObservableCollection<string>(liAccountList);
                if (IsUsingCashBook)
                {
                    Account = CBAccount;
                    AccountDesc = CBAcctDesc;
                }

                // The next receipt number is the repository's number plus one, so 41 gives 42.
                // With POS sync on, NextPOSRCNumber replaces that value.
                long nextRCNumber = await _receiptsDB.GetRCNumber();
                NextRCNumber = nextRCNumber + 1;
                if (_isPOSSync)
                {
                    NextRCNumber = NextPOSRCNumber;
                }

                coOptEntity = new CoOptEntity();
                coOptEntity = await _receiptsDB.GetCoOptEntity();
                _isWithholdTaxEnabled = coOptEntity.WithholdingTaxAR;
                _isAllowReceiptOnSalesOrder = coOptEntity.ARReceiptsOnSalesOrder;
                if (_isAllowReceiptOnSalesOrder && SystemVariables.PL_CreditRequestActive)
                {
                    ProccessCreditRequestVisible = true;
                }
                else
                {
                    ProccessCreditRequestVisible = false;
                }
                // Withholding tax controls are enabled only when both the company option and the
                // customer flag are set. At this point the customer flag still holds its previous
                // value; RefreshForm resets it for each customer.
                IsWHTaxColVisible = _isWithholdTaxEnabled && _isWithholdTaxCust;
                IsChangeWTEnable = IsTaxCodeComboEnabled = _isWithholdTaxEnabled && _isWithholdTaxCust;
                ObservableCollection<string> liTaxCodeList = new ObservableCollection<string>(await _receiptsDB.GetTaxCodes());
                WTTaxCodeHiddenItems = new ObservableCollection<string>(liTaxCodeList);
                // WTTaxCodeItems is a separate copy of the hidden list. RefreshForm finds the
                // customer's code in it with IndexOf.
                WTTaxCodeItems = new ObservableCollection<string>(WTTaxCodeHiddenItems);

                if (TenderTypesList != null)
                {
                    // An empty tender list makes ElementAt(0) throw, which skips the rest of the
                    // setup.
                    SelectedTenderType = TenderTypesList.ElementAt(0);
                }

                GridColumnResize();
                // The terminal id defaults to the user's RCNumber. It is replaced by GetTerminalId
                // only on a terminal that returns a non-empty id.
                string terminalID = CommonProperties.PL_oCurrentUser.RCNumber;
                if (IsTerminal() && !string.IsNullOrEmpty(GetTerminalId()))
                {
                    terminalID = GetTerminalId();
                }
                SourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, terminalID);
                _tempGuid = Guid.NewGuid().ToString();
                if (_fromPOS)
                {
                    LoadPOSSettings();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Shows the customer name column only when the print method is 1, which RefreshForm treats
        /// as consolidated, where rows can come from several customers.
        /// </summary>
        public void GridColumnResize()
        {
            IsCustNameColumnVisible = NAConsolidated == 1;
        }

        /// <summary>
        /// Rebuilds the invoice grid for CustNumber. It sets currency and withholding state,
        /// rejects HP customers in consolidated mode, adds one row per open item for the customer
        /// and, when consolidated, for its child customers, then computes the next source document
        /// number and, for HP contracts, discounts and the amount due. The finally block runs
        /// CalcIT(false) and GridColumnResize on every exit, including the early returns.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                if (_isPosted)
                {
                    return;
                }

                bool _isForeign = false;
                _isFromRecord = false;

                // An existing grid list is emptied. A missing one is created holding a single
                // blank row, which stays if no customer is selected.
                if (CustomersListBinding != null)
                {
                    if (CustomersListBinding.Count > 0)
                    {
                        CustomersListBinding.Clear();
                    }
                }
                else
                {
                    try
                    {
                        CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                        CustomersListBinding.Add(new ReceiptsCustomerEntity());
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }

                if (string.IsNullOrEmpty(CustNumber))
                {
                    return;
                }

                string _withholdTaxCode = string.Empty;
                customerEntity = new CustomerEntity();
                customerEntity = await _receiptsDB.GetCurrencyDataFromCustomer(CustNumber);
                CustomerCurrencyCode = customerEntity.Currency;
                _isWithholdTaxCust = customerEntity.IsWithholdTax;

                if (!string.IsNullOrEmpty(customerEntity.WithholdTaxCode))
                {
                    _withholdTaxCode = customerEntity.WithholdTaxCode;
                }

                NAConsolidated = customerEntity.NAPrintMethod;

                // An HP customer whose print method is consolidated is refused. The form is
                // cleared and the method returns, though the finally block still runs.
                if (customerEntity.IsHP
                    && NAConsolidated == 1) //Consolidated
                {
                    CustomMessageBoxPOS.Show(string.Format(SystemVariables.CustomerSelectionMessage, CustName), SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    ClearForm(false);
                    return;
                }

                GridColumnResize();

                IsChangeWTEnable = IsTaxCodeComboEnabled = IsWHTaxColVisible = _isWithholdTaxEnabled && _isWithholdTaxCust;

                if (!string.IsNullOrEmpty(_withholdTaxCode))
                {
                    // A customer tax code that is not in the list gives IndexOf -1, so ElementAt
                    // throws and the rest of the refresh is skipped.
                    SelectedTaxCode = WTTaxCodeItems.ElementAt(WTTaxCodeItems.IndexOf(_withholdTaxCode));
                }

                try
                {
                    // Grosses the receipt up for withholding tax. For example, a receipt of 90 at
                    // 10 percent gives 90 / 0.9 = 100. If the division throws, the grossed amount
                    // is set to 0.
                    ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));
                }
                catch (Exception)
                {
                    ReceiptAmtWHT = 0;
                }

                // The customer counts as foreign only when multicurrency is on and the customer's
                // currency differs from home. Otherwise the total label has no currency and the
                // bank amount is reset.
                if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0
                    && SystemVariables.PL_MulticurrencyEnabled)
                {
                    _isForeign = true;
                    TotalText = "Total" + " (" + CustomerCurrencyCode + "):";
                    IsCustExchangeVisible = true;
                    ExchangeLable = string.Format("{0} Exchange:", CustomerCurrencyCode);
                    IsCustExchangeEnable = IsCustExchangeVisible = true;
                }
                else
                {
                    _isForeign = false;
                    TotalText = "Total:";
                    BankAmount = 0;
                }

                if (!string.IsNullOrEmpty(Account))
                {
                    BankCurrencyCode = await _receiptsDB.GetCurrency(mSysFunctions.GetAccountNumber(Account));
                }

                // The bank exchange field is shown only for a non-home bank currency. Otherwise
                // the rate is set to 1.
                if (string.Compare(BankCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0
                    && SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsBankExchangeVisible = true;
                    BankExchangeLable = string.Format("{0} Exchange:", BankCurrencyCode);
                }
                else
                {
                    IsBankExchangeVisible = false;
                    BankExchangeValue = 1;
                }

                // When the customer and bank currencies match, the bank amount follows the receipt
                // amount and the bank rate copies the customer rate, with both fields locked. This
                // overrides the rate of 1 set just above.
                if (string.Compare(CustomerCurrencyCode, BankCurrencyCode) == 0)
                {
                    IsBankAmountEnable = false;
                    BankAmount = CustReceiptAmt;
                    IsBankExchangeEnable = false;
                    BankExchangeValue = CustExchange;
                }
                else
                {
                    IsBankAmountEnable = true;
                }

                // The list starts with the selected customer number. In consolidated mode each
                // child's CustomerName is added, and every entry is passed as the customer to
                // GetIsHPCustomer and GetReceiptsData.
                CustomerDataList = new ObservableCollection<string>();
                CustomerDataList.Add(CustNumber);
                ObservableCollection<CustomerEntity> liChildData;
                if (NAConsolidated == 1)
                {
                    liChildData = new ObservableCollection<CustomerEntity>(await _customerDB.GetChildCustomers(CustNumber));
                    if (liChildData != null
                        && liChildData.Count > 0)
                    {
                        foreach (CustomerEntity childEntity in liChildData)
                        {
                            CustomerDataList.Add(childEntity.CustomerName);
                        }
                    }
                }

                if (CustomerDataList.Count > 0)
                {
                    CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();
                    foreach (string customer in CustomerDataList)
                    {
                        // A single HP customer in a consolidated list stops the whole refresh with
                        // a warning and clears the form.
                        if (await _receiptsDB.GetIsHPCustomer(customer)
                            && this.NAConsolidated == 1)
                        {
                            CustomMessageBoxPOS.Show("HP " + SystemVariables.PL_NameCustomer + " ( " + customer + " ) can't be selected for Consolidated Receipting. ",
                                                                         SystemVariables.ApplicationProductName,
                                                                                      System.Windows.Forms.MessageBoxButtons.OK,
                                                                                                      System.Windows.Forms.MessageBoxIcon.Warning);
                            ClearForm(false);
                            return;
                        }

                        ObservableCollection<ReceiptsCustomerEntity> liCustomerData = new ObservableCollection<ReceiptsCustomerEntity>();
                        liCustomerData = new ObservableCollection<ReceiptsCustomerEntity>(await _receiptsDB.GetReceiptsData(customer,
                            DocumentDate, DocumentSearch, _isAllowReceiptOnSalesOrder));
                        foreach (ReceiptsCustomerEntity invoice in liCustomerData)
                        {
                            ReceiptsCustomerEntity customerData = new ReceiptsCustomerEntity();
                            customerData.CustName = invoice.CustName;
                            customerData.Reference = invoice.Reference;
                            // Transaction type 3 shows the journal entry document id. Other types
                            // show DocumentNumber, and missing values become an empty string.
                            if (invoice.TransType == 3)
                            {
                                customerData.DocumentNumber = !string.IsNullOrEmpty(invoice.JEDocID) ? invoice.JEDocID : string.Empty;
                            }
                            else
                            {
                                customerData.DocumentNumber = invoice.DocumentNumber != null ? invoice.DocumentNumber : string.Empty;
                            }
                            customerData.JournalDate = invoice.JournalDate;
                            customerData.OrderNumber = invoice.OrderNumber;

                            // Home-currency rows scale the amount excluding VAT by the fraction
                            // still due. For example, an invoice of 115 with 15 VAT and 57.50 due
                            // gives (115 - 15) * (57.50 / 115) = 50, and withholding at 10 percent
                            // gives 5. A zero invoice amount gives 0 instead of dividing by zero.
                            // Discounts apply only if they expire on or after the document date.
                            if (!_isForeign)
                            {
                                customerData.OrigAmountExcl = invoice.InvAmount - invoice.VAT;
                                customerData.OrigAmountIncl = invoice.InvAmount;
                                customerData.OrigHome = 0;
                                customerData.DueAmountIncl = invoice.Amount;
                                customerData.DueAmountExcl = invoice.InvAmount != 0 ? (invoice.InvAmount - invoice.VAT) * (invoice.Amount / invoice.InvAmount) : 0;
                                customerData.WHTax = invoice.InvAmount != 0 ? (WithholdTax / 100) * customerData.DueAmountExcl : 0;
                                customerData.DueAmtHome = 0;
                                customerData.DiscAvailF = invoice.DiscExpires >= DocumentDate ? invoice.DiscAvailF : 0;
                                customerData.DiscAvailable = invoice.DiscExpires >= DocumentDate ? invoice.DiscAvailable : 0;
                            }
                            else
                            {
                                // Foreign rows use the same formulas on the foreign amounts, keep
                                // the home amount in OrigHome and DueAmtHome, and offer only the
                                // foreign discount.
                                customerData.OrigAmountExcl = invoice.InvAmountF - invoice.VATF;
                                customerData.OrigAmountIncl = invoice.InvAmountF;
                                customerData.OrigHome = invoice.Amount;
                                customerData.DueAmountIncl = invoice.AmountF;
                                customerData.DueAmountExcl = invoice.InvAmountF != 0 ? (invoice.InvAmountF - invoice.VATF) * (invoice.AmountF / invoice.InvAmountF) : 0;
                                customerData.WHTax = invoice.InvAmountF != 0 ? (WithholdTax / 100) * customerData.DueAmountExcl : 0;
                                customerData.DueAmtHome = invoice.Amount;
                                customerData.DiscAvailF = (invoice.DiscExpires >= DocumentDate) ? invoice.DiscAvailF : (decimal)0;
                                customerData.DiscAvailable = 0;
                            }

                            customerData.TransType = invoice.TransType;
                            customerData.LngID = invoice.LngID;
                            // Every new row starts with no allocation and gets its own GUID.
                            customerData.Variance = customerData.ActPrepayAmt = customerData.ActHomeAmt = 0;
                            customerData.ReceiptsAmt = 0;
                            customerData.GUID = System.Guid.NewGuid();
                            CustomersListBinding.Add(customerData);
                        }
                    }

                    // The copy holds the same row objects in a separate collection.
                    CustomersListBindingCopy = new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBinding);
                }

                long nextRCNumber = await _receiptsDB.GetRCNumber();
                NextRCNumber = nextRCNumber + 1;
                if (_isPOSSync)
                {
                    NextRCNumber = NextPOSRCNumber;
                }

                string terminalID = CommonProperties.PL_oCurrentUser.RCNumber;
                if (IsTerminal() && !string.IsNullOrEmpty(GetTerminalId()))
                {
                    terminalID = GetTerminalId();
                }

                SourceDoc = CommonFunctions.GetNextDocNumberReceipt(0, NextRCNumber, terminalID);

                // For HP contracts, discounts are recalculated on the grid rows before the amount
                // due is read from the payment plan.
                if (_isHPCustomer)
                {
                    ApplyHPAvailableDicounts();
                    DueValue = HPGetAmountDue();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
            finally
            {
                CalcIT(false);
                GridColumnResize();
            }
        }

        /// <summary>
        /// Sets the foreign discount on each HP row from its payment plan. Overdue interest rows
        /// are skipped, and plans with zero instalment periods leave the row as it is.
        /// paymentPlanEntity keeps the last plan read, which HPGetAmountDue then uses.
        /// </summary>
        public void ApplyHPAvailableDicounts()
        {
            // Work out which interest could be available.
            paymentPlanEntity = new PaymentPlanEntity();

            if (CustomersListBinding != null
                && CustomersListBinding.Count > 0)
            {
                foreach (ReceiptsCustomerEntity hpData in CustomersListBinding)
                {
                    // Rows whose document number contains "OVERDUE INTEREST (" get no discount.
                    if (hpData.DocumentNumber.IndexOf("OVERDUE INTEREST (") < 0)
                    {
                        RetreivePaymentPlan(hpData.JEDocID);

                        if (paymentPlanEntity.InstallmentPeriod != 0)
                        {
                            // Remaining periods are the plan length minus the periods elapsed. For
                            // example, a 12-period plan with 4 elapsed leaves 8 for
                            // AvailableDiscount. A result of 0 or less gives no discount.
                            int toProcess = paymentPlanEntity.InstallmentPeriod - nAccountingPeriod(paymentPlanEntity.FirstInstallmentDate, DocumentDate);
                            hpData.DiscAvailF = (toProcess <= 0) ? 0 : AvailableDiscount(paymentPlanEntity.FcPrtn, paymentPlanEntity.FcLastPrtn, toProcess);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Works out the HP amount due from the plan held in paymentPlanEntity. It returns 0 when
        /// no period has been reached or when an exception is shown.
        /// </summary>
        public async System.Threading.Tasks.Task<decimal> HPGetAmountDue()
        {
            decimal amountDue = 0;
            try
            {
                int periodToProcess = nAccountingPeriodUp(paymentPlanEntity.FirstInstallmentDate, DocumentDate);
                if (periodToProcess < 1)
                {
                    return amountDue;
                }
                string transaction_TransID = await _receiptsDB.GetCustTransID(CustNumber, paymentPlanEntity.InvoiceNr);
                DateTime _date = paymentPlanEntity.FirstInstallmentDate;
                DateTime _dueDate = DocumentDate;
                decimal totalDue = 0;
                decimal payments = 0;
                decimal penaltyArrears = 0;
                ObservableCollection<HPContractAmountEntity> liHPContractAmount = new ObservableCollection<HPContractAmountEntity>(await _browserARDB.GetAmountForHPContract(CustNumber, transaction_TransID, _dueDate));
                if (liHPContractAmount != null && liHPContractAmount.Count > 0)
                {
                    // payments keeps only the last row's value, with a missing value counting as
                    // 0, while penalty arrears add up over all rows.
                    foreach (HPContractAmountEntity contractAmount in liHPContractAmount)
                    {
                        payments = contractAmount.Payments.HasValue ? contractAmount.Payments.Value : 0;
                        penaltyArrears += contractAmount.PenaltyArrears;
                    }
                }
                // The deposit is taken off payments, so it does not count as an instalment
                // payment.
                payments = payments - paymentPlanEntity.Deposit;
                // Within the plan, the amount due is the periods reached times the instalment. For
                // example, 5 periods at 100 gives 500. Past the end of the plan, it is the whole
                // contract, whose final period uses the last instalment. For example, 13 or more
                // periods on a 12-period plan at 100 with a last instalment of 120 gives
                // 11 * 100 + 120 = 1220.
                if (periodToProcess <= paymentPlanEntity.InstallmentPeriod)
                    totalDue = (periodToProcess * paymentPlanEntity.InstallmentAmount);
                else
                    totalDue = ((paymentPlanEntity.InstallmentPeriod - 1) * paymentPlanEntity.InstallmentAmount) + paymentPlanEntity.LastInstallment;
                // Subtracts net payments and adds penalties. For example, 500 due with 350 paid
                // including a 50 deposit, plus 20 in penalties, gives 500 - 300 + 20 = 220.
                amountDue = totalDue - payments + penaltyArrears;
                return amountDue;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }

            return amountDue;
        }
    }
}
