/*
 * Part of the sales view model that loads a customer's terms, address, salesperson, payment,
 * delivery, VAT and credit details into bindable properties as a sale is set up.
 * RetrieveCustomerAccountInfo drives most of the flow: it reads the account record, sets
 * salesperson and tender, then calls the credit lookup, PopulateCustomerDeliveryMethods,
 * RetrieveCustomerLocation and SetVATNumber in turn. IsISTermSelected and GetPaymentMethodDetails
 * react to the chosen terms and payment by filling shared private fields such as _finChargeService
 * and _isOnAccount, which other parts of the class read. Several methods are async void, so
 * callers cannot await them and their exceptions surface only through their own catch blocks.
 */
#region Using Directives
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository.AccountsReceivable;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using ERPConstants = Palladium.ViewModels.AcumaticaWebReference;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Methods
        #region Public Methods
        /// <summary>
        /// Returns true when the selected terms are of the installment type, and as a side effect
        /// sets the required-date label, first instalment date and its tooltip range, plus the
        /// installment category settings; with no terms selected it returns false and leaves those
        /// fields as they are.
        /// </summary>
        public async Task<bool> IsISTermSelected()
        {
            bool isISTerm = false;
            if (SelectedTerms == null) { return isISTerm; }

            try
            {
                // A failure here or below is shown to the user and leaves isISTerm false, so the
                // non-installment branch further down clears the finance charge service and tax
                // code.
                _termSingleEntity = await _salesDB.GetISTerm(_selectedTerms);
                if (_termSingleEntity.TermType == Convert.ToInt16(TermTypeEnum.InstallMent))
                {
                    isISTerm = true;
                    // The label carries the instalment count, e.g. ISMonths of 12 gives "Required
                    // 1/12".
                    RequiredDate = @"Required 1/" + _termSingleEntity.ISMonths;
                    _period = _termSingleEntity.ISMonths;
                    // StatCalculated plus one is the day of the month used for the first
                    // instalment, passed on to GetFirstInstalmentDate.
                    _dateStatCalc = _termSingleEntity.StatCalculated + 1;
                    RequiredDatePicker = GetFirstInstalmentDate(_dateStatCalc);
                    // Tooltip range runs from the first date to one month earlier plus a day, e.g.
                    // a first date of 15 April gives "15 April to 16 March" in the current date
                    // format.
                    var lastDateRange = RequiredDatePicker.AddMonths(-1);
                    lastDateRange = lastDateRange.AddDays(1);
                    RequiredDateToolTip = RequiredDatePicker + " to " + lastDateRange;
                }
                else
                {
                    isISTerm = false;
                    RequiredDate = @"Required";
                    RequiredDateToolTip = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            if (isISTerm)
            {
                try
                {
                    // Category settings are keyed by customer, so CustName must already be set
                    // when the terms are chosen.
                    _retrieveCategorySettings =  await _salesDB.GetISCatSettings(CustName);
                    _finChargeService = _retrieveCategorySettings.InstallSaleFC;
                    _installSaleTaxCode = _retrieveCategorySettings.InstallSaleTaxCode;
                    _defDep = _retrieveCategorySettings.ISDefDep;
                    _defIns = _retrieveCategorySettings.ISDefIns;
                    _defFinCharge = _retrieveCategorySettings.ISDefFinChrge;
                    _arrPenCharge = _retrieveCategorySettings.ArrPenalty;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                // Not awaited: IsCustTerm replaces SelectedTerms with the customer's own term once
                // its query finishes, which may be after this method has returned.
                IsCustTerm();
            }
            else
            {
                _finChargeService = string.Empty;
                _installSaleTaxCode = string.Empty;
            }
            return isISTerm;
        }
        /// <summary>
        /// Sets SelectedTerms to the customer's stored term when that term is in TermsList,
        /// otherwise clears the selection.
        /// </summary>
        public async void IsCustTerm()
        {
            var distinctTerm = await _salesDB.GetDistinctTerm(CustName);
            SelectedTerms = TermsList.Contains(distinctTerm) ? distinctTerm : null;
        }


        /// <summary>
        /// Loads the terms that match the customer's user category, resets the required-date label,
        /// and shows the compliance tooltip only when the category is not the installment one.
        /// </summary>
        public async Task PopulateComboBoxTerms()
        {
            _isUserCategoryIS = await _commonAccessDB.GetUserCategory(CustName);
            var termsList = await _commonAccessDB.GetDistinctTerms(_isUserCategoryIS);
            TermsList = new ObservableCollection<string>(termsList);
            RequiredDate = @"Required";

            if (!_isUserCategoryIS)
            {
                TermsToolTip = SystemVariables.InstalmentSalesCompliant;
            }
            else
            {
                TermsToolTip = string.Empty;
            }

        }

        /// <summary>
        /// Works out the first instalment date from the session date: if today's day is past CalDay
        /// it moves to next month, and a CalDay above 28 is replaced by the last day of that month.
        /// Example: session date 20 March and CalDay 15 give 15 April; session date 10 February and
        /// CalDay 30 give the last day of February.
        /// </summary>
        public DateTime GetFirstInstalmentDate(int CalDay)
        {
            var SystemDate = mSysVariables.dteSessionDate;
            DateTime FirstDate;
            if (SystemDate.Day > CalDay)
            {
                FirstDate = SystemDate.AddMonths(1);
            }
            else {
                FirstDate = SystemDate.AddMonths(0);
            }
            // Days above 28 are clamped to the month's end so the DateTime constructor never
            // receives a day that month lacks.
            if (CalDay > 28)
            {
                FirstDate = new DateTime(FirstDate.Year, FirstDate.Month, DateTime.DaysInMonth(FirstDate.Year, FirstDate.Month));
            }
            else
            {
                FirstDate = new DateTime(FirstDate.Year, FirstDate.Month, CalDay);
            }

            return FirstDate;
        }

        /// <summary>
        /// Loads the customer's account record and sets up the sale screen for that customer, in
        /// the order address, tender type, salesperson, credit figures, payment, delivery methods,
        /// locations, VAT and, for a new customer, an empty grid.
        /// </summary>
        public async void RetrieveCustomerAccountInfo()
        {
            try
            {
                // Address layout: description, street lines and suburb each end with a line break,
                // city and province share a line separated by two spaces, and postal code and
                // country each start a new line; empty parts are skipped.
                var address = string.Empty;
                _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);
                if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                {
                    address = (_customerAccountInfo.Description) + Environment.NewLine;
                }
                if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                {
                    address = address + _customerAccountInfo.Street1 + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                {
                    address = address + (_customerAccountInfo.Street2) + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Suburb))
                {
                    address = address + (_customerAccountInfo.Suburb) + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                {
                    address = address + (_customerAccountInfo.City) + @"  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                {
                    address = address + (_customerAccountInfo.Province) + @"  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                {
                    address = address + Environment.NewLine + (_customerAccountInfo.Postal);
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                {
                    address = address + Environment.NewLine + (_customerAccountInfo.Country);
                }

                // Kept so the tender type can be matched against PaymentList after the try block.
                _customerDefaultTenderType = _customerAccountInfo.TenderType;

                CustDesc = address;
                // When the default-salesperson option is off, the customer's own salesperson is
                // looked up, and only if one exists is the default name selected; when it is on,
                // the current user's default salesperson setting decides whether it is applied.
                if (!_defaultSalesPersons.ARDefSP)
                {
                    _salesPerson = await _salesDB.GetCustomerSalesPersons(CustName);
                    if (!string.IsNullOrEmpty(_salesPerson))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName)
                            ? _defaultSalesPersonName
                            : null;
                    }
                }
                else
                {
                    if (CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName)
                            ? _defaultSalesPersonName
                            : null;
                    }
                }

                if (_transactionType == ARSalesType.Sale)
                {
                    // Not awaited; the credit and balance texts fill in when the ERP call
                    // completes, and it runs only for sales, not credit notes.
                    GetCustomerCreditLimitFromAcumatica();
                }
            }
            catch (Exception)
            {
                // Any failure while loading the account clears the customer name and description,
                // but the steps after this block still run.
                CustName = string.Empty;
                CustDesc = string.Empty;
            }

            if (IsPaymentEnabled)
            {
                TenderTypesEntity seld = null;
                if (PaymentList != null)
                {
                    // Chooses the payment whose name equals the customer's default tender type; no
                    // match, or no payment list, leaves the payment unselected.
                    seld = PaymentList.Where(p => p.Name == _customerDefaultTenderType)
                        .FirstOrDefault();
                }
                SelectedPayment = seld == null ? null : seld.Name;
            }

            await PopulateCustomerDeliveryMethods();
            // Not awaited; the method creates the list with its default entry before its first
            // await, so the list has at least one entry by the next line.
            RetrieveCustomerLocation();
            SetVATNumber();

            // Index 0 is the default entry, so when a customer location is already in the list the
            // first real location is preselected instead.
            DeliveryLocationSelected = DeliveryLocationList.Count > 1 ? DeliveryLocationList.ElementAt(1) : DeliveryLocationList.ElementAt(0);

            IsDeliveryLocationEnabled = true;
            IsShipDescriptionReadOnly = false;
            IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

            // When the customer was not swapped on an existing document, the grid restarts with a
            // single blank line and editing and deleting are allowed.
            if (!_isCustomerChanged)
            {
                SalesEntities = new ObservableCollection<SalesEntity>();
                SalesEntities.Add(new SalesEntity());
                SetAllowEditing(true);
                _isAllowDeleting = true;
            }
        }

        /// <summary>
        /// Rebuilds the ship-to address, salesperson and delivery method from the chosen delivery
        /// location and recalculates totals; it does nothing when no location is chosen, or when
        /// totals are suppressed and the customer has not changed.
        /// </summary>
        public async void DeliveryLocationSelectedChanged()
        {
            var address = string.Empty;
            if (DeliveryLocationSelected == null) { return; }
            if (!_isDontCalcTotals || _isCustomerChanged)
            {
                try
                {
                    // The first entry is the default one added by RetrieveCustomerLocation, so it
                    // uses the customer's account address; unlike RetrieveCustomerAccountInfo, the
                    // suburb is not included here.
                    if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))
                    {
                        _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);
                        if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                        {
                            address = (_customerAccountInfo.Description) + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                        {
                            address = address + _customerAccountInfo.Street1 + Environment.NewLine;
                        }

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                        {
                            address = address + (_customerAccountInfo.Street2) + Environment.NewLine;
                        }

                        if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                        {
                            address = address + (_customerAccountInfo.City) + @"  ";
                        }

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                        {
                            address = address + (_customerAccountInfo.Province) + @"  ";
                        }

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                        {
                            address = address + Environment.NewLine + (_customerAccountInfo.Postal);
                        }

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                        {
                            address = address + Environment.NewLine + (_customerAccountInfo.Country);
                        }

                        // The delivery method is only replaced when the record has a code; a code
                        // absent from DeliveryMethodList clears the selection.
                        if (!string.IsNullOrEmpty(_customerAccountInfo.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerAccountInfo.DelMethodCode)
                            ? _customerAccountInfo.DelMethodCode
                            : null;
                        }
                    }
                    else
                    {
                        // Any other entry is looked up by customer and location name, and its
                        // address is laid out the same way as the account address, starting with
                        // the location name.
                        _customerDeliveryLocation = await _salesDB.GetCustomerDeliveryLocation(CustName, DeliveryLocationSelected.LocationName);
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.LocationName))
                        {
                            address = address + (_customerDeliveryLocation.LocationName) + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street1))
                        {
                            address = address + _customerDeliveryLocation.Street1 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street2))
                        {
                            address = address + (_customerDeliveryLocation.Street2) + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.City))
                        {
                            address = address + (_customerDeliveryLocation.City) + @"  ";
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Province))
                        {
                            address = address + (_customerDeliveryLocation.Province) + @"  ";
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Postal))
                        {
                            address = address + Environment.NewLine + (_customerDeliveryLocation.Postal);
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Country))
                        {
                            address = address + Environment.NewLine + (_customerDeliveryLocation.Country);
                        }

                        // Salesperson handling can be skipped through _isSPIgnore; otherwise the
                        // location's salesperson wins, then the default salesperson, and a name
                        // absent from SalesPersonsList clears the selection.
                        if (!_isSPIgnore)
                        {
                            if (string.IsNullOrEmpty(_customerDeliveryLocation.SalesName))
                            {
                                if (_defaultSalesPersonName == string.Empty)
                                {
                                    SelectedSalesPerson = null;
                                }
                                else
                                {
                                    SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName) ? _defaultSalesPersonName : null;
                                }

                            }
                            else
                            {
                                SelectedSalesPerson = SalesPersonsList.Contains(_customerDeliveryLocation.SalesName)
                                ? _customerDeliveryLocation.SalesName
                                : null;
                            }
                        }

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerDeliveryLocation.DelMethodCode)
                            ? _customerDeliveryLocation.DelMethodCode
                            : null;
                        }
                    }

                    // While a document is being loaded or converted the stored ship description is
                    // kept, but totals are still recalculated.
                    if (!IsLoadingOrConverting)
                        ShipDescription = address;

                    CalcTotals(false);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }


        /// <summary>
        /// Sets the GL account shown for the selected payment and toggles the account, change and
        /// warning fields; when an invoice is loading it only refreshes whether the payment is on
        /// account.
        /// </summary>
        public async Task GetPaymentMethodDetails()
        {
            try
            {
                _isOnAccount = false;

                if (!IsLoadingInv)
                {
                    // This default account number stays in place unless the payment method has a
                    // GL number other than empty or "0".
                    var accountNumber = @"0000-0000";
                    string accountDesc = string.Empty;

                    var paymentMethod = await _commonAccessDB.GetPaymentMethodList(SelectedPayment);

                    AccountNumber = @"0000-0000";

                    if (paymentMethod != null)
                    {
                        _isOnAccount = paymentMethod.IsAccount;

                        if (
                            !string.IsNullOrEmpty(paymentMethod.GLNumber)
                            &&
                            paymentMethod.GLNumber != "0"
                            )
                        {
                            accountNumber = paymentMethod.GLNumber;
                            accountDesc = paymentMethod.Description;
                        }
                    }

                    // Overwritten by the visibility block at the end of the method, which sets the
                    // warning along with the account fields.
                    IsPayWarningVisible = !_isOnAccount;

                    HelperClasses.AccountSecurity accountSecurity = new HelperClasses.AccountSecurity();
                    var linkedAccount = new HelperClasses.LinkedAccount(mSysVariables.dteSessionDate);
                    // The account is shown only if the current user has access to that GL account;
                    // otherwise the default number and an empty description are shown.
                    var isGlSecured = await accountSecurity.GLAccountAccess(accountNumber, CommonProperties.PL_oCurrentUser.UserName);

                  
                    if (isGlSecured)
                    {
                        
                            AccountNumber = accountNumber;
                            AccountDescription = accountDesc;
                    }
                        else
                        { 
                            AccountNumber = @"0000-0000";
                            AccountDescription = string.Empty;
                        }
                    
                }
                else
                {
                    var account = await _commonAccessDB.GetAccountStatus(SelectedPayment);
                    _isOnAccount = account;
                }

                // On-account payments, split payments and installment terms all hide the account
                // number, description, change and warning fields.
                if
                (
                    _isOnAccount
                    ||
                    SelectedPayment == SystemVariables.SalesPaySplitPayment
                    ||
                    _isISTerm
                )
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsPayWarningVisible = false ;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                    IsPayWarningVisible = true;
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns the document-date bounds and the earliest required date to the system minimum
        /// and maximum.
        /// </summary>
        public void ResetDateCombo()
        {
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
            MinRequiredDate = SystemVariables.PL_MinDate;
        }

        public void GridResetDefault()
        {
            IsSerialOrLotVisible = false;
        }

        /// <summary>
        /// Clears the twelve optional fields and refills their autocomplete lists from the rows
        /// stored under group 2.
        /// </summary>
        public async Task LoadOptionalFieldsAutoComplete()
        {
            try
            {
                OptionalField0 = string.Empty;
                OptionalField1 = string.Empty;
                OptionalField2 = string.Empty;
                OptionalField3 = string.Empty;
                OptionalField4 = string.Empty;
                OptionalField5 = string.Empty;
                OptionalField6 = string.Empty;
                OptionalField7 = string.Empty;
                OptionalField8 = string.Empty;
                OptionalField9 = string.Empty;
                OptionalField10 = string.Empty;
                OptionalField11 = string.Empty;

                var autoCompleteEntity = new ObservableCollection<AutoCompleteEntity>(await _commonAccessDB.GetAutoCompleteData(2));

                // Each of the twelve lists is replaced rather than cleared, so bindings to the old
                // collections no longer receive new values.
                for (int i = 0; i < 12; i++)
                {
                    FieldDataList[i] = new ObservableCollection<string>();
                }

                foreach (var item in autoCompleteEntity)
                {
                    try
                    {
                        // Field numbers are 1-based, so field 1 fills index 0; any row whose add
                        // throws, such as one with a field number out of range, is skipped by the
                        // inner catch.
                        FieldDataList[item.Field - 1].Add(item.Value);
                    }
                    catch
                    {
                        // ignored
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads the customer's balance and credit figures from the ERP web service and sets
        /// CreditAvailableText and AccountBalanceText; it only calls out when ERP integration and
        /// AR integration are both switched on and the ERP system matches.
        /// </summary>
        public async void GetCustomerCreditLimitFromAcumatica()
        {
            var actService = new AcumaticaCustomer.Screen();
            try
            {
                _getERPList = await _salesDB.GetERPInformation();
                if (_getERPList != null)
                {
                    // The stored password is decrypted with the system ownership key before login.
                    _getERPList.ERPPassword = EncryptionHelper.DecryptString(_getERPList.ERPPassword, SystemVariables.PL_EncryptKeyOwnership);
                    if (_getERPList.ActivateERPIntegration && _getERPList.ERPAR && _getERPList.ERPSystem == "Acumatica")
                    {
                        actService.CookieContainer = new CookieContainer();
                        actService.EnableDecompression = true;
                        // The service timeout is 30000 milliseconds, i.e. 30 seconds.
                        actService.Timeout = 30000;
                        // The configured URL is reused with its endpoint segment swapped for the
                        // customer screen's.
                        actService.Url = _getERPList.ERPURL.Trim().Replace("APITEST", "AR303000");
                        actService.Login(_getERPList.ERPUser, _getERPList.ERPPassword);

                        var setList = actService.GetSchema();
                        var valCustomerID = CreateValue(CustName, setList.CustomerSummary.CustomerID);
                        // The first command sets the customer ID as the filter; the field commands
                        // after it decide the result columns, so results below are read by
                        // position and reordering this array changes which figure each text shows.
                        var fetchList = new AcumaticaCustomer.Command[]
                        {
                            valCustomerID,
                            setList.CustomerSummary.CustomerID,
                            setList.CustomerSummary.CustomerName,
                            setList.GeneralInfoFinancialSettings.CustomerClass,
                            setList.CustomerSummary.Status,
                            setList.CustomerSummaryBalance.Balance,
                            setList.CustomerSummaryBalance.ConsolidatedBalance,
                            setList.CustomerSummaryBalance.PrepaymentsBalance,
                            setList.GeneralInfoCreditVerificationRules.RemainingCreditLimit,
                            setList.GeneralInfoCreditVerificationRulesCreditVerification.CreditLimit,
                            setList.GeneralInfoCreditVerificationRules.OpenOrdersBalance,
                            setList.CustomerSummary.Status
                        };

                        var arrayResult = actService.Export(fetchList, null, 0, true, false);
                        // Row 1 is only read when the export returns more than one row.
                        if (arrayResult.Length > 1)
                        {
                            // An empty value in row 1 column 1 throws with the add-customer
                            // message; the outer catch then swallows it and the credit texts stay
                            // unchanged.
                            if (arrayResult[1][1].Length <= 0) throw new InvalidUserOperationException(CustName + ExceptionMessage.AddCustomerMessage);
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Math.Round(Convert.ToDecimal(arrayResult[1][7]), 2), CustomerCurrencyCode);

                            // An empty column 4 value is shown as zero in the customer's currency
                            // rather than being converted.
                            if (arrayResult[1][4] == string.Empty)
                            {
                                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decimal.Zero, CustomerCurrencyCode);
                            }
                            else
                            {
                                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Math.Round(Convert.ToDecimal(arrayResult[1][4]), 2), CustomerCurrencyCode);
                            }

                            // The credit limit is only fetched once per load: while it is zero,
                            // column 8 is read as an absolute value rounded to 2 places, a value
                            // that fails to convert becomes zero, and the result is saved with the
                            // export rows.
                            if (_creditLimit == decimal.Zero)
                            {
                                try
                                {
                                    _creditLimit = Math.Round(Math.Abs(Convert.ToDecimal(arrayResult[1][8])), 2);
                                }
                                catch (Exception)
                                {
                                    _creditLimit = decimal.Zero;
                                }

                                await _salesDB.UpdateCustomerInfo(_creditLimit, arrayResult, CustName);
                            }
                        }

                    }

                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Rebuilds the delivery location list with a default entry first and selects it, then
        /// appends the customer's stored locations; only the default entry is present until the
        /// query returns.
        /// </summary>
        public async void RetrieveCustomerLocation()
        {
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            DeliveryLocationList.Add(new CustomerLocEntity() { LocationName = " << Default >> " });
            var customerLocation = new ObservableCollection<CustomerLocEntity>(await _commonAccessDB.GetLocationName(CustName));

            DeliveryLocationSelected = DeliveryLocationList[0];

            if (customerLocation == null || customerLocation.Count <= 0) return;
            foreach (var item in customerLocation)
            {
                DeliveryLocationList.Add(item);
            }
        }

        /// <summary>
        /// Enables the VAT number field when the document's value is past the configured minimum
        /// and the record is editable, and otherwise disables it; isAdjustMode keeps the typed VAT
        /// number only when the field stays enabled.
        /// </summary>
        public void SetVATNumber(bool isAdjustMode = false)
        {   
            // Example with a minimum of 5000: a sale totalling 6000 enables the field here, while
            // a sale of 100 falls to the final else and disables it.
            if (_transactionType == ARSalesType.Sale &&
                DefaultOptions.ARRequestVAT &&
                Total >= DefaultOptions.ARMinValueForVAT  &&
                IsRecordEnabled)
            {               
                IsVATNoEnabled = true;
                if (!isAdjustMode)
                {   
                    VATNoText = _custVATId;
                }
            }
            else if(
                _transactionType == ARSalesType.CreditNote || 
                (
                    _transactionType == ARSalesType.Sale && Total < decimal.Zero 
                )
            )
            {
                // Credit notes and negative sales compare against the negated minimum, e.g. with
                // 5000, a total of -6000 enables the field and -100 disables it.
                if (DefaultOptions.ARRequestVAT &&
                     Total <= (DefaultOptions.ARMinValueForVAT * -1)
                    && IsRecordEnabled)
                {
                    IsVATNoEnabled = true;
                    if (!isAdjustMode)
                    {
                        VATNoText = _custVATId;
                    }
                }
                else
                {
                    IsVATNoEnabled = false;
                    VATNoText = _custVATId;
                }
            }
            else
            { 
                IsVATNoEnabled = false;
                VATNoText = _custVATId;
            }
        }
        
        #endregion

        #region Private Methods

        /// <summary>
        /// Builds a value command for the customer screen that sets the given field, without the
        /// commit flag.
        /// </summary>
        public AcumaticaCustomer.Value CreateValue(string val, AcumaticaCustomer.Field screenfield)
        {
            return CreateValue(val, screenfield, false);
        }

        /// <summary>
        /// The commit flag is set only when asked for, so by default the value does not trigger a
        /// commit on the screen.
        /// </summary>
        public AcumaticaCustomer.Value CreateValue(string val, AcumaticaCustomer.Field screenField, bool commit)
        {
            var ret = new AcumaticaCustomer.Value { LinkedCommand = screenField, Value = val };
            if (commit) ret.Commit = true;
            return ret;
        }

        /// <summary>
        /// Same pair of builders for the command types in the other web reference, aliased as
        /// ERPConstants.
        /// </summary>
        private ERPConstants.Value CreateValue(string value, ERPConstants.Field screenField)
        {
            return CreateValue(value, screenField, false);
        }

        private ERPConstants.Value CreateValue(string newVal, ERPConstants.Field screenField, bool addCommit)
        {
            var newValue = new ERPConstants.Value();
            newValue.LinkedCommand = screenField;
            newValue.Value = newVal;
            if (addCommit) newValue.Commit = true;
            return newValue;
        }

        /// <summary>
        /// Sets ExchangeValue for the customer's currency on the document date: 1 for the home
        /// currency, the stored rate otherwise; an empty currency code or a failed lookup leaves it
        /// unchanged.
        /// </summary>
        public async void LoadExchangeRate()
        {
            if (string.IsNullOrEmpty(CustomerCurrencyCode))
            {
                return;
            }

            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                ExchangeValue = 1;
                return;
            }
            else
            {
                try
                {
                    _documentRate = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, _documentDate);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                    return;
                }
            }

            // With no rate rows found, ExchangeValue keeps its previous value.
            if (_documentRate != null && _documentRate.Count() > 0)
            {
                ExchangeValue = Convert.ToDecimal(_documentRate);
            }
        }

        /// <summary>
        /// Raises the customer picker event when a view has subscribed; with no subscriber nothing
        /// happens.
        /// </summary>
        private void OpenCustomerPicker()
        {
            if (this.EventOpenCustomerPickerForm != null)
            {
                this.EventOpenCustomerPickerForm();
            }
        }

        /// <summary>
        /// Asks the subscribed view to show the buyout cost form and returns its result cast to
        /// bool; with no subscriber it returns false.
        /// </summary>
        private bool OpenBuyoutCost()
        {
            if (this.EventOpenBuyoutCostForm != null)
            {
                return (bool)this.EventOpenBuyoutCostForm();
            }
            else
            {
                return false;
            }
        }
        #endregion

        #endregion

    }
}
