/*
 * Opens and shows posted point-of-sale receipts, and handles value changes on the receipt form.
 * OpenReceiptsForm makes non-admin users get authorization from another user first, then loads the
 * account list and raises EventOpenReceiptsPickerForm. RefreshReceiptsPickerForm fills the picker
 * from GetOpenReceipts. LoadRC then copies the chosen receipt and its allocation lines into the
 * bound properties, and LockDownAfterRecord makes the form read-only. The view is reached only
 * through the Event* delegates, and several of them return a bool dialog result that decides
 * whether the flow goes on. The other handlers recalculate bank amount, exchange rates,
 * withholding tax and totals through CalcCustExchange and CalcIT, while flags such as _isLoading,
 * _isPosted, _isFromRecord and _isWTChanged tell user edits apart from values set during a load.
 */
#region Using Directives

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;

using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Controls;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Settings;
using static NorreLio.Palladium.Common.Settings.mEnums;

using Palladium.ViewModels.HelperClasses;
using System.Windows;
using System.Windows.Forms;

#endregion

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        #region Public Function

        /// <summary>
        /// To load form on opening
        /// </summary>
        public void OpenReceiptsForm()
        {
            // Any exception from the authorization, account load or picker steps ends up here in
            // an error dialog, and the form stays in whatever state it had reached.
            try
            {
                // ClearForm(false) runs first; if it returns false, nothing else in this method
                // runs, so neither the authorization prompt nor the picker is shown.
                if (!ClearForm(false))
                {
                    return;
                }

                // Only non-admin users must be authorized by someone else before previous receipts
                // can be opened; admins go straight to loading accounts.
                bool isSecurityOff = true;

                if (CommonProperties.PL_oCurrentUser.IsAdmin)
                    isSecurityOff = false;

                if (isSecurityOff)
                {
                    AuthorizationViewModel authorization = new AuthorizationViewModel(AuthorizationType.PointOfSaleReceipts, false);

                    authorization.WindowTitle = "Open Previous Receipts " + authorization.WindowTitle;
                    // The list of authorizers holds only admins and users whose
                    // POSOpenPreviousReceipts flag is true; .Result waits synchronously on the
                    // calling thread for GetARUsers to finish.
                    authorization.UserList = new ObservableCollection<UserEntity>(_commonAccessDB.GetARUsers().Result.Where(a => a.IsAdmin || a.POSOpenPreviousReceipts == true).ToList());
                    bool IsValidPassword = false;

                    // The dialog repeats: after a wrong password the loop sets IsValidPassword to
                    // true and runs again, and it ends only when the password matches or the
                    // dialog returns false.
                    do
                    {
                        bool blnResult = false;
                        // With no handler subscribed, blnResult stays false, so a non-admin user
                        // leaves the method here and the picker never opens.
                        if (EventOpenAuthorization != null)
                        {
                            blnResult = EventOpenAuthorization(authorization);
                        }
                        if (!blnResult)
                        {
                            return;
                        }


                        // The typed password is checked against the stored password of the user
                        // picked in the dialog, so the authorizer, not the logged-in user, must
                        // know it.
                        if (!CommonFunctions.PasswordMatches(authorization.Password, authorization.SelectedUser.Password))
                        {
                            System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            // Clearing the password makes the next pass of the loop reopen the
                            // dialog with an empty password field.
                            authorization.Password = null;
                            IsValidPassword = true;
                        }
                        else
                        {
                            IsValidPassword = false;
                        }
                    } while (IsValidPassword);

                    // Each successful authorization appends one tracking entry to
                    // _authorizeTrackingList, holding both the authorizing user and the logged-in
                    // user; DocType and ChangeType are fixed numeric codes.
                    AuthorizeTrackingEntity authorizeTracking = new AuthorizeTrackingEntity();

                    authorizeTracking.DocType = 2;
                    authorizeTracking.IsAdjust = false;
                    authorizeTracking.AuthUserName = authorization.SelectedUser.UserName;
                    authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTracking.ChangeType = 8;

                    // ReasonCode is assigned only when a reason was chosen; otherwise the entity
                    // keeps its default.
                    if (!string.IsNullOrEmpty(authorization.SelectedAuthorizationReason))
                    {
                        authorizeTracking.ReasonCode = authorization.SelectedAuthorizationReason;
                    }
                    _authorizeTrackingList.Add(authorizeTracking);
                }

                // gLNumber is derived from the current Account here so that
                // RefreshReceiptsPickerForm can pass it as the GL filter for open receipts.
                if (!string.IsNullOrEmpty(Account))
                {
                    gLNumber = mSysFunctions.GetAccountNumber(Account);
                }

                // IsInitialLoad stays true when LoadAccounts yields no accounts, and is reset to
                // false only when at least one account is present.
                IsInitialLoad = true;

                AccountList = new ObservableCollection<string>();
                LoadAccounts();               
                if (AccountList != null && AccountList.Count > 0)
                {
                    IsInitialLoad = false;
                }

                // A true dialog result loads the receipt identified by _payIDLoaded, and a false
                // result closes the receipts form; with no handler neither happens.
                if (EventOpenReceiptsPickerForm != null)
                {
                    if (EventOpenReceiptsPickerForm())
                    {
                        // Both calls load the same receipt and differ only in the third argument,
                        // which mirrors _isAllowReceiptOnSalesOrder.
                        if (_isAllowReceiptOnSalesOrder)
                        {
                            LoadRC(_payIDLoaded, "", true);
                        }
                        else
                        {
                            LoadRC(_payIDLoaded, "", false);
                        }
                    }
                    else
                    {
                        CloseFormClick();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Setting _isLoading and _isPosted before LoadRC makes handlers that check them, such as
        /// WithholdTaxAmtValueChanged and SelectedTenderTypeValueChanged, ignore the property
        /// changes raised while the receipt is copied in.
        /// </summary>
        public void AfterReceiptPicked()
        {
            _isLoading = _isPosted = true;
            if (_isAllowReceiptOnSalesOrder)
            {
                LoadRC(_payIDLoaded, "", true);
            }
            else
            {
                LoadRC(_payIDLoaded, "", false);
            }
            // LoadRC refreshes the attachment count once it has set SourceDoc.
        }

        /// <summary>
        /// To load record to reverse
        /// </summary>
        /// <param name="payID"></param>
        /// <param name="documentNumber"></param>
        public async void LoadRC(long payID, string documentNumber = "", bool isAllowReceiptOnSalesOrder = false)
        {
            // LoadRC is async void, so callers resume at its first await and cannot wait for the
            // load to finish; exceptions inside the try are handled by its own catch. A new
            // SalesDB is created on each call for the account description lookup.
            _salesDB = new SalesDB();
            // _payIDLoaded keeps the loaded receipt id for later calls such as UserEnteredClick
            // and AfterReceiptPicked.
            _payIDLoaded = payID;
            // Both flags are raised before any bound property is assigned, so change handlers
            // triggered by the assignments below see that a load is in progress.
            _isLoading = true;
            _isPosted = true;

            bool _isForeign = false;
            bool _bankIsForeign = false;
            CustomerPayEntity customerPayEntity = new CustomerPayEntity();
            try
            {

                string WHTaxCode = string.Empty;

                // A document number is used only when payID is 0, and it is then resolved to the
                // id. With payID 0 and no document number, the lookup below runs with id 0.
                if (_payIDLoaded == 0 && !string.IsNullOrEmpty(documentNumber))
                {
                    _payIDLoaded = await _receiptsDB.GetCustPayData(documentNumber);
                }

                string _custName = string.Empty;

                customerPayEntity = await _receiptsDB.GetCustPayDataByPayID(_payIDLoaded);

                IsOriginalReportPrinted = customerPayEntity.IsPrinted;

                // MinDocumentDate is lowered to the receipt's journal date when that date is
                // earlier, so the DocumentDate set next is never below the minimum.
                if (customerPayEntity.JournalDate < MinDocumentDate)
                {
                    MinDocumentDate = customerPayEntity.JournalDate;
                }
                DocumentDate = customerPayEntity.JournalDate;
                _custName = customerPayEntity.CustName;

                SourceDoc = customerPayEntity.Source;

                // With a department, the account is shown in its combined account-department
                // display form; without one, only the bank account number is shown.
                if (customerPayEntity.Dept.HasValue)
                {
                    Account = mSysFunctions.GetAccountNumberForDisplay(customerPayEntity.BankAcct, customerPayEntity.Dept.Value);
                }
                else
                {
                    Account = Convert.ToString(customerPayEntity.BankAcct);
                }

                Comment = customerPayEntity.Comment;
                SelectedTenderType = customerPayEntity.PayByStr;

                // Foreign-currency receipts take amount and deposit from AmountF and DepositF, and
                // home receipts from Amount and Deposit. The _isForeign set here is later replaced
                // by each allocation line's own flag.
                if (customerPayEntity.IsForeign)
                {
                    CustReceiptAmt = customerPayEntity.AmountF;                    
                    DepositValue = customerPayEntity.DepositF;
                    _isForeign = true;
                }
                else
                {
                    CustReceiptAmt = customerPayEntity.Amount;
                    DepositValue = customerPayEntity.Deposit;
                    _isForeign = false;
                }


                CustomerCurrencyCode = customerPayEntity.Currency;

                CustExchange = customerPayEntity.Exchange;
                BankCurrencyCode = customerPayEntity.BankCurrency;

                // The bank side follows the same pattern: a foreign bank account shows the bank
                // exchange rate and the foreign bank amount, and a home bank account hides the
                // rate and shows the home amount.
                if (customerPayEntity.IsForeignBank)
                {
                    IsBankExchangeVisible = true;
                    BankExchangeValue = customerPayEntity.BankExchange;
                    BankAmount = customerPayEntity.BankAmountF;
                    _bankIsForeign = true;
                }
                else
                {
                    IsBankExchangeVisible = false;
                    BankAmount = customerPayEntity.BankAmount;
                    _bankIsForeign = false;
                }
                // WHTaxCode starts as string.Empty, so this test passes. If reading the tax code
                // throws, the exception is discarded and WHTaxCode stays empty, which skips the
                // tax code selection further down.
                if (WHTaxCode != null)
                    try
                    {
                        WHTaxCode = customerPayEntity.WHTaxCode;
                    }
                    catch
                    {
                    }
                // WithholdTax holds the stored percentage, which the grossing-up and per-line
                // formulas read.
                WithholdTax = customerPayEntity.WHPerc;

                // The entity's CustName value is used as the customer number and is the key for
                // the GetCustData lookup below.
                CustNumber = _custName;
                // AccountDesc is fetched with the plain account number taken from the display
                // string just assigned to Account.
                AccountDesc = await _salesDB.GetAccountDesc(mSysFunctions.GetAccountNumber(Account));

                customerEntity = new CustomerEntity();
                customerEntity = await _receiptsDB.GetCustData(CustNumber);

                // When customer data is found, its currency replaces the one taken from the
                // receipt, and its withholding-tax flag feeds the combo enablement below.
                if (customerEntity != null)
                {
                    CustName = customerEntity.CustomerDesc;
                    CustomerCurrencyCode = customerEntity.Currency;
                    _isWithholdTaxCust = customerEntity.IsWithholdTax;
                    this.NAConsolidated = customerEntity.NAPrintMethod;
                }

                GridColumnResize();

                // The combo is enabled only when withholding tax is switched on and the customer
                // is a withholding-tax customer, but LockDownAfterRecord at the end of the load
                // sets it to false again.
                IsTaxCodeComboEnabled = _isWithholdTaxEnabled && _isWithholdTaxCust;
                // If WHTaxCode is not in WTTaxCodeHiddenItems, IndexOf returns -1 and ElementAt
                // throws; the catch below reports this and then clears the form.
                if (!string.IsNullOrEmpty(WHTaxCode))
                {
                    SelectedTaxCode = WTTaxCodeHiddenItems.ElementAt(WTTaxCodeHiddenItems.IndexOf(WHTaxCode));
                }

                // Grosses the net receipt back up to the amount before withholding: a receipt of
                // 90 with WithholdTax 10 gives 90 / (1 - 0.10) = 100. A rate of 100 divides by
                // zero, and the catch below handles the resulting exception.
                ReceiptAmtWHT = (CustReceiptAmt / (1 - (WithholdTax / 100)));

                CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>();

                // Allocation lines for the loaded receipt id are copied into fresh entities.
                // receiptsCustomerEntity is a field, so after the loop it refers to the last line
                // added.
                IEnumerable<ReceiptsCustomerEntity> dataList = await _receiptsDB.GetCustTransData(_payIDLoaded, 3);

                foreach (var _recCustEntity in new ObservableCollection<ReceiptsCustomerEntity>(dataList))
                {
                    receiptsCustomerEntity = new ReceiptsCustomerEntity();
                    receiptsCustomerEntity.CustName = _recCustEntity.CustName;
                    receiptsCustomerEntity.Reference = _recCustEntity.Reference;
                    receiptsCustomerEntity.DocumentNumber = (!string.IsNullOrEmpty(_recCustEntity.DocumentNumber)) ? _recCustEntity.DocumentNumber : string.Empty;
                    receiptsCustomerEntity.JournalDate = _recCustEntity.JournalDate;
                    receiptsCustomerEntity.OrderNumber = _recCustEntity.OrderNumber;
                    // _isForeign is overwritten for each line, so after the loop it reflects the
                    // last line (or the header value when there are no lines). That value decides
                    // the total and exchange labels set after the try block.
                    _isForeign = _recCustEntity.IsForeign;


                    if (!_isForeign)
                    {
                        // For home-currency lines, the source's DueAmountExcl value is taken as
                        // the inclusive due and scaled by the exclusive share of the invoice:
                        // InvAmount 115, VAT 15 and a due of 57.50 give 100 × 57.50 / 115 = 50. A
                        // zero InvAmount makes the decimal division throw, and the catch sets 0.
                        receiptsCustomerEntity.OrigAmountExcl = _recCustEntity.InvAmount - _recCustEntity.VAT;
                        receiptsCustomerEntity.OrigAmountIncl = _recCustEntity.InvAmount;
                        receiptsCustomerEntity.OrigHome = 0;
                        try
                        {
                            receiptsCustomerEntity.DueAmountExcl = (_recCustEntity.InvAmount - _recCustEntity.VAT) * (_recCustEntity.DueAmountExcl / _recCustEntity.InvAmount);
                        }
                        catch
                        {
                            receiptsCustomerEntity.DueAmountExcl = 0;
                        }

                        // The inclusive due shown is the source's DueAmountExcl value unchanged
                        // (57.50 in the example above).
                        receiptsCustomerEntity.DueAmountIncl = _recCustEntity.DueAmountExcl;
                        try
                        {
                            // Withholding tax is the rate applied to the exclusive due worked out
                            // above, so 10% of 50 gives 5. A zero InvAmount again yields 0 through
                            // the catch.
                            receiptsCustomerEntity.WHTax = (WithholdTax / 100) * ((_recCustEntity.InvAmount - _recCustEntity.VAT) * _recCustEntity.DueAmountExcl / _recCustEntity.InvAmount);
                        }
                        catch
                        {
                            receiptsCustomerEntity.WHTax = 0;
                        }
                        receiptsCustomerEntity.DueAmtHome = 0;
                        // Stored discount and receipt amounts carry the opposite sign, so they are
                        // negated for display; an Amount of -2 becomes a DiscTaken of 2.
                        if (_recCustEntity.Amount != 0)
                        {
                            receiptsCustomerEntity.DiscTaken = (_recCustEntity.Amount * -1);
                            receiptsCustomerEntity.DiscAvailHome = 0;
                        }
                        else
                        {
                            receiptsCustomerEntity.DiscTaken = 0;
                        }
                        receiptsCustomerEntity.ReceiptAmount = _recCustEntity.Amount2 * -1;

                        // Home-currency lines have no separate home amount, so the home columns
                        // are set to 0.
                        receiptsCustomerEntity.ActHomeAmt = 0;
                    }
                    else
                    {
                        // Foreign lines use the foreign invoice and VAT fields for the original
                        // and due amounts, and keep InvAmount as the original home value. The
                        // exclusive due uses DueAmountIncl: InvAmountF 230, VATF 30 and
                        // DueAmountIncl 115 give 200 × 115 / 230 = 100.
                        receiptsCustomerEntity.OrigAmountExcl = _recCustEntity.InvAmountF - _recCustEntity.VATF;
                        receiptsCustomerEntity.OrigAmountIncl = _recCustEntity.InvAmountF;
                        receiptsCustomerEntity.OrigHome = _recCustEntity.InvAmount;

                        try
                        {
                            receiptsCustomerEntity.DueAmountExcl = (_recCustEntity.InvAmountF - _recCustEntity.VATF) * (_recCustEntity.DueAmountIncl / _recCustEntity.InvAmountF);
                        }
                        catch
                        {
                            receiptsCustomerEntity.DueAmountExcl = 0;
                        }
                        receiptsCustomerEntity.DueAmountIncl = _recCustEntity.DueAmountIncl;

                        try
                        {
                            receiptsCustomerEntity.WHTax = (WithholdTax / 100) * ((_recCustEntity.InvAmountF - _recCustEntity.VATF) * (_recCustEntity.DueAmountIncl / _recCustEntity.InvAmountF));
                        }
                        catch
                        {
                            receiptsCustomerEntity.WHTax = 0;
                        }
                        // The home-currency due is taken from the source's DueAmountExcl field.
                        receiptsCustomerEntity.DueAmtHome = _recCustEntity.DueAmountExcl;

                        // For foreign lines, the discount goes to AmountF and its home value to
                        // DiscAvailHome, both negated.
                        if (_recCustEntity.AmountF != 0)
                        {
                            receiptsCustomerEntity.AmountF = _recCustEntity.AmountF * -1;
                            receiptsCustomerEntity.DiscAvailHome = _recCustEntity.Amount * -1;
                        }
                        else
                        {
                            receiptsCustomerEntity.AmountF = 0;
                        }
                        // ReceiptAmount holds the foreign receipt and ActHomeAmt its home-currency
                        // value, both with the sign flipped from storage.
                        receiptsCustomerEntity.ReceiptAmount = _recCustEntity.AmountF2 * -1;

                        receiptsCustomerEntity.ActHomeAmt = _recCustEntity.Amount2 * -1;
                    }

                    receiptsCustomerEntity.LngID = _recCustEntity.LngID;

                        receiptsCustomerEntity.TransType = (int)_recCustEntity.TransactionType;

                    try
                    {
                        // Removes the VAT share from the receipt amount. Dividing by 1 + (Incl -
                        // Excl) / Excl equals multiplying by Excl / Incl, so 57.50 / (1 + 7.50 /
                        // 50) = 50. A zero DueAmountExcl throws, and the catch sets 0.
                        receiptsCustomerEntity.ReceiptsAmt = receiptsCustomerEntity.ReceiptAmount / (1 + ((receiptsCustomerEntity.DueAmountIncl - receiptsCustomerEntity.DueAmountExcl) / receiptsCustomerEntity.DueAmountExcl));
                    }
                    catch
                    {
                        receiptsCustomerEntity.ReceiptsAmt = 0;
                    }

                    CustomersListBinding.Add(receiptsCustomerEntity);
                }
                // The attachment count is read from a FileBrowserViewModel built for the receipt's
                // SourceDoc, which _tempGuid keeps.
                _tempGuid = SourceDoc;
                FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(FileBrowserTransactionTypes.ReceiptsAFS, _tempGuid, "");
                FileCount = fileBrowserViewModel.AttachmentCount;
            }
            catch (Exception ex)
            {
                // On any load failure, the error is shown, ClearForm(true) runs and the method
                // returns, so the labels, recalculation and lockdown below are skipped; the
                // finally block still resets _isLoading.
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                return;
            }
            finally
            {
                // _isLoading is cleared before CalcCustExchange and CalcIT run below, while
                // _isPosted stays true.
                _isLoading = false;
            }

            if (_isForeign)
            {
                // For a foreign receipt in, say, USD the labels read "Total (USD):" and "USD
                // Exchange:"; the rate is shown but cannot be edited.
                TotalText = "Total" + " (" + CustomerCurrencyCode + ")" + ":";
                IsCustExchangeVisible = true;
                ExchangeLable = CustomerCurrencyCode + " " + "Exchange:";

                IsCustExchangeEnable = false;
                IsCustExchangeVisible = true;
            }
            else
            {
                // In both branches the last assignment leaves IsCustExchangeVisible true, and the
                // rate stays non-editable.
                TotalText = "Total" + ":";
                IsCustExchangeVisible = false;
                IsCustExchangeEnable = false;
                IsCustExchangeVisible = true;
            }

            // The bank exchange label names the bank currency, for example "EUR Exchange:", and is
            // shown only for a foreign bank account.
            if (_bankIsForeign == true)
            {
                IsBankExchangeVisible = true;
                BankExchangeLable = BankCurrencyCode + " " + "Exchange:";
                IsBankExchangeVisible = true;
            }
            else
            {
                IsBankExchangeVisible = false;
                IsBankExchangeVisible = false;
            }

            // Totals are recalculated from the loaded values before LockDownAfterRecord disables
            // editing.
            CalcCustExchange();
            CalcIT();
            LockDownAfterRecord();

            // LockDownAfterRecord assigns IsRecordEnabled false just before this check, and the
            // credit request option follows the value read here.
            if (IsRecordEnabled)
            {
                IsProccessCreditRequestEnabled = true;
            }
            else
            {
                IsProccessCreditRequestEnabled = false;
            }
        }

        /// <summary>
        /// To lock down everything on posted receipt
        /// </summary>
        public void LockDownAfterRecord()
        {
            // Marks the form as posted, which makes SelectedTenderTypeValueChanged ignore tender
            // changes and lets UserEnteredClick go ahead. The assignments that follow disable the
            // lookups, amount, deposit and comment inputs, matching actions, exchange and tax
            // controls.
            _isPosted = true;
            IsBankAmountEnable = IsFindEnabled = IsCustLookUPEnabled = false;
            IsBankExchangeEnable = false;
            IsPayByEnable = IsDocDateEnabled = false;
            IsDepositReadOnly = IsReceiptAmtReadOnly = IsReverseEnabled = IsCommentReadOnly = true;
            ReceiptAmtIncreBy = DepositIncreBy = 0;

            AllowEditAllColumn = false;
            IsAllowEditReceiptAmount = IsAllowEditDiscTaken = false;
            IsAutoMatchVisible = IsMatchAllVisible = IsRecordEnabled = false;
            CustRecAmountVisible = CustUnmatchedVisible = false;

            IsCustExchangeEnable = IsDocSearchEnableBtn = IsDocSearchEnable = false;

            IsChangeWTEnable = IsTaxCodeComboEnabled = false;

        }

        /// <summary>
        /// To open customer search form
        /// </summary>
        public void OpenCustomerPickerForm()
        {
            // Exceptions thrown by the subscribed handler are caught and shown; with no subscriber
            // nothing happens.
            try
            {
                if (EventOpenCustPickerForm != null)
                {
                    EventOpenCustPickerForm();
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To close the receipt picker
        /// </summary>
        public void CloseReceiptPicker(bool isOk = false)
        {
            try
            {
                // isOk is passed straight to the handler and is false when the method is called
                // without an argument.
                if (EventCloseReceiptPickerForm != null)
                {
                    EventCloseReceiptPickerForm(isOk);
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To open receipts search form
        /// </summary>
        public async void RefreshReceiptsPickerForm()
        {
            try
            {
                // The current list is emptied first, so if the query below fails the picker shows
                // no receipts and the catch hides the OK button.
                if (ReceiptData != null && ReceiptData.Count > 0)
                {
                    ReceiptData.Clear();
                }
                ///Send CustomerNumber and glNumber using CustomEntity
                ReceiptPickerCustomEntity receiptPickerCustomEntity = new ReceiptPickerCustomEntity();
                // The filter carries the picked customer, the gLNumber set by OpenReceiptsForm and
                // the picker date range.
                receiptPickerCustomEntity.PickedCustomer = PickedCustomer;
                receiptPickerCustomEntity.GLNumber = gLNumber;
                receiptPickerCustomEntity.PickerStartDate = PickerStartDate ;
                receiptPickerCustomEntity.PickerEndDate = PickerEndDate;

                IEnumerable<ReceiptsPickerEntity> orderDatas = await _receiptsDB.GetOpenReceipts(receiptPickerCustomEntity);
                ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(orderDatas);

                // Each receipt gets a display string formatted in its own currency, from Amount
                // for home receipts and AmountF for foreign ones. The first receipt is
                // preselected, and an empty result leaves SelectedReceiptDoc unchanged.
                if (ReceiptData != null && ReceiptData.Count > 0)
                {
                    foreach (ReceiptsPickerEntity item in ReceiptData)
                    {
                        if (!item.IsForeign)
                        {
                            item.DisplayAmountCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(item.Amount, item.Currency);
                        }
                        else
                        {
                            item.DisplayAmountCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(item.AmountF, item.Currency);
                        }
                    }
                    SelectedReceiptDoc = ReceiptData[0];
                }

                // ReceiptDataCopy is a separate collection of the same receipts, so later clearing
                // or replacing ReceiptData does not change it.
                ReceiptDataCopy = new ObservableCollection<ReceiptsPickerEntity>(ReceiptData);
            }
            catch (Exception ex)
            {
                IsReceiptPickerOkBtnVisible = false;
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To Visible expand arrow
        /// </summary>
        public async void CustNumberValueChange()
        {
            // Document search and enquiries are enabled only when a customer number is present and
            // the current user has ARBrowser rights; choosing a customer clears any previous
            // search text.
            if (!string.IsNullOrEmpty(CustNumber) && CommonProperties.PL_oCurrentUser.ARBrowser)
            {
                IsEnquiriesEnabled = true;
                IsDocSearchEnableBtn = IsDocSearchEnable = true;
                if (!string.IsNullOrEmpty(DocumentSearch))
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
                // This lookup runs even when CustNumber is empty. On failure the error is shown
                // and _isHPCustomer keeps its previous value.
                bool isHP = await _receiptsDB.GetIsHPCustomer(this.CustNumber);
                _isHPCustomer = isHP;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To Calculate respective fields on WHT amount is changed 
        /// </summary>
        public void CustReceiptAmtValueChanged()
        {
            // _isFromRecord suppresses the gross-up for a single change, since it is reset to
            // false further down. The gross-up divides by 1 - WithholdTax / 100, so 90 at 10%
            // gives 100, and a rate of 100 falls back to 0.
            if (!_isFromRecord)
            {
                try
                {
                    ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));
                }
                catch
                {
                    ReceiptAmtWHT = 0;
                }
            }

            // string.Compare treats two null codes as equal. With the same currency, the bank
            // amount mirrors the receipt amount; otherwise an existing bank amount fixes the
            // customer rate, so a bank amount of 150 for a receipt of 100 gives 1.5.
            if (string.Compare(CustomerCurrencyCode, BankCurrencyCode) == 0)
            {
                BankAmount = CustReceiptAmt;
            }
            else
            {
                if (BankAmount != 0)
                {
                    try
                    {
                        // A zero CustReceiptAmt makes this division throw; the exception is
                        // discarded and CustExchange keeps its value.
                        CustExchange = BankAmount / CustReceiptAmt;
                    }
                    catch (Exception ex)
                    {

                    }
                }
                else
                {
                    // Without a bank amount, it is derived through both rates, for example 100 ×
                    // 1.5 / 1.2 = 125; a zero bank rate leaves it at 0.
                    if (BankExchangeValue != 0)
                    {
                        BankAmount = CustReceiptAmt * CustExchange / BankExchangeValue;
                    }
                }
            }
            _isFromRecord = false;
            // _isCalcCustExchange is set before CalcCustExchange runs, and CalcIT then refreshes
            // the totals.
            _isCalcCustExchange = true;
            CalcCustExchange();

            CalcIT();
        }

        /// <summary>
        /// To Calculate respective fields on customer and bank exchange amount is changed 
        /// </summary>
        public void CustExchangeValueChanged()
        {
            // _custExchangeLocal keeps the rate as entered, and with matching currencies the bank
            // rate follows the customer rate.
            _custExchangeLocal = CustExchange;

            if (string.Compare(CustomerCurrencyCode, BankCurrencyCode) == 0)
            {
                BankExchangeValue = CustExchange;
            }

            // The bank amount is recomputed only when both rates and the receipt amount are
            // non-zero, which also avoids dividing by zero; for example 100 × 1.5 / 1.2 = 125.
            if (BankExchangeValue != 0 && CustReceiptAmt != 0 && CustExchange != 0)
            {
                BankAmount = CustReceiptAmt * CustExchange / BankExchangeValue;
            }
        }

        /// <summary>
        /// To open account search form
        /// </summary>
        public void FindAccountClick()
        {
            // The account lookup is skipped entirely when IsUsingCashBook is set.
            if (IsUsingCashBook)
            {
                return;
            }

            // The picker is created here and read after the handler returns; a false result from
            // the handler cancels and leaves Account unchanged.
            accountPickerViewModel = new ControlPanel.AccountPickerViewModel(AcctToFind.AcAllBankTranGL, false, true, "All Currencies", "", mEnums.PL_DepartmentReq.blnPanelReq, null, false, "", null);

            if (EventAccountPicker != null)
            {
                if (!EventAccountPicker())
                {
                    return;
                }
            }

            // Account and its description are taken from the picker only when a description was
            // picked; otherwise both are cleared. The form is then refreshed and the bank exchange
            // rate reloaded for the new account.
            Account = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAcctDeptString : string.Empty;
            AccountDesc = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAccountDesc : string.Empty;
            RefreshForm();
            LoadBankExchangeRate();
        }

        /// <summary>
        /// To Calculate fb amount and respective fields on tender type is changed 
        /// </summary>
        public async void SelectedTenderTypeValueChanged()
        {
            // Returning when posted stops LoadRC's assignment of SelectedTenderType from replacing
            // the loaded account; cash-book mode also leaves the account as it is.
            if (_isPosted || IsUsingCashBook)
            {
                return;
            }

            string GLNumber = string.Empty;
            string GLDesc = string.Empty;

            tenderTypesEntity = new TenderTypesEntity();

            try
            {
                // With no tender type, no lookup runs. If the lookup throws, the error is shown
                // and the finally block below still runs with an empty GL number.
                if (!string.IsNullOrEmpty(SelectedTenderType))
                {
                    tenderTypesEntity = await _receiptsDB.GetGLNumber(SelectedTenderType);
                }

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
                // With no GL number from the tender type, POS use restores the saved _account and
                // _accountDesc. Otherwise the linked default bank for the session date is used if
                // the current user has access to it, and the account is cleared if not.
                if (string.IsNullOrEmpty(GLNumber))
                {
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
                            linkedAccount = new LinkedAccount(mSysVariables.dteSessionDate);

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
                            Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                        }
                    }
                }
                else
                {
                    // A GL number from the tender type is used only when the current user has
                    // access to that account; otherwise Account and AccountDesc are cleared.
                    accountSecurity = new AccountSecurity();
                    try
                    {
                        linkedAccount = new LinkedAccount(mSysVariables.dteSessionDate);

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
                        Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
                    }
                }
            }

            // Runs once the account is settled, on both the success and the failure paths above.
            RefreshForm();
            
            LoadBankExchangeRate();
        }

        /// <summary>
        /// To Calculate bank amount when bank exchange is changed 
        /// </summary>
        public void BankExchangeClick()
        {
            LoadBankExchangeRate();
        }

        /// <summary>
        /// To search document and filter data in data grid
        /// </summary>
        public void SearchDocumentClick()
        {
            SearchDocument();
        }

        /// <summary>
        /// To search document and filter data in data grid
        /// </summary>
        public void SearchDocument()
        {
            try
            {
                string searchText = DocumentSearch;
                // Filtering works on CustomersListBindingCopy, the unfiltered rows, so each search
                // starts from the full list; when that copy is null or empty the current rows stay
                // as they are.
                if (CustomersListBindingCopy != null && CustomersListBindingCopy.Count > 0)
                {
                    ObservableCollection<ReceiptsCustomerEntity> copyOriginalData = new ObservableCollection<ReceiptsCustomerEntity>(CustomersListBindingCopy);

                    if (!string.IsNullOrEmpty(searchText))
                    {
                        // Matching is a case-insensitive substring test over the text fields and
                        // over the amounts as strings in the current culture, so "50" matches an
                        // amount of 150.00. A null CustName, Reference or OrderNumber makes the
                        // test throw, and the catch reports it.
                        CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>(copyOriginalData.Where(x => x.CustName.ToLower().Contains(searchText.ToLower()) ||
                                                                x.Reference.ToLower().Contains(searchText.ToLower()) ||
                                                                x.DocumentNumber.ToLower().Contains(searchText.ToLower()) ||
                                                                x.ReceiptAmount.ToString().Contains(searchText.ToLower()) ||
                                                                x.OrigAmountExcl.ToString().Contains(searchText.ToLower()) ||
                                                                x.OrigAmountIncl.ToString().Contains(searchText.ToLower()) ||
                                                                x.DueAmountExcl.ToString().Contains(searchText.ToLower()) ||
                                                                x.DueAmountIncl.ToString().Contains(searchText.ToLower()) ||
                                                                x.DiscAvailable.ToString().Contains(searchText.ToLower()) ||
                                                                x.DiscTaken.ToString().Contains(searchText.ToLower()) ||
                                                                x.OrderNumber.ToLower().Contains(searchText.ToLower()) ));
                    }
                    else
                    {
                        // Empty search text restores all rows from the copy.
                        CustomersListBinding = new ObservableCollection<ReceiptsCustomerEntity>(copyOriginalData);
                    }
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Totals and column widths are refreshed whether or not the filter succeeded.
                CalcIT();
                GridColumnResize();
            }
        }

        /// <summary>
        /// To Process sales order credit request
        /// </summary>
        public void ProccessCreditRequest()
        {
            // Users without ARSalesCreditRequests rights leave without any change.
            if(!CommonProperties.PL_oCurrentUser.ARSalesCreditRequests)
            {
                return;
            }

            // Lines with a non-zero discount or receipt amount are saved under DocumentNumber
            // followed by LngID, so "INV100" and 7 give "INV1007". The values entered so far then
            // survive the refresh below. Dictionary.Add throws if two lines give the same key.
            Dictionary<string,List<decimal>> updatedData = new Dictionary<string, List<decimal>>();

            if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
            {
                foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                {
                    if (item.ReceiptAmount != 0 || item.DiscTaken != 0)
                    {
                        List<decimal> data = new List<decimal>();
                        data.Add(item.DiscTaken);
                        data.Add(item.ReceiptAmount);

                        updatedData.Add(item.DocumentNumber + item.LngID.ToString(), data);
                    }
                }
            }
            // The credit request view model is built and loaded for the current customer before
            // the form is raised through EventOpenCreditRequestForm.
            salesViewModel = new AccountsReceivable.SalesViewModel(ARSalesType.CreditRequest, false,false,true,CustNumber, false);

            salesViewModel.Load();
            if (EventOpenCreditRequestForm != null)
            {
                EventOpenCreditRequestForm();
            }
            
            // After the credit request form, the list is refreshed and the current search filter
            // reapplied, and then saved values are written back to lines whose key still exists.
            RefreshForm();
            if (!string.IsNullOrEmpty(DocumentSearch))
            {
                SearchDocument();
            }

            if (CustomersListBinding != null && CustomersListBinding.Count() > 0)
            {
                foreach (ReceiptsCustomerEntity item in CustomersListBinding)
                {
                    if (updatedData.ContainsKey(item.DocumentNumber + item.LngID.ToString()))
                    {
                        List<decimal> updatedValues = new List<decimal>();
                        updatedData.TryGetValue(item.DocumentNumber + item.LngID.ToString(), out updatedValues);

                        // A saved discount is restored only when it is non-zero, so a saved zero
                        // leaves the refreshed discount as it is; the receipt amount is restored
                        // on every matched line.
                        if (updatedValues[0] != 0)
                        {
                            item.DiscTaken = updatedValues[0];
                        }
                        item.ReceiptAmount = updatedValues[1];
                    }
                }
            }
            // Totals are recalculated once the restored values are in place.
            CalcIT();
        }

        /// <summary>
        /// To show user entered form 
        /// </summary>
        public async void UserEnteredClick()
        {
            // Entry details exist only for a loaded, posted receipt; otherwise the exception is
            // thrown and caught at once just to show its message.
            if (!_isPosted)
            {
                try
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
                return;
            }

            try
            {
                customerPayEntity = new CustomerPayEntity();
                // The user name and system date recorded for _payIDLoaded are passed to
                // EventOpenUserEnteredForm, and a null result is reported as not found.
                customerPayEntity = await _receiptsDB.GetDataForUserForm(_payIDLoaded);

                if (customerPayEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                if (EventOpenUserEnteredForm != null)
                {
                    EventOpenUserEnteredForm(customerPayEntity.UserName, customerPayEntity.SystemDate);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To calculate tot amt on wt amt value change
        /// </summary>
        public void WithholdTaxAmtValueChanged()
        {
            // Changes made while LoadRC runs are ignored. _isWTChanged is true only during this
            // CalcIT call, marking it as caused by the withholding amount.
            if(_isLoading)
            {
                return;
            }

            _isWTChanged = true;
            CalcIT();
            _isWTChanged = false;
        }

        /// <summary>
        /// To Calculate WT Rate
        /// </summary>
        public async void SelectedTaxCodeValueChanged()
        {
            decimal rate = new decimal();
            string _taxCode = string.Empty;

            // WTTaxCodeItems and WTTaxCodeHiddenItems are read as parallel lists: the index of the
            // selected display item picks the code from the hidden list, so both lists must keep
            // the same order.
            if (!string.IsNullOrEmpty(SelectedTaxCode) && WTTaxCodeHiddenItems != null && WTTaxCodeHiddenItems.Count > 0)
            {
                _taxCode = WTTaxCodeHiddenItems[WTTaxCodeItems.IndexOf(SelectedTaxCode)];
            }

            try
            {
                // With no code, or when the rate lookup fails, rate stays 0 and WithholdTax is set
                // to 0.
                if (!string.IsNullOrEmpty(_taxCode))
                {
                    rate = await _receiptsDB.GetRateWTTaxCode(_taxCode);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            WithholdTax = rate;

        }

        /// <summary>
        /// For deposit value change
        /// </summary>
        public void DepositValueChanged()
        {
            // The flag is set before CalcIT and, unlike _isWTChanged in
            // WithholdTaxAmtValueChanged, is not cleared here after CalcIT returns.
            _isDepositChanged = true;
            CalcIT();
        }

        #endregion
    }
}
