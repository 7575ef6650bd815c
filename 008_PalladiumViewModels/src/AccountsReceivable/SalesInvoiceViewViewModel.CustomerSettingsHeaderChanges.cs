/*
 * Loads a customer's stored settings into the sales document view model and handles edits to the
 * document header: terms, salesperson, document form and overall discount.
 * RetrieveCustomerSettings fetches the customer record, chooses terms and department, and copies
 * the credit, pricing, tax and delivery values into private fields. It then starts GetCODTerms,
 * which uses those fields to load the default salesperson, profit center, exchange rate, credit
 * statistics, tax exemptions, contract prices and trade discounts. The loadCombosButDontSet flag
 * runs the same loads but leaves most user-facing selections and enable flags unchanged.
 * TermsChanged and SalesPersonChanged return early while a document is loading.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using static Palladium.Common.Shared.SystemVariables;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region METHODS
        /// <summary>
        /// Reads the customer named in CustName and spreads its settings over the header and
        /// private state. When loadCombosButDontSet is true, the combo lists are still filled and
        /// the customer values still copied, but terms, department, discount, exchange enable flags
        /// and the exchange rate are not set. Any failure, including an unknown customer, is shown
        /// in the error dialog and the form is cleared.
        /// </summary>
        public async Task RetrieveCustomerSettings(bool loadCombosButDontSet = false)
        {
            // A null or empty customer name means there is nothing to look up. The form is left as
            // it is.
            if (CustName == null || CustName.Length == 0)
            {
                return;
            }

            try
            {
                RetrieveCustomerSetting = await _commonAccessDB.GetCustomerSettings(CustName);
                // The terms combo is filled before the null check, so the list is refreshed even
                // when the customer is not found.
                await PopulateComboBoxTerms();

                // An unknown customer is marked as on credit hold, and the thrown exception goes
                // to the catch below, which shows the message and clears the form.
                if (RetrieveCustomerSetting == null)
                {
                    _isCreditHold = true;
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }

                _term = RetrieveCustomerSetting.Term;

                if (!loadCombosButDontSet)
                {
                    if (TermsList != null)
                    {
                        // The customer's term is selected only if it appears in the loaded list.
                        // Otherwise the selection is cleared instead of holding a value the combo
                        // cannot show.
                        SelectedTerms = TermsList.Contains(_term) ? _term : null;
                    }

                    IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;

                    // Department list entries are matched on their first four characters. For
                    // example, an entry "ABCD Retail" matches customer department "ABCD". The loop
                    // does not stop at a match, so the last matching entry wins. When ARDefDept is
                    // set, the first entry is chosen here and may be replaced by the user's
                    // default further down.
                    if (RetrieveCustomerSetting.Department != null && Convert.ToBoolean(_defaultSalesPersons.ARDefDept) == false)
                    {
                        foreach (string department in DepartmentList)
                        {
                            if ((department.ToString()).Length >= 4)
                            {
                                string dept = department.Substring(0, 4);

                                if (dept == RetrieveCustomerSetting.Department.ToString())
                                {
                                    SelectedDepartment = department;
                                }

                            }
                        }
                    }
                    else
                    {
                        if (DepartmentList != null)
                        {
                            SelectedDepartment = DepartmentList.First();
                        }
                    }

                    if (SystemVariables.PL_DepartmentsEnabled == false)
                    {
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                    else
                    {
                        // This branch runs only when departments are enabled, so the result is the
                        // same as the user's ARChangeDept flag: true enables the combo and false
                        // disables it.
                        IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept
                             ? SystemVariables.PL_DepartmentsEnabled
                             : CommonProperties.PL_oCurrentUser.ARChangeDept;
                    }
                }

                // Without multicurrency every customer is treated as trading in the home currency.
                // That keeps the comparison below false, so the exchange controls stay hidden.
                CustomerCurrencyCode = !SystemVariables.PL_MulticurrencyEnabled
                    ? PL_HomeCurrencyCode
                    : RetrieveCustomerSetting.Currency;

                // Exchange controls appear only for a foreign-currency customer when multicurrency
                // is on. If multicurrency is on and the customer uses the home currency,
                // IsExchangeVisible is not touched here and keeps its earlier value.
                if (string.Compare(CustomerCurrencyCode, PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = true;

                    if (!loadCombosButDontSet)
                    {
                        IsExchangeEnabled = true;
                        IsExchangeBtnEnabled = true;
                        IsExchangeSpinEditEnabled = true;
                    }

                    // The total caption names the foreign currency. For example, a customer in
                    // "EUR" gets "Total (EUR):".
                    TotalAmount = "Total (" + CustomerCurrencyCode + "):";

                }
                else if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = false;
                }
                // These copies are the state that GetCODTerms later reads to work out available
                // credit and to load tax exemptions and prices. They must be set before
                // GetCODTerms is called at the end of this method.
                _custVATId = RetrieveCustomerSetting.VAT;
                _isUseCreditLimit = RetrieveCustomerSetting.IsCreditCtrl;
                _creditLimitAmount = RetrieveCustomerSetting.CreditLimit;
                _isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                _deliveryMethod = (DelMethodEnum)RetrieveCustomerSetting.DelMethod;
                _cellNumber = RetrieveCustomerSetting.CellPhone;
                // A null tax code or contract pricing code is stored as an empty string, so later
                // lookups never receive null.
                _taxCode = RetrieveCustomerSetting.TaxCode != null ? RetrieveCustomerSetting.TaxCode : string.Empty;

                _customerPriceList = RetrieveCustomerSetting.Pricelist;
                _balDue = RetrieveCustomerSetting.BalDue;
                _openOrders = RetrieveCustomerSetting.OpenOrders;

                //Foreign fields
                _balDueF = RetrieveCustomerSetting.BalDueF;
                _openOrdersF = RetrieveCustomerSetting.OpenOrdersF;


                if (!loadCombosButDontSet)
                {
                    // The flag is raised only while the customer's trade discount is assigned.
                    // DiscountPercentageChanged skips its authorization prompt while it is true,
                    // so a discount that comes from the customer record needs no approval. The
                    // flag must be cleared again straight afterwards.
                    _isDiscountSetOnCust = true;
                    DiscountPercent = RetrieveCustomerSetting.TradeDiscPerc;
                    _isDiscountSetOnCust = false;
                }

                // A temporary credit limit replaces the normal limit only while its expiry date is
                // on or after the document date and the override is positive. For example, a limit
                // of 1000 with a live override of 2500 gives _creditLimitAmount 2500. With no
                // expiry date at all, _isTemporaryLimitSet keeps its earlier value.
                if (RetrieveCustomerSetting.CreditLimitExpiryDate != null)
                {
                    _creditLimitExpiryDate = Convert.ToDateTime(RetrieveCustomerSetting.CreditLimitExpiryDate);

                    if (_creditLimitExpiryDate >= DocumentDate && RetrieveCustomerSetting.CreditLimitOverride > 0)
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
                // The stored integer is cast straight to the enum, so any unmapped value passes
                // through unchecked.
                _partialBackorders = (ARPartialBackordersEnum)RetrieveCustomerSetting.PartialBackorders;

                _isMatrixType = RetrieveCustomerSetting.IsMatrixType;
                _matrixType = RetrieveCustomerSetting.MatrixType;

                _contractPricing = RetrieveCustomerSetting.ValueBased != null ? RetrieveCustomerSetting.ValueBased : string.Empty;

                // When the company option ARDefDept is on, the department comes from the current
                // user's default department, again matched on the first four characters. If the
                // user has no default, the first list entry is used.
                if (_defaultSalesPersons != null && !(loadCombosButDontSet) && Convert.ToBoolean(_defaultSalesPersons.ARDefDept) == true)
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                    {
                        foreach (string department in DepartmentList)
                        {
                            if ((department.ToString()).Length >= 4)
                            {
                                if ((department.Substring(0, 4)) == CommonProperties.PL_oCurrentUser.ARDefaultDepartment)
                                {
                                    SelectedDepartment = department;
                                }
                            }
                        }
                    }
                    else
                    {
                        if (DepartmentList != null)
                        {
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                        }
                    }
                }

                // The COD flag is refreshed only when the term lookup returns a value. A null
                // result keeps whatever _isCODCustomer held before.
                if (!string.IsNullOrEmpty(_term))
                {
                    var codCustomer = await _commonAccessDB.GetCODTerm(_term);

                    if (codCustomer != null)
                    {
                        _isCODCustomer = codCustomer;
                    }
                }

                // GetCODTerms is async void and cannot be awaited. This method therefore returns
                // once it reaches its first await, and the rest of its loading finishes later. Its
                // errors are reported by its own catch, not by the one below.
                GetCODTerms(loadCombosButDontSet);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                ClearForm(true, true);
            }
        }

        /// <summary>
        /// Picks the print form for the current document type. For invoices, settlements and sales
        /// orders, the customer's named form is used when it is in DocumentFormList. Otherwise, and
        /// for quotes and credit requests, the entry at the per-type default index is used. Nothing
        /// happens without loaded default options, or when original reprints are blocked and the
        /// form combo is disabled.
        /// </summary>
        public void SelectDocumentForm()
        {
            if (_defaultOptions != null)
            {
                if (!_defaultOptions.BlockOrigInvReprint || IsDocumentFormEnabled)
                {
                    if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.Settlement)
                    {
                        if (RetrieveCustomerSetting.INVFormDocName == null)
                        {
                            try
                            {
                                // ElementAt throws when the default index is past the end of the
                                // list. The catch turns that case into no selection.
                                SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                               ? DocumentFormList.ElementAt(_salesInvoiceDefault)
                                                               : null;
                            }
                            catch (Exception)
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                        else
                        {
                            SelectedDocumentForm = DocumentFormList.Contains(RetrieveCustomerSetting.INVFormDocName)
                                                       ? RetrieveCustomerSetting.INVFormDocName
                                                       : null;

                            // A customer form name that is no longer in the list falls back to the
                            // invoice default index.
                            if (SelectedDocumentForm == null)
                            {
                                SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                           ? DocumentFormList.ElementAt(_salesInvoiceDefault)
                                                           : null;
                            }
                        }
                    }
                    else if (_transactionType == ARSalesType.SalesOrder)
                    {
                        if (RetrieveCustomerSetting.ORDFormDocName == null)
                        {
                            try
                            {
                                SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                               ? DocumentFormList.ElementAt(_salesOrderDefault)
                                                               : null;
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                        else
                        {
                            SelectedDocumentForm = DocumentFormList.Contains(RetrieveCustomerSetting.ORDFormDocName)
                                                       ? RetrieveCustomerSetting.ORDFormDocName
                                                       : null;

                            if (SelectedDocumentForm == null)
                            {
                                SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                           ? DocumentFormList.ElementAt(_salesOrderDefault)
                                                           : null;
                            }
                        }
                    }
                    else
                    {
                        try
                        {
                            switch (_transactionType)
                            {
                                case ARSalesType.SalesQuote:
                                    SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                               ? DocumentFormList.ElementAt(_salesQuoteDefault)
                                                               : null;

                                    break;
                                case ARSalesType.CreditRequest:
                                    SelectedDocumentForm = DocumentFormList != null && DocumentFormList.Count > 0
                                                               ? DocumentFormList.ElementAt(_creditRequestDefault)
                                                               : null;

                                    break;
                                default:
                                    // Other transaction types have no default print form.
                                    SelectedDocumentForm = null;
                                    break;
                            }
                        }
                        catch
                        {
                            SelectedDocumentForm = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Saves the user's form choice as its index in DocumentFormList, in the user settings slot
        /// for the current document type. IndexOf gives -1 when the form is not in the list.
        /// </summary>
        public void SelectedDocumentItemChanged()
        {
            try
            {
                // _isDocFormSystem marks a selection made by code rather than by the user. That
                // one change is consumed here and not saved, and the flag is cleared so the next
                // change is saved.
                if (_isDocFormSystem)
                {
                    _isDocFormSystem = false;
                    return;
                }

                switch (_transactionType)
                {
                    case ARSalesType.SalesInvoice:
                    case ARSalesType.Settlement:
                        mSysVariables.PL_UserSettings.SalesDocForm = DocumentFormList.IndexOf(SelectedDocumentForm);
                        break;
                    case ARSalesType.SalesOrder:
                        mSysVariables.PL_UserSettings.SalesOrderDocForm = DocumentFormList.IndexOf(SelectedDocumentForm);
                        break;
                    case ARSalesType.CreditRequest:
                        mSysVariables.PL_UserSettings.CreditRequestDocForm = DocumentFormList.IndexOf(SelectedDocumentForm);
                        break;
                    case ARSalesType.SalesQuote:
                        mSysVariables.PL_UserSettings.SalesQuoteDocForm = DocumentFormList.IndexOf(SelectedDocumentForm);
                        break;
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Reacts to a terms change once loading is over. An IS term forces the first payment
        /// method and locks payment, discount and date fields, unless interest billing is in
        /// progress. Any other term unlocks payment and discount fields.
        /// </summary>
        public async void TermsChanged()
        {
            if (!IsLoadingInv && !_isLoading)
            {
                // The local _isISTerm hides the field of the same name, so the field is written
                // through this._isISTerm below.
                bool _isISTerm = await IsISTermSelected();

                if (_isISTerm)
                {
                    if (!PL_InterestBillingInProgress)
                    {
                        // FirstOrDefault returns null for an empty PaymentList, and reading Name
                        // from it would throw.
                        SelectedPayment = PaymentList.FirstOrDefault().Name;
                        IsPaymentEnabled = false;
                        IsDiscountPercEnabled = false;
                        IsDiscountVATEnabled = false;
                        IsDocDateEnabled = false;
                        IsReqDateEnabled = false;
                        this._isISTerm = true;
                    }
                    else
                    {
                        this._isISTerm = false;
                    }
                }
                else
                {
                    IsPaymentEnabled = true;
                    IsDiscountPercEnabled = true;
                    IsDiscountVATEnabled = true;
                    this._isISTerm = false;
                }
            }
        }

        /// <summary>
        /// Handles a header salesperson change. After the loading, enable and grid-edit guards, the
        /// user may need approval. If the change applies to all lines at line level, the user is
        /// offered to copy the new salesperson to every line.
        /// </summary>
        public void SalesPersonChanged()
        {
            bool isDifferentSalesPerson = false;

            if (IsLoadingInv || _isLoading)
            {
                return;
            }

            try
            {
                if (!IsSalesPersonEnabled)
                {
                    return;
                }

                if (!IsAllowEditingGridCol)
                {
                    return;
                }

                // Users without the approval right must pass SalesPersonChangeShowAuth.
                // _isAbnormalExit, read after the call, stops the change when that step did not
                // finish normally.
                if (!CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval)
                {
                    SalesPersonChangeShowAuth();

                    if (_isAbnormalExit)
                    {
                        return;
                    }
                }

                if (_isApplyToAllLines && _isSPLineLevel)
                {
                    foreach (SalesEntity line in SalesEntities)
                    {
                        // string.Compare here is case-sensitive, so salespeople whose names differ
                        // only in case count as different. The search stops at the first line that
                        // differs.
                        if (string.Compare(line.SalesPerson, SelectedSalesPerson) != 0)
                        {
                            isDifferentSalesPerson = true;
                            break;
                        }
                    }

                    if (isDifferentSalesPerson)
                    {
                        if (SalesEntities != null)
                        {
                            if (MessageBox.Show(SystemVariables.ApplySalesPersonToAllLinesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                foreach (SalesEntity line in SalesEntities)
                                {
                                    // Lines without a number are skipped. Both the current and the
                                    // previous salesperson are set, so the line keeps the new
                                    // value as its baseline.
                                    if (!string.IsNullOrEmpty(line.Number))
                                    {
                                        line.SalesPerson = SelectedSalesPerson;
                                        line.PreviousSalesperson = SelectedSalesPerson;
                                    }
                                }
                            }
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
        /// Handles a change to the overall discount. The change needs authorization when it differs
        /// from the last accepted value, did not come from the customer record, and the current
        /// user is neither an admin nor allowed to change prices. Totals are then recalculated,
        /// except when the prompt is cancelled.
        /// </summary>
        public async void DiscountPercentageChanged()
        {
            if (DiscountPercent != _overAllDisc && !_isDiscountSetOnCust && !CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed)
            {
                try
                {
                    if (EventOpenAuthorization != null)
                    {
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.DiscountChange, false);
                        _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationOverallDiscTitle, _authorizationViewModel.WindowTitle);
                        // Only admins and users allowed to change prices are offered as
                        // authorizers.
                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers()).Where(user => user.IsAdmin || user.ARPriceChangeAllowed));

                        // The prompt repeats until a password matches or the dialog is cancelled.
                        // On a mismatch, a warning is shown and the entered password is cleared
                        // before asking again.
                        while (true)
                        {
                            if (!EventOpenAuthorization(_authorizationViewModel))
                            {
                                // Cancelling restores the last accepted discount and returns
                                // before CalcTotals. If the assignment runs this handler again,
                                // the value equals _overAllDisc and no new prompt opens.
                                DiscountPercent = _overAllDisc;
                                return;
                            }

                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                break;
                            }

                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            _authorizationViewModel.Password = null;
                        }

                        // Each approved discount change is recorded with the approving user and
                        // the current user. The entry is added to _authorizeTrackingList, together
                        // with the reason when one was chosen.
                        AuthorizeTrackingEntity authorizeTracking = new AuthorizeTrackingEntity();
                        authorizeTracking.DocType = 1;
                        authorizeTracking.IsAdjust = false;
                        authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        authorizeTracking.ChangeType = 5;
                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                        {
                            authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                        }
                        _authorizeTrackingList.Add(authorizeTracking);
                        // The approved value becomes the new baseline, so setting the same
                        // discount again does not reprompt. When no authorization handler is
                        // attached, no prompt appears and the baseline stays unchanged.
                        _overAllDisc = DiscountPercent;
                    }
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
            }

            CalcTotals(true);
        }

        /// <summary>
        /// Runs after the customer settings are loaded. It fills term names, the default
        /// salesperson, the profit center and the exchange rate, then the credit statistics and tax
        /// exemptions. It also offers the overdue prompt and loads contract prices and trade
        /// discounts. Every step runs in order inside one try, so a failure stops the rest and is
        /// shown in the error dialog.
        /// </summary>
        public async void GetCODTerms(bool loadCombosButDontSet)
        {
            try
            {
            IEnumerable<string> terms = await _commonAccessDB.GetTerms();

            _CODTermNames = new List<string>(terms);

            // A new CoOptEntity with ARDefSP set to false is created only when no options were
            // loaded, so the loaded company options decide where the salesperson comes from.
            if (_defaultSalesPersons == null)
            {
                _defaultSalesPersons = new CoOptEntity();
                _defaultSalesPersons.ARDefSP = false;
            }

            // With ARDefSP off, the default salesperson is the first name returned for this
            // customer, or null when there is none. With it on, the current user's default
            // salesperson is used.
            if (_defaultSalesPersons.ARDefSP == false)
            {
                IEnumerable<string> salesPersons = await _commonAccessDB.GetSalesName(CustName);
                _salesName = new List<string>(salesPersons);

                if (_salesName != null)
                {
                    _defaultSalesPersonName = _salesName.FirstOrDefault();
                }
            }
            else
            {
                _defaultSalesPersonName = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
            }

            // A customer with a user center ID gets its profit center assigned automatically. A
            // null result leaves _isProfitCenterAutoAssign and _profitCenterUID as they were.
            string myUserCenter = await _salesDB.GetUserCenterID(CustName);

            _userCenterId = myUserCenter;

            if (_userCenterId != null)
            {
                _isProfitCenterAutoAssign = true;
                // Guid.Parse throws when the stored center ID is not a GUID. The catch at the end
                // of this method handles it.
                _profitCenterUID = Guid.Parse(_userCenterId);
            }

            //Get Exchange Rate
            if (SystemVariables.PL_MulticurrencyEnabled)
            {
                // The exchange rate is loaded only when selections are being set, not for a
                // combo-only load.
                if (!loadCombosButDontSet)
                {
                    LoadExchangeRate();
                }
            }
            if (CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs)
            {
                // The available-credit figure is the credit limit minus the balance due, plus open
                // orders when the company option includes them. For example, a limit of 1000, a
                // balance of 700 and open orders of 400 give -100 with the option on, shown in
                // red. With the option off they give 300. A foreign-currency customer is shown in
                // its own currency from the foreign balance fields.
                if (String.Compare(CustomerCurrencyCode, PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    _availF = _creditLimitAmount - (_balDueF +
                                    (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? _openOrdersF : 0));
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

                        if (_availF < 0)
                        {

                            CreditAvailableColor = Color.Red.ToString();
                        }
                        else
                        {
                            CreditAvailableColor = SystemColors.Control.ToString();
                        }
                    }
                    else
                    {
                        // Without credit control the balances are still shown, but available
                        // credit reads "N/A" and its tag is 0.
                        IsAvailableCreditEnabled = false;
                        _accountBalanceTag = _balDueF;
                        AccountBalanceText = _accountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF, CustomerCurrencyCode);
                        _openTextOrdersTag = _openOrdersF;
                        OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF, CustomerCurrencyCode);
                        _openQuotesTag = _openQuotes;
                        OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, CustomerCurrencyCode);
                        _creditAvailableTag = 0;
                        CreditAvailableText = "N/A";
                    }
                }
                else
                {
                    _avail = _creditLimitAmount - (_balDue +
                                    (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? _openOrders : 0));

                    if (_isUseCreditLimit)
                    {
                        IsAvailableCreditEnabled = true;
                        _accountBalanceTag = _balDue;
                        AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, PL_HomeCurrencyCode);
                        _openTextOrdersTag = _openOrders;
                        OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, PL_HomeCurrencyCode);
                        _openQuotesTag = _openQuotes;
                        OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, PL_HomeCurrencyCode);
                        _creditAvailableTag = _avail;
                        CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_avail, PL_HomeCurrencyCode);
                        if (_avail < 0)
                        {
                            CreditAvailableColor = Color.Red.ToString();
                        }
                        else
                        {
                            CreditAvailableColor = SystemColors.Control.ToString();
                        }
                    }
                    else
                    {
                        IsAvailableCreditEnabled = false;
                        _accountBalanceTag = _balDue;
                        AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, PL_HomeCurrencyCode);
                        _openTextOrdersTag = _openOrders;
                        OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, PL_HomeCurrencyCode);
                        _openQuotesTag = _openQuotes;
                        OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, PL_HomeCurrencyCode);
                        _creditAvailableTag = 0;
                        CreditAvailableText = "N/A";
                    }
                }
            }
            // A new exemption set is created on each call, so exemptions from a previously loaded
            // customer do not carry over.
            CustomerExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
            IEnumerable<string> taxNames = await _commonAccessDB.GetTaxName(CustName);
            _taxName = new List<string>(taxNames);

            foreach (string taxName in _taxName)
            {
                CustomerExemptions.Add(taxName.FirstOrDefault().ToString());
            }

            // The history and bookmark controls are shown only for unposted documents that are not
            // credit requests and when the credit button is not selected.
            if (!IsPosted && !_isCreditBtnSelected && _transactionType != ARSalesType.CreditRequest)
            {
                IsHistorySeparatorVisible = true;
                IsHistoryBookmarksVisible = true;
                IsBookmarkEnabled = true;
                IsHistoryDropDownEnabled = true;
            }

            // The overdue check runs once per load: _isOverDueMessage is cleared after the check.
            // It applies to invoices when BlockOnOverdueINV is set, and to orders and quotes when
            // BlockOnOverdueORD is set.
            if (_isOverDueMessage)
            {
                if ((_transactionType == ARSalesType.SalesInvoice && _defaultOptions.BlockOnOverdueINV != 0)
                    || (_transactionType == ARSalesType.SalesOrder && _defaultOptions.BlockOnOverdueORD != 0) || (_transactionType == ARSalesType.SalesQuote && _defaultOptions.BlockOnOverdueORD != 0))
                {
                    _overDueAmount = await _commonAccessDB.GetOverDueAmount(CustName, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);

                    // A positive overdue amount, taken at the session date, asks whether to open
                    // the sales document info form.
                    if (_overDueAmount > 0)
                    {
                        if (MessageBox.Show(ExceptionMessage.DisplayOverdueInvoiceConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            // An empty customer name ends the whole method here. The overdue flag
                            // stays set, and contract prices and trade discounts are not reloaded.
                            if (String.IsNullOrEmpty(CustName))
                            {
                                return;
                            }

                            EventOpenSalesDocInfoForm?.Invoke();
                        }
                    }
                    _isOverDueMessage = false;
                }
            }

            if (!IsPosted)
            {
                IsItemImportEnabled = true;
            }
            else
            {
                IsItemImportEnabled = false;
            }

            // Contract prices are loaded for the customer's contract pricing code, which is an
            // empty string when the customer has none, as of the document date.
            IEnumerable<ContractPriceEntity> contractPriceEntitys = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);

            _contractPriceList = new List<ContractPriceEntity>(contractPriceEntitys);

            // Trade discounts are reloaded only for matrix-type customers. For other customers
            // _tradeDiscountList keeps its previous contents.
            if (_isMatrixType)
            {
                IEnumerable<TradeDiscountsEntity> tradeDiscountsEntities = await _commonAccessDB.GetTradeDiscounts(_matrixType, DocumentDate);

                _tradeDiscountList = new List<TradeDiscountsEntity>(tradeDiscountsEntities);
            }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        #endregion
    }
}
