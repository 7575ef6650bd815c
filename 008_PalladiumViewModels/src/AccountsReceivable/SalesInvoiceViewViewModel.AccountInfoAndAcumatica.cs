/*
 * Loads and applies customer-dependent data for a sales invoice view model: account address, sales
 * person, delivery location, payment method, terms, optional-field suggestions, exchange rate and
 * the remaining credit limit read from an Acumatica customer screen. RetrieveCustomerAccountInfo
 * is the main path: it reads the customer record, builds the address text, picks a sales person,
 * starts the ERP credit lookup for invoices, then awaits the delivery-method and location loads
 * before setting the VAT field and choosing a delivery location. RetrieveCustomerLocation puts a
 * placeholder at index 0 of DeliveryLocationList, and both other location methods depend on that.
 * Several methods are async void, so callers cannot await them or catch their exceptions.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Transactions;
using System.Threading;
using System.Threading.Tasks;
using DevExpress.Mvvm;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.Model;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraSpreadsheet;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common;
using AcumaticaWR = Palladium.ViewModels.AcumaticaWebReference;
using Palladium.Common.Enums;
using Palladium.ViewModels.Inventory;
using AcumaticaCustomer = Palladium.ViewModels.AcumaticaCustomer;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Methods
        public async Task PopulateComboBoxTerms()
        {
            // The user category is looked up from the current customer name, so CustName must be
            // set first. The result also filters the terms list and chooses the tooltip below.
            _isUserCategoryIS = await _commonAccessDB.GetUserCategory(CustName);

            TermsList = new ObservableCollection<string>(await _commonAccessDB.GetDistinctTerms(_isUserCategoryIS));

            RequiredDate = "Required";

            // Only customers outside the IS category get the compliance tooltip. IS customers get
            // an empty tooltip.
            if (!_isUserCategoryIS)
                TermsToolTip = SystemVariables.InstalmentSalesCompliant;
            else
                TermsToolTip = (string.Empty);
        }

        
        public DateTime GetFirstInstalmentDate(int CalDay)
        {
            // The first instalment date is worked out from the session date, not today's clock. If
            // the session day is past CalDay, the date moves to the next month; otherwise it stays
            // in the session month.
            DateTime PL_StartFirstInstalmentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;

            if (PL_StartFirstInstalmentDate.Day > CalDay)
                PL_StartFirstInstalmentDate = PL_StartFirstInstalmentDate.AddMonths(1);
            else
                PL_StartFirstInstalmentDate = PL_StartFirstInstalmentDate.AddMonths(0);

            // Days above 28 are clamped to the month's last day so months of any length work. With
            // session date 5 February and CalDay 31, the month stays February and the day becomes
            // 28 (or 29 in a leap year). With CalDay 29 in April the result is the 30th, not the
            // 29th. With session date 15 March and CalDay 10, the result is 10 April.
            if (CalDay > 28)
                PL_StartFirstInstalmentDate = new DateTime(PL_StartFirstInstalmentDate.Year, PL_StartFirstInstalmentDate.Month, DateTime.DaysInMonth(PL_StartFirstInstalmentDate.Year, PL_StartFirstInstalmentDate.Month));
            else
                PL_StartFirstInstalmentDate = new DateTime(PL_StartFirstInstalmentDate.Year, PL_StartFirstInstalmentDate.Month, CalDay);

            return PL_StartFirstInstalmentDate;
        }

        public async void RetrieveCustomerAccountInfo()
        {
            try
            {
                string temp = string.Empty;

                // Any failure from here to the end of the try block clears CustName and CustDesc.
                // Execution then carries on with the steps after the catch.
                _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);

                if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                    temp = _customerAccountInfo.Description + Environment.NewLine;

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                    temp = temp + _customerAccountInfo.Street1 + Environment.NewLine;

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                    temp = temp + _customerAccountInfo.Street2 + Environment.NewLine;

                if (!string.IsNullOrEmpty(_customerAccountInfo.Suburb))
                    temp = temp + _customerAccountInfo.Suburb + Environment.NewLine;

                // City and Province share one line, each followed by two spaces. Postal and
                // Country each start a new line, so the text ends without a trailing newline when
                // those are present.
                if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                    temp = temp + _customerAccountInfo.City + "  ";

                if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                    temp = temp + _customerAccountInfo.Province + "  ";

                if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                    temp = temp + Environment.NewLine + _customerAccountInfo.Postal;

                if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                    temp = temp + Environment.NewLine + _customerAccountInfo.Country;

                // The tender type is kept so the payment combo can be preset further down. That
                // preset happens even if a later step in this try block fails.
                _customerDefaultTenderType = _customerAccountInfo.TenderType;

                CustDesc = temp;

                // Without the system default-sales-person option, the customer's own sales person
                // is used. With it, the user's default is used, but only if the user has one. In
                // both cases a name missing from SalesPersonsList gives null instead of an invalid
                // selection.
                if (!_defaultSalesPersons.ARDefSP)
                {
                    _salesPerson = await _salesDB.GetCustomerSalesPersons(CustName);

                    if (!string.IsNullOrEmpty(_salesPerson))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(_salesPerson) ? _salesPerson : null;
                    }
                }
                else if (HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                {
                    SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName) ? _defaultSalesPersonName : null;
                }

                if (_transactionType == ARSalesType.ARInvoice)
                {
                    // This call is not awaited because it is async void. The credit and balance
                    // texts can therefore be filled in after the rest of this method has finished.
                    GetCustomerCreditLimitFromAcumatica();
                }
            }
            catch (Exception)
            {
                CustName = String.Empty;
                CustDesc = String.Empty;
            }

            if (IsPaymentEnabled)
            {
                // The payment is matched by tender name. If no tender matches, the selection is
                // cleared rather than left at its previous value.
                var tender = PaymentList.Where(p => p.Name == _customerDefaultTenderType).FirstOrDefault();
                SelectedPayment = tender == null ? null : tender.Name;
            }

            await PopulateCustomerDeliveryMethods();

            // This must be awaited before the selection below, because it rebuilds
            // DeliveryLocationList with the placeholder at index 0. Without it ElementAt(0) could
            // fail.
            await RetrieveCustomerLocation();

            SetVATNumber();

            // If the customer has stored locations, the first real one (index 1) is picked over
            // the placeholder. Otherwise the placeholder is chosen.
            DeliveryLocationSelected = DeliveryLocationList.Count > 1 ? DeliveryLocationList.ElementAt(1) : DeliveryLocationList.ElementAt(0);

            IsDeliveryLocationEnabled = true;
            IsShipDescriptionReadOnly = false;


            IsDeliverMethodEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

            // Check if New
            if (!_isCustomerChanged)
            {
                SalesEntities = new ObservableCollection<SalesEntity>();
                SalesEntities.Add(new SalesEntity());

                SetAllowEditing(true);
                _isAllowDeleting = true;
            }
        }

        public async void DeliveryLocationSelectedChanged()
        {
            string _tempLocation = string.Empty;

            // Nothing is done while no location is selected, which can happen while the list is
            // being rebuilt.
            if (DeliveryLocationSelected == null) return;

            // The ship text is rebuilt when totals are being calculated normally, or when the
            // customer has just changed.
            if (!_isDontCalcTotals || _isCustomerChanged)
            {
                try
                {
                    // The placeholder at index 0 means the customer's own account address is used.
                    // The record is read again, and unlike the text built in
                    // RetrieveCustomerAccountInfo, the suburb is left out here.
                    if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))
                    {
                        _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                            _tempLocation = _customerAccountInfo.Description + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                            _tempLocation = _tempLocation + _customerAccountInfo.Street1 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                            _tempLocation = _tempLocation + _customerAccountInfo.Street2 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                            _tempLocation = _tempLocation + _customerAccountInfo.City + "  ";

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                            _tempLocation = _tempLocation + _customerAccountInfo.Province + "  ";

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                            _tempLocation = _tempLocation + Environment.NewLine + _customerAccountInfo.Postal;

                        if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                            _tempLocation = _tempLocation + Environment.NewLine + _customerAccountInfo.Country;

                        // The delivery method is changed only when the record has one and it is in
                        // DeliveryMethodList. If the record has one that is not in the list, the
                        // selection is cleared.
                        if (!string.IsNullOrEmpty(_customerAccountInfo.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerAccountInfo.DelMethodCode) ? _customerAccountInfo.DelMethodCode : null;
                        }
                    }
                    else
                    {
                        // Any other entry is looked up by customer and location name. Its address
                        // is formatted with the same line layout as the account address, starting
                        // with the location name.
                        _customerDeliveryLocation = await _salesDB.GetCustomerDeliveryLocation(CustName, DeliveryLocationSelected.LocationName);

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.LocationName))
                            _tempLocation = _tempLocation + _customerDeliveryLocation.LocationName + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street1))
                            _tempLocation = _tempLocation + _customerDeliveryLocation.Street1 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street2))
                            _tempLocation = _tempLocation + _customerDeliveryLocation.Street2 + Environment.NewLine;

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.City))
                            _tempLocation = _tempLocation + _customerDeliveryLocation.City + "  ";

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Province))
                            _tempLocation = _tempLocation + _customerDeliveryLocation.Province + "  ";

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Postal))
                            _tempLocation = _tempLocation + Environment.NewLine + _customerDeliveryLocation.Postal;

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Country))
                            _tempLocation = _tempLocation + Environment.NewLine + _customerDeliveryLocation.Country;

                        // When _isSPIgnore is set, the location leaves the sales person as it is.
                        // Otherwise the location's sales person is used, falling back to the
                        // default sales person, and a name not in SalesPersonsList gives null.
                        if (!_isSPIgnore)
                        {
                            if (string.IsNullOrEmpty(_customerDeliveryLocation.SalesName))
                            {
                                if (_defaultSalesPersonName == string.Empty) // default location blank
                                    SelectedSalesPerson = null;
                                else
                                    SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName) ? _defaultSalesPersonName : null;
                            }
                            else
                                SelectedSalesPerson = SalesPersonsList.Contains(_customerDeliveryLocation.SalesName) ? _customerDeliveryLocation.SalesName : null;
                        }

                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerDeliveryLocation.DelMethodCode) ? _customerDeliveryLocation.DelMethodCode : null;
                        }
                    }

                    // While a document is loading or converting, its stored ship text is kept. The
                    // delivery method and sales person are still updated, and totals are
                    // recalculated either way.
                    if (!IsLoadingOrConverting)
                    {
                        ShipDescription = _tempLocation;
                    }

                    CalcTotals(false);
                }
                catch (Exception Ex)
                {
                    ErrorDialog.ShowDialog(Ex, false);
                }
            }
        }

        public async Task GetPaymentMethodDetails()
        {
            try
            {
                // The on-account flag is reset first, so a failed lookup leaves the payment
                // treated as not on account.
                _isOnAccount = false;

                if (!IsLoadingInv)
                {
                    // "0000-0000" is the fallback account number. It is used when the tender has
                    // no GL number, has GL number "0", or the user may not access the GL account.
                    string _accNumber = "0000-0000";
                    string _accDesc = string.Empty;

                    TenderTypesEntity lTender = await _commonAccessDB.GetPaymentMethodList(SelectedPayment);

                    AccountNumber = "0000-0000";

                    if (lTender != null)
                    {
                        _isOnAccount = lTender.IsAccount;

                        if (!string.IsNullOrEmpty(lTender.GLNumber) && lTender.GLNumber != "0")
                        {
                            _accNumber = lTender.GLNumber;
                            _accDesc = lTender.Description;
                        }
                    }

                    // This warning setting is overwritten by the visibility block below, which
                    // decides the final state.
                    IsPayWarningVisible = !(_isOnAccount);

                    var accountSecurity = new AccountSecurity();
                    new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);

                    // The GL account is shown only if the current user has access to it. Otherwise
                    // the fallback number is shown with an empty description.
                    if (await accountSecurity.GLAccountAccess(_accNumber, HelperClasses.CommonProperties.PL_oCurrentUser.UserName))
                    {
                        AccountNumber = _accNumber;
                        AccountDescription = _accDesc;
                    }
                    else
                    {
                        AccountNumber = "0000-0000";
                        AccountDescription = string.Empty;
                    }
                }
                else
                {
                    // While an invoice is loading, only the on-account status is read; the account
                    // number and description are left as loaded.
                    var _exitFees = await _commonAccessDB.GetAccountStatus(SelectedPayment);

                    _isOnAccount = _exitFees;
                }

                // On-account tenders, split payments and IS terms hide the account fields, the
                // change field and the payment warning. All other payments show them.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm) // Split Payment
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsPayWarningVisible = false;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                    IsPayWarningVisible= true;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }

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

        public async Task LoadOptionalFieldsAutoComplete()
        {
            try
            {
                // The twelve typed values are cleared before the suggestion lists are rebuilt.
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

                var _autoCompleteList = new ObservableCollection<AutoCompleteEntity>(await _commonAccessDB.GetAutoCompleteData((byte)POSMode.AR));

                // FieldDataList must already hold at least twelve slots, because this loop assigns
                // indexes 0 to 11 and does not add them.
                for (int i = 0; i < 12; i++) FieldDataList[i] = new ObservableCollection<string>();

                foreach (AutoCompleteEntity _autoComplete in _autoCompleteList)
                {
                    try
                    {
                        // Field numbers are 1-based, so Field 3 goes to FieldDataList[2]. An entry
                        // whose Field is outside 1 to 12 throws here and is skipped by the empty
                        // catch, so the other entries still load.
                        FieldDataList[_autoComplete.Field - 1].Add(_autoComplete.Value);
                    }
                    catch
                    {

                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }
        #endregion

        #region ERP Services
        public async void GetCustomerCreditLimitFromAcumatica()
        {
            AcumaticaCustomer.Screen _acumaticaCustomer = new AcumaticaCustomer.Screen();

            try
            {
                // This method runs only when the ERP settings turn on integration, the AR flag is
                // set and the system name is "Acumatica". Every exception is swallowed below, so a
                // failed call leaves the credit and balance texts unchanged.
                _getERPList = await _salesDB.GetERPInformation();

                if (_getERPList != null)
                {
                    // The stored password is decrypted in place on the fetched settings object
                    // before it is used for Login.
                    _getERPList.ERPPassword = EncryptionHelper.DecryptString(_getERPList.ERPPassword, SystemVariables.PL_EncryptKeyOwnership);

                    if (_getERPList.ActivateERPIntegration && _getERPList.ERPAR && _getERPList.ERPSystem == "Acumatica")
                    {
                        // The cookie container keeps the login session across Login, GetSchema and
                        // Export. Timeout 30000 is in milliseconds, which is 30 seconds.
                        _acumaticaCustomer.CookieContainer = new System.Net.CookieContainer();
                        _acumaticaCustomer.EnableDecompression = true;
                        _acumaticaCustomer.Timeout = 30000;

                        // The configured URL is reused with its APITEST token replaced by AR303000
                        // to reach this screen.
                        _acumaticaCustomer.Url = _getERPList.ERPURL.Trim().Replace("APITEST", "AR303000");

                        _acumaticaCustomer.Login(_getERPList.ERPUser, _getERPList.ERPPassword);

                        AcumaticaCustomer.Content _acumaticaContext = _acumaticaCustomer.GetSchema();

                        // The customer is located by linking CustName to the CustomerID field. The
                        // remaining entries in cmds list the fields to export.
                        AcumaticaCustomer.Value _linkCustomerID = CreateValue(CustName, _acumaticaContext.CustomerSummary.CustomerID);

                        AcumaticaCustomer.Command[] cmds = new AcumaticaCustomer.Command[] {
                            _linkCustomerID,
                            _acumaticaContext.CustomerSummary.CustomerID,
                            _acumaticaContext.CustomerSummary.CustomerName,
                            _acumaticaContext.GeneralInfoFinancialSettings.CustomerClass,
                            _acumaticaContext.CustomerSummary.Status,
                            _acumaticaContext.CustomerSummaryBalance.Balance,
                            _acumaticaContext.CustomerSummaryBalance.ConsolidatedBalance,
                            _acumaticaContext.CustomerSummaryBalance.PrepaymentsBalance,
                            _acumaticaContext.GeneralInfoCreditVerificationRules.RemainingCreditLimit,
                            _acumaticaContext.GeneralInfoCreditVerificationRulesCreditVerification.CreditLimit,
                            _acumaticaContext.GeneralInfoCreditVerificationRules.OpenOrdersBalance,
                            _acumaticaContext.CustomerSummary.Status
                        };

                        // The column indexes read below depend on the order of cmds. Reordering or
                        // adding commands changes which value each index holds.
                        string[][] _customerResult = _acumaticaCustomer.Export(cmds, null, 0, true, false);

                        // A result is used only when it has more than one row, and only the second
                        // row is read. If column 1 is empty, the customer is treated as missing,
                        // but the exception is swallowed by the outer catch.
                        if (_customerResult.Length > 1)
                        {
                            if (_customerResult[1][1].Length <= 0)
                                throw new InvalidUserOperationException(CustName + ExceptionMessage.AddCustomerMessage);

                            // Column 7 gives the available credit and column 4 the balance. Both
                            // are rounded to two places and formatted in the customer's currency,
                            // and an empty balance is shown as zero.
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Math.Round(Convert.ToDecimal(_customerResult[1][7]), 2), CustomerCurrencyCode);

                            if (_customerResult[1][4] == string.Empty)
                                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0, CustomerCurrencyCode);
                            else
                                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Math.Round(Convert.ToDecimal(_customerResult[1][4]), 2), CustomerCurrencyCode);

                            // The credit limit is fetched and saved only while none is known yet.
                            // Column 8 is made positive and rounded, so "-1234.567" becomes
                            // 1234.57. A value that cannot be parsed gives 0, which is still
                            // passed to UpdateCustomerInfo along with the whole result.
                            if (_creditLimit == 0)
                            {
                                try
                                {
                                    _creditLimit = Math.Round(Math.Abs(Convert.ToDecimal(_customerResult[1][8])), 2);
                                }
                                catch (Exception)
                                {
                                    _creditLimit = 0;
                                }

                                // Update the existing credit limit
                                await _salesDB.UpdateCustomerInfo(_creditLimit, _customerResult, CustName);
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion

        #region Functions
        public async Task RetrieveCustomerLocation()
        {
            // The list is rebuilt on every call. The placeholder entry is always index 0, and the
            // customer's stored locations follow in the order returned.
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            DeliveryLocationList.Add(new CustomerLocEntity() { LocationName = " << Default >> " });

            var locationList = new ObservableCollection<CustomerLocEntity>(await _commonAccessDB.GetLocationName(CustName));

            // The placeholder is selected before stored locations are added, so the selection is
            // valid even when the customer has none.
            DeliveryLocationSelected = DeliveryLocationList[0];

            if (locationList != null && locationList.Count > 0)
            {
                foreach (var loc in locationList)
                {
                    DeliveryLocationList.Add(loc);
                }
            }
        }

        public void SetVATNumber()
        {
            // The VAT field is enabled only for invoice and POS invoice types, when the option
            // requests VAT, the record is enabled and Total reaches the minimum. Because it reads
            // Total, it should run after totals are calculated. With a minimum of 5000, a total of
            // 4999.99 disables the field and clears its text.
            if (_transactionType == ARSalesType.ARInvoice || _transactionType == ARSalesType.ARPOSInvoice)
            {
                if (_defaultOptions.ARRequestVAT && Total >= _defaultOptions.ARMinValueForVAT && IsRecordEnabled)
                {
                    IsVATNoEnabled = true;
                    VATNoText = _custVATId;
                    return;
                }
            }

            IsVATNoEnabled = false;
            VATNoText = string.Empty;
        }

        /// <summary>
        /// Builds a value for the AcumaticaCustomer namespace without a commit flag by calling the
        /// three-argument overload.
        /// </summary>
        public AcumaticaCustomer.Value CreateValue(string val, AcumaticaCustomer.Field screenfield)
        {
            return CreateValue(val, screenfield, false);
        }

        //Create for Acumatica Customer namespace
        public AcumaticaCustomer.Value CreateValue(string val, AcumaticaCustomer.Field screenField, bool commit)
        {
            // The value is linked to the given screen field. Commit is set only when requested and
            // otherwise left at its default.
            AcumaticaCustomer.Value retValue = new AcumaticaCustomer.Value();

            retValue.LinkedCommand = screenField;
            retValue.Value = val;
            if (commit)
                retValue.Commit = true;

            return retValue;
        }

        //Create for Acumatica Web Reference 
        private AcumaticaWR.Value CreateValue(string value, AcumaticaWR.Field screenField)
        {
            return CreateValue(value, screenField, false);
        }

        //Create for Acumatica Web Reference 
        private AcumaticaWR.Value CreateValue(string newVal, AcumaticaWR.Field screenField, bool addCommit)
        {
            AcumaticaWR.Value retValue = new AcumaticaWR.Value();

            retValue.LinkedCommand = screenField;
            retValue.Value = newVal;
            if (addCommit)
                retValue.Commit = true;

            return retValue;
        }

        public async void LoadExchangeRate()
        {
            // No rate is loaded until a currency code is known. The home currency always gets a
            // rate of 1 without a lookup.
            if (string.IsNullOrEmpty(CustomerCurrencyCode)) return;

            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                ExchangeValue = 1;
                return;
            }

            try
            {
                // The rate is read for the document date. On failure the error is shown and
                // ExchangeValue keeps its previous value.
                _documentRate = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, _documentDate);
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
                return;
            }

            decimal rate;
            // The rate comes back as text and is parsed with the current culture. An empty or
            // unparsable value leaves ExchangeValue unchanged, while "15.25" sets it to 15.25.
            if (_documentRate != null && _documentRate.Count() > 0 && decimal.TryParse(_documentRate, out rate))
                ExchangeValue = rate;
        }

        private void OpenCustomerPicker()
        {
            // The picker opens only when a handler is attached to the event. Without one the call
            // does nothing.
            if (this.EventOpenCustomerPickerForm != null)
            {
                this.EventOpenCustomerPickerForm();
            }
        }

        private bool OpenBuyoutCost()
        {
            // The result is whatever the attached handler returns. With no handler attached the
            // result is false.
            if (this.EventOpenBuyoutCostForm != null)
            {
                return this.EventOpenBuyoutCostForm();
            }
            else
                return false;
        }
        #endregion
    }
}
