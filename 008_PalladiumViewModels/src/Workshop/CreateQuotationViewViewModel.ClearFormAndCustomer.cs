/*
 * Resets the workshop quotation form and loads a chosen customer's details, settings, credit
 * figures and exchange rate into the view model's bindable properties and private fields.
 * ClearForm puts every field back to its new-document default and marks the customer as on credit
 * hold. OpenCustomerPicker then fills the owner or customer name and an address block.
 * RetrieveCustomerSettings reads the customer's terms, department, currency, discount and credit
 * limits into shared fields. It then starts GetCODTerms, which derives the account statistics text
 * and, for foreign currencies, calls LoadExchangeRate. Errors are shown through ErrorDialog rather
 * than thrown to callers.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.Workshop;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.Workshop
{
    /// <summary>
    /// ViewModel for Create Quotation View (Workshop)
    /// </summary>
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Clears the form.
        /// </summary>
        /// <param name="forceClear">if set to <c>true</c> [force clear].</param>
        /// <returns><c>true</c> if the form was cleared, <c>false</c> otherwise.</returns>
        public async Task<bool> ClearForm(bool forceClear = true)
        {
            try
            {
                // The discard prompt is only offered when the document is not posted and the
                // caller did not force the clear. The loop stops at the first line that has a
                // Number, so the question is asked at most once. Yes (or any answer other than No)
                // breaks out and continues clearing, while No returns false and leaves the form
                // untouched. An empty collection, or lines with no Number, clear without asking.
                if (!IsPosted && !forceClear)
                {
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                        {
                            // Button2 (No) is the default, so pressing Enter keeps the current
                            // transaction.
                            if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) != DialogResult.No)
                                break;
                            else
                                return false;
                        }
                    }
                }

                // Dropping the document ID and the in-progress and update flags puts the form back
                // into new-record mode.
                _quoteDocID = string.Empty;

                _isRecordInProgress = false;
                _isUpdateRecord = false;                
                WarehouseInfo = string.Empty;
                IsEnabledAdjustButton = false;
                IsEnabledRemoveBtn = false;
                IsEnabledAdjust = false;
                IsEnabledJobTemplate = false;
                IsSalesPersonEnabled = true;
                IsDepartmentEnabled = true;
                IsTechnicianEnabled = true;
                IsTermsEnabled = false;
                IsEnabledCustomer = true;

                IsEnabledSIPicker = true;
                IsEnabledRecordButton = true;
                IsEnabledSameAsOwner = false;
                SelectedServiceableItemCode = string.Empty;
                SelectedServiceableItemName = string.Empty;
                SelectedJobTemplateCode = null;

                // The revision list always restarts with the single entry "1", and that entry is
                // selected.
                RevisionNumbers = new List<string>();
                RevisionNumbers.Add("1");
                SelectedRevisionNumber = RevisionNumbers[0];
                OwnerName = string.Empty;
                OwnerDetails = string.Empty;
                CustomerName = string.Empty;
                CustomerDetails = string.Empty;
                AccountBalanceText = string.Empty;
                OpenOrdersText = string.Empty;
                OpenQuotesText = string.Empty;
                CreditAvailableText = string.Empty;
                DocNumber = (GetNextDocNumber(0));
                Reference = string.Empty;
                AdditionalInfo = string.Empty;

                // This must run before the line collection is replaced below, because it reads the
                // delivery cost lines out of the old lines before they are discarded.
                _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(ProcessDocDTEntities?.ToList(), true));
                IsDeliverMethodEnabled = false;

                // One empty SalesEntity is added and selected, so the grid always has a row to
                // edit after a clear.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                ProcessDocDTEntities.Add(new SalesEntity());
                SelectedProcessDocDTEntity = ProcessDocDTEntities.FirstOrDefault();

                Notes = string.Empty;

                // Raises the event with true, if a handler is attached, so the rich edit control
                // for job instructions can respond to the reset.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(true);
                }
            
                // Whether the amount can be edited follows the ARAllowProcessTotal default option,
                // not a fixed value.
                IsAllowEditingAmount = _defaultOptions.ARAllowProcessTotal;
                IsAllowEditingMarginPercentage = false;
                IsChangeDocInfoEnabled = false;
                // Delivery Method should be cleared in NEW MODE ONLY 
                SelectedDeliveryMethod = null;
                SelectedSalesPerson = string.Empty;
                SelectedDepartment = string.Empty;
                SelectedTechnician  = string.Empty;
                SelectedTerms = string.Empty;
                IsExchangeVisible = false;
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;               
                IsQuoteToPJB = false;
                IsPJBToIJB = false;

                // This inner try keeps a failure to fetch the next sales document numbers or the
                // profile code from stopping the rest of the reset. The error is shown and
                // clearing carries on.
                try
                {
                    await _salesDB.GetNextDocNumbersSales();
                    int profileCode = await _commonAccessDB.GetProfileCode();
                    // A profile code of 0 hides the quantity button, and any other code shows it.
                    if (profileCode == 0)
                        IsQuantityButtonShow = false;
                    else
                        IsQuantityButtonShow = true;
                }

                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }

                TotalMarginPercentage = 0;
                SubTotal = 0;
                DiscountPercent = 0;
                Discount = 0;
                DeliveryCost = 0;
                VAT = 0;
                Total = 0;
                Weight = 0;
                Volumetric = 0;
                if (_lstPartNumbers != null)
                    _lstPartNumbers.Clear();
                
                IsItemImportEnabled = false;
                IsPosted = false;
                _isDTLinesChanged = false;
                // The date bounds are first widened to the system-wide limits and then narrowed by
                // the block below.
                ResetDateCombo();

                //InvSessOnly - CommonSettings
                if (_defaultOptions.InvSessOnly)
                {                    
                    MinDocumentDate = mSysVariables.dteSessionDate;
                    MaxDocumentDate = mSysVariables.dteSessionDate;
                }
                else
                {
                    //set min and max date
                    MinDocumentDate = mSysVariables.dteEarliestAllowed;
                    MaxDocumentDate = mSysVariables.dteMaximumAllowed;
                }

                DocumentDate = mSysVariables.dteSessionDate;
                MinRequiredDate = mSysVariables.dteEarliestAllowed;
                // The required date is the session date plus ReqRec days. For example, with ReqRec
                // = 7 it lands one week after the session date.
                RequiredDate = mSysVariables.dteSessionDate.AddDays(_defaultOptions.ReqRec);

                _isMatrixType = false;

                //Clear Status
                SetAllowEditing(false);
                IsSplitPmtUsed = false;

                //clear whileclearform in New Mode
                _tempGuid = Guid.NewGuid().ToString();
                FileCount = 0;

                ClearSummary();

                _isFromLoadJobTemplate = false;

                EnableDisableBOCostBtn();
                
                IsEnabledIssueWork = false;
                IsPaymentEnabled = _defaultOptions.InvRec;
                _isCODCustomer = false;
                _customerDefaultTenderType = "Cash";
                // The customer counts as on credit hold until RetrieveCustomerSettings loads the
                // real IsCreditHold value.
                _isCreditHold = true;

                // With InvRec on, split and installment payment replacements default to On
                // Account, and any other replacement is selected only if PaymentList contains it.
                // With InvRec off, On Account is selected when present. A null PaymentList leaves
                // the selection unchanged in the first branch but sets it to null in the last.
                if (_defaultOptions.InvRec)
                {
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment ||
                        _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                    {
                        if (PaymentList != null)
                            SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    }
                    else
                    {
                        if (PaymentList != null)
                            SelectedPayment = PaymentList.Any(p => p.Name == _salesPayViaReplace) ? _salesPayViaReplace : null;
                    }
                }

                else
                {
                    SelectedPayment = (PaymentList != null && PaymentList.Any(p => p.Name == OnAccount)) ? OnAccount : null;
                }

                // The account number, description and change fields are hidden for on-account
                // customers, split payment or _isISTerm. Otherwise they are shown, and the payment
                // method details are loaded to fill them.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                    await GetPaymentMethodDetails();
                }

                // The preview setting is taken from the current user's WSPrintPreview only for
                // workshop transactions. Other transaction types keep their current preview state.
                if (_transactionType == WSTransactionType.Workshop)
                {
                    IsPreviewEnabled = CommonProperties.PL_oCurrentUser.WSPrintPreview;
                }
                // Clear Serial Number
                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
                // Serial Number Cancellation.
                _isSNLotCancelled = false;
                //Overall Discount
                _overAllDisc = decimal.Zero;
                SelectedStatusType = null;
                IsStatusTypeEnabled = true;
                IsCheckedSameAsOwner = false;
                if (_listInvBinExt != null)
                    _listInvBinExt.Clear();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                // Any failure outside the inner try reports false, and the form may then be only
                // partly reset.
                return false;
            }

            return true;
        }

        /// <summary>
        /// Resets the workshop summary entity and the four per-type total strings. Exceptions are
        /// shown, not thrown, so ClearForm always continues past this call.
        /// </summary>
        private void ClearSummary()
        {
            try
            {
                SummaryOfWorshop = new SummaryOfWorshopEntityNew();
                InventoryTypeTotal = string.Empty;
                LabourTypeTotal = string.Empty;
                BuyoutTypeTotal = string.Empty;
                RecoveryTypeTotal = string.Empty;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Resetting Document date and Default date combos
        /// </summary>
        public void ResetDateCombo()
        {
            // These are the widest bounds the system allows. ClearForm narrows them again straight
            // after calling this.
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
        }

        #endregion

        #region Command Methods

        /// <summary>
        /// Tax code cell button clicked
        /// </summary>
        private void TaxCodeClick()
        {
            // EventGetIndexOfCell runs first so that SelectedRowIndex points at the clicked row
            // before the tax code picker opens with it. The tax percentage passed back through the
            // out parameter is not used here.
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                if (EventOpenTaxCodePicker != null)
                {
                    decimal taxPercentage;
                    EventOpenTaxCodePicker(SelectedRowIndex, TaxCodes, out taxPercentage);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Opens the customer picker.
        /// </summary>
        /// <param name="isOwner">Check for is owner operation</param>
        private async void OpenCustomerPicker(bool isOwner)
        {
            // As an async void method, its exceptions must be caught here, because no caller can
            // observe them.
            try
            {
                if (EventOpenCustomerPickerForm != null)
                {
                    // The picker returns true only when a customer was chosen, and
                    // SelectedCustomerNumber is read straight afterwards, so the picker has to set
                    // it before returning.
                    if (EventOpenCustomerPickerForm())
                    {
                        IsExchangeVisible = false;
                       // The exchange fields are hidden again until RetrieveCustomerSettings
                       // decides whether the new customer trades in a foreign currency.
                       CustomerEntity customerEntity = await _createQuotationDB.GetCustomerDetails(SelectedCustomerNumber);
                        // Builds the address block by skipping empty parts. Description, the two
                        // street lines and the suburb each end in a newline, city and province are
                        // each followed by two spaces, the postal code starts a new line, and the
                        // country follows it after a comma. Email and phone each go on their own
                        // line. For example, City "C", Province "P", Postal "1234" and Country "X"
                        // give "C  P  ", then a newline, then "1234, X".
                        string commentBoxText = string.Empty;
                        if (!string.IsNullOrEmpty(customerEntity.Description))
                            commentBoxText = customerEntity.Description + Environment.NewLine;

                        if (!string.IsNullOrEmpty(customerEntity.Street1))
                            commentBoxText = commentBoxText + customerEntity.Street1 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(customerEntity.Street2))
                            commentBoxText = commentBoxText + customerEntity.Street2 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(customerEntity.Suburb))
                            commentBoxText = commentBoxText + customerEntity.Suburb + Environment.NewLine;

                        if (!string.IsNullOrEmpty(customerEntity.City))
                            commentBoxText = commentBoxText + customerEntity.City + "  ";

                        if (!string.IsNullOrEmpty(customerEntity.Province))
                            commentBoxText = commentBoxText + customerEntity.Province + "  ";

                        if (!string.IsNullOrEmpty(customerEntity.Postal))
                            commentBoxText = commentBoxText + Environment.NewLine + customerEntity.Postal;

                        if (!string.IsNullOrEmpty(customerEntity.Country))
                            commentBoxText = commentBoxText + ", " + customerEntity.Country;

                        if (!string.IsNullOrEmpty(customerEntity.Email))
                            commentBoxText = commentBoxText + Environment.NewLine + customerEntity.Email;

                        if (!string.IsNullOrEmpty(customerEntity.Phone))
                            commentBoxText = commentBoxText + Environment.NewLine + customerEntity.Phone;

                        // Picking an owner fills the owner fields and enables "same as owner" with
                        // the box unticked. Picking a customer fills only the customer fields.
                        if (isOwner)
                        {
                            OwnerName = SelectedCustomerNumber;
                            OwnerDetails = commentBoxText;
                            IsCheckedSameAsOwner = false;
                            IsEnabledSameAsOwner = true;
                        }
                        else
                        {
                            CustomerName = SelectedCustomerNumber;
                            CustomerDetails = commentBoxText;
                        }                       
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Retrieves the customer settings.
        /// </summary>
        /// <param name="loadCombosButDontSet">if set to <c>true</c> load combos but don't set.</param>
        public async Task RetrieveCustomerSettings(bool loadCombosButDontSet)
        {
            // With no customer name the method returns before touching any settings, so the
            // previous values stay in place.
            if (CustomerName == null || CustomerName.Length == 0) 
                return;

            try
            {
                // The terms combo is filled before the null check, so the list is loaded even when
                // the customer is not found.
                RetrieveCustomerSetting = await _commonAccessDB.GetCustomerSettings(CustomerName);
                await PopulateComboBoxTerms();
                // An unknown customer keeps the credit hold on and throws. The catch below shows
                // the error and clears the whole form.
                if (RetrieveCustomerSetting == null)
                {
                    _isCreditHold = true;
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }

                //Set flag for term entered
                _term = RetrieveCustomerSetting.Term;

                // When loadCombosButDontSet is true, the selected terms, department and their
                // enabled states are left as they are. The customer's financial figures are still
                // read below.
                if (!loadCombosButDontSet)
                {
                    if (TermsList != null)
                        SelectedTerms = TermsList.Contains(_term) ? _term : null;
                    //ARCreditControl
                    IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;

                    // The customer's own department is used only when it has a value and ARDefDept
                    // is off. Each list item's first four characters are compared with the
                    // department's text, items shorter than four characters are skipped, and the
                    // last matching item wins. If nothing matches, the selection is left
                    // unchanged.
                    if (RetrieveCustomerSetting.Department.HasValue &&
                       !Convert.ToBoolean(_defaultSalesPersons.ARDefDept))
                    {
                        foreach (string item in DepartmentList)
                        {
                            if (item.ToString().Length >= 4)
                            {
                                string splitVal = item.Substring(0, 4);
                                if (splitVal == RetrieveCustomerSetting.Department.ToString())
                                {
                                    SelectedDepartment = item;
                                }
                            }
                        }
                    }
                    else
                    {
                        // Otherwise the first department in the list is selected. The block
                        // further down overrides this with the user's default department when
                        // ARDefDept is on.
                        if (DepartmentList != null) SelectedDepartment = DepartmentList.First();
                    }

                    // With departments switched off, the combo is disabled. Otherwise it is
                    // enabled exactly when the current user has ARChangeDept.
                    if (SystemVariables.PL_DepartmentsEnabled == false)
                    {
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                    else
                    {
                        IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept
                            ? SystemVariables.PL_DepartmentsEnabled
                            : CommonProperties.PL_oCurrentUser.ARChangeDept;
                    }                   
                }

                // Without multicurrency every customer is treated as trading in the home currency.
                CustomerCurrencyCode = 
                    SystemVariables.PL_MulticurrencyEnabled ==
                                                           false
                    ? SystemVariables.PL_HomeCurrencyCode
                    : RetrieveCustomerSetting.Currency;

                // The exchange controls are shown for a foreign-currency customer, and made
                // editable only when loading in full. For a home-currency customer with
                // multicurrency on, visibility is left as ClearForm or the picker set it.
                if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 &&
                    SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = true;
                    if (!loadCombosButDontSet)
                    {
                        IsExchangeEnabled = true;
                        IsExchangeBtnEnabled = true;
                        IsExchangeSpinEditEnabled = true;
                    }
                }
                else if (SystemVariables.PL_MulticurrencyEnabled == false)
                {
                    IsExchangeVisible = false;
                }


                // These cached figures feed the available-credit calculation in GetCODTerms.
                _isUseCreditLimit = RetrieveCustomerSetting.IsCreditCtrl;
                _creditLimitAmount = RetrieveCustomerSetting.CreditLimit;
                _isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                _taxCode = RetrieveCustomerSetting.TaxCode != null ? RetrieveCustomerSetting.TaxCode : string.Empty;
                _balDue = RetrieveCustomerSetting.BalDue;
                _openOrders = RetrieveCustomerSetting.OpenOrders;
                _balDueF = RetrieveCustomerSetting.BalDueF;
                _openOrdersF = RetrieveCustomerSetting.OpenOrdersF;

                if (!loadCombosButDontSet)
                {
                    // The flag is raised only while DiscountPercent is assigned from the
                    // customer's trade discount, and lowered straight after.
                    _isDiscountSetOnCust = true;
                    DiscountPercent = RetrieveCustomerSetting.TradeDiscPerc;
                    _isDiscountSetOnCust = false;
                }


                // A temporary override replaces the credit limit only when its expiry is on or
                // after the document date and the override is above zero. For example, a limit of
                // 5,000 with an override of 8,000 expiring after the document date gives a limit
                // of 8,000 and _isTemporaryLimitSet true. An expired or zero override clears the
                // flag and keeps 5,000.
                if (RetrieveCustomerSetting.CreditLimitExpiryDate != null)
                {
                    _creditLimitExpiryDate = Convert.ToDateTime(RetrieveCustomerSetting.CreditLimitExpiryDate);
                    if (_creditLimitExpiryDate >= DocumentDate &&
                        RetrieveCustomerSetting.CreditLimitOverride > decimal.Zero)
                    {
                        _creditLimitAmount = RetrieveCustomerSetting.CreditLimitOverride;
                        _isTemporaryLimitSet = true;
                    }
                    else
                    {
                        _isTemporaryLimitSet = false;
                    }
                }

               
                _openQuotes = RetrieveCustomerSetting.OpenQuotes;
                _isMatrixType = RetrieveCustomerSetting.IsMatrixType;

                // With ARDefDept on, the user's ARDefaultDepartment is matched on the first four
                // characters of each item, and the last match wins. If the user has no default
                // department, the first list entry is used.
                if (!loadCombosButDontSet && Convert.ToBoolean(_defaultSalesPersons.ARDefDept))
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                    {
                        foreach (string item in DepartmentList)
                        {
                            if (item.ToString().Length >= 4)
                            {
                                if (item.Substring(0, 4) ==
                                    CommonProperties.PL_oCurrentUser.ARDefaultDepartment)
                                {
                                    SelectedDepartment = item;
                                }
                            }
                        }
                    }
                    else
                    {
                        if (DepartmentList != null) SelectedDepartment = DepartmentList.FirstOrDefault();
                    }
                }

                // _isCODCustomer is only overwritten when the term lookup returns a value. A null
                // result keeps the earlier value, which is false after ClearForm.
                if (!string.IsNullOrEmpty(_term))
                {
                    bool? result = await _commonAccessDB.GetCODTerm(_term); 
                    if (result != null)
                        _isCODCustomer = result;
                }

                // GetCODTerms is async void and is not awaited, so its statistics and exchange
                // rate may still be loading after this method returns.
                GetCODTerms(loadCombosButDontSet);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                // Any failure, including a customer that was not found, resets the form so that no
                // half-loaded customer remains.
                ClearForm(true);
            }
        }

        /// <summary>
        /// Gets the COD terms.
        /// </summary>
        public async void GetCODTerms( bool loadCombosButDontSet)
        {
                // Loads the terms list into _CODTermNames and then fills the account statistics
                // from the fields that RetrieveCustomerSettings cached.
                try
            {
                IEnumerable<string> CODTermNames = await _commonAccessDB.GetTerms();
                _CODTermNames = new List<string>(CODTermNames);

                //Currency
                if (SystemVariables.PL_MulticurrencyEnabled && !loadCombosButDontSet)
                {
                    // The exchange rate is fetched only with multicurrency on and a full load.
                    // LoadExchangeRate itself sets 1 for home-currency customers.
                    LoadExchangeRate();
                }

                //ARShowStatsOnDocs
                if (CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs)
                {
                    // Foreign customers use the foreign-currency balance and open orders,
                    // formatted in their own currency. Local customers use the home-currency
                    // figures.
                    if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 &&
                        SystemVariables.PL_MulticurrencyEnabled)
                    {
                        //Foreign Customer
                        _availF = _creditLimitAmount -
                                  (_balDueF + (_defaultOptions.ARIncludeOpenOrdersInCreditLimit
                                      ? _openOrdersF
                                      : decimal.Zero));
                        if (_isUseCreditLimit)
                        {
                            IsAvailableCreditEnabled = true;
                            _accountBalanceTag = _balDueF;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF, CustomerCurrencyCode);
                            _openTextOrdersTag = _openOrdersF;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF, CustomerCurrencyCode);
                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, CustomerCurrencyCode);
                            _creditAvailableTag = _availF;
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_availF, CustomerCurrencyCode);
                        }
                        else
                        {
                            // Without credit control, available credit is shown as "N/A" and its
                            // tag is zero. The balance, orders and quotes are still shown.
                            IsAvailableCreditEnabled = false;
                            _accountBalanceTag = _balDueF;
                            AccountBalanceText = _accountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF, CustomerCurrencyCode);
                            _openTextOrdersTag = _openOrdersF;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF, CustomerCurrencyCode);
                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, CustomerCurrencyCode);
                            _creditAvailableTag = decimal.Zero;
                            CreditAvailableText = "N/A";
                        }
                    }
                    else
                    {
                        //Local Customer
                        _avail = _creditLimitAmount -
                                 (_balDue + (_defaultOptions.ARIncludeOpenOrdersInCreditLimit
                                     ? _openOrders
                                     : decimal.Zero));

                        // This is the same calculation as the foreign branch, but uses the
                        // home-currency balance and open orders.
                        if (_isUseCreditLimit)
                        {
                            IsAvailableCreditEnabled = true;
                            _accountBalanceTag = _balDue;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, SystemVariables.PL_HomeCurrencyCode);
                            _openTextOrdersTag = _openOrders;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, SystemVariables.PL_HomeCurrencyCode);
                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, SystemVariables.PL_HomeCurrencyCode);
                            _creditAvailableTag = _avail;
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_avail, SystemVariables.PL_HomeCurrencyCode);
                        }
                        else
                        {
                            IsAvailableCreditEnabled = false;
                            _accountBalanceTag = _balDue;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, SystemVariables.PL_HomeCurrencyCode);
                            _openTextOrdersTag = _openOrders;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, SystemVariables.PL_HomeCurrencyCode);
                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, SystemVariables.PL_HomeCurrencyCode);
                            _creditAvailableTag = decimal.Zero;
                            CreditAvailableText = "N/A";
                        }
                    }
                }

                // Item import is allowed only while the document is not posted.
                if (!IsPosted)
                {
                    IsItemImportEnabled = true;
                }
                else
                {
                    IsItemImportEnabled = false;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Load customer defined exchange rate
        /// </summary>
        public async void LoadExchangeRate()
        {
            // With no currency code, ExchangeValue is left unchanged.
            if (string.IsNullOrEmpty(CustomerCurrencyCode))
            {
                return;
            }

            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                // The home currency always converts at 1.
                ExchangeValue = decimal.One;
                return;
            }
          
            try
            {
                // The rate is looked up for the customer's currency at _documentDate. On failure
                // the error is shown and ExchangeValue keeps its previous value.
                _documentRate = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, _documentDate);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return;
            }

            // A null or empty result falls back to a rate of 1.
            if (_documentRate != null && _documentRate.Count() > 0)
            {
                ExchangeValue = Convert.ToDecimal(_documentRate);
            }
            else
            {
                ExchangeValue = decimal.One;
            }
        }

        #endregion
    }
}
