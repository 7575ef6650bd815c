/*
 * Prepares the customer screens of the accounts-receivable view model: it loads and formats the
 * customer list, filters it by search text, and fills every lookup list and default before the
 * add/edit customer window opens. LoadInitialData fills CustomerData, and CustomerSearchFilter
 * rebuilds CustomerGridData from it, so the grid always shows a copy and the master list stays
 * unfiltered. PreAddEditCustomer resets the form and then awaits one data source after another,
 * choosing a default for each list from company options, the current user and flags on the rows.
 * The LoadingForm flag is shared with DeliveryMethodsChanged so that setting the delivery method
 * during that load skips the integration lookup. Each public entry point catches its own
 * exceptions and reports them through ErrorDialog instead of throwing to the caller.
 */
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Helpers;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Constants;
using System.Windows.Threading;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Methos to decide weather the invoicemethod is chaged or not
        /// </summary>
        public void InvoiceMethodChanged()
        {
            // Keeps at least one invoice workflow selected after each call.
            try
            {
                // The non-short-circuit & evaluates all three flags, but the result is the same as
                // &&: the branch runs only when all three boxes are unchecked.
                if (IsInvWorkflowNewChecked == false & IsInvWorkflowDAChecked == false & IsInvWorkflowSOChecked == false)
                {
                    // Unchecking the last box checks all three again, which is the same state
                    // PreAddEditCustomer sets for a new customer.
                    IsInvWorkflowNewChecked = IsInvWorkflowDAChecked = IsInvWorkflowSOChecked = true;
                }
            }
            catch (Exception ex)
            {
                // The method is synchronous, so any exception from the property setters is
                // reported here rather than reaching the caller.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Mehtod to run when selected delivery method is changed
        /// </summary>
        private async void DeliveryMethodsChanged()
        {
            // This is async void, so the try/catch is the only place that sees failures from the
            // awaited lookup.
            try
            {
                // PreAddEditCustomer raises LoadingForm around its own assignment of
                // SelectedDeliveryMethodsCombo, so that change returns here before any database
                // call or validation runs.
                if (LoadingForm == true)
                    return;

                // The "- None -" placeholder is a non-null string, so it is passed to the lookup
                // like any real method; only a cleared selection takes the false branch.
                if (SelectedDeliveryMethodsCombo != null)
                {
                    EnvironIntegrationEnabled = await _customerDB.GetEnvironmentIntegration(SelectedDeliveryMethodsCombo);
                }
                else
                {
                    EnvironIntegrationEnabled = false;
                }

                // Validation runs after EnvironIntegrationEnabled is updated, so rules that depend
                // on the integration flag see the new value.
                ValidationProcess();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Loads the Initial Data
        /// </summary>
        public async void LoadInitialData()
        {
            // Like the other async void loaders, errors after an await surface only through this
            // catch.
            try
            {
                // Each load gets a fresh GUID string; PreAddEditCustomer replaces it again at the
                // end of its own run.
                GuidTempNumber = Guid.NewGuid().ToString();

                // The request carries the inactive and BP tools flags; the user name is added only
                // outside BP tools mode.
                getCustomerDataSetEntity = new GetCustomerDataSetEntity();
                getCustomerDataSetEntity.InActive = this.IsInActive;
                getCustomerDataSetEntity.BPToolsMode = this.IsBPToolsMode;

                if (!this.IsBPToolsMode)
                {
                    getCustomerDataSetEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                }

                IEnumerable<CustomerEntity> customerEnumerableResult = await _customerDB.GetCustomerData(getCustomerDataSetEntity);
                // CustomerData is the unfiltered master list that CustomerSearchFilter reads from.
                CustomerData = new ObservableCollection<CustomerEntity>(customerEnumerableResult);

                if (CustomerData != null && CustomerData.Count > 0)
                {
                    foreach (CustomerEntity objCustomerData in CustomerData)
                    {
                        // The currency match ignores case, so a customer in "usd" with home
                        // currency "USD" takes the home-currency branch.
                        if (string.Compare(objCustomerData.Currency, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                        {
                            // Home-currency customers show the plain OpenOrders, BalDue and
                            // YTDPurch amounts, formatted in the customer's own currency.
                            objCustomerData.ConditionalOpenOrders = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.OpenOrders, objCustomerData.Currency);
                            objCustomerData.ConditionalBalDue = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.BalDue, objCustomerData.Currency);
                            objCustomerData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.YTDPurch, objCustomerData.Currency);
                        }
                        else
                        {
                            // Other customers show the F-suffixed amounts instead, still formatted
                            // with the customer's currency code.
                            objCustomerData.ConditionalOpenOrders = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.OpenOrdersF, objCustomerData.Currency);
                            objCustomerData.ConditionalBalDue = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.BalDueF, objCustomerData.Currency);
                            objCustomerData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(objCustomerData.YTDPurchF, objCustomerData.Currency);
                        }
                    }

                    // The grid gets its own collection built from CustomerData, so replacing or
                    // filtering the grid later leaves CustomerData intact.
                    CustomerGridData = new ObservableCollection<CustomerEntity>(CustomerData);
                }
                else
                {
                    // An empty result still gives the grid an empty collection rather than leaving
                    // an old one bound.
                    CustomerGridData = new ObservableCollection<CustomerEntity>();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Filter customers based on search text.
        /// </summary>
        public void CustomerSearchFilter()
        {
            // The match ignores case and looks for the text anywhere in the name or description.
            // For example, "acme" matches "ACME Corp". A null CustomerName throws here.
            if (CustomerData != null && CustomerData.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                // Each call builds a new collection, so the grid binding is replaced rather than
                // the existing items being edited; a null CustomerDesc counts as empty text.
                CustomerGridData = new ObservableCollection<CustomerEntity>(CustomerData.Where(t => (t.CustomerName.ToLower()).Contains(SearchText.ToLower()) || ((t.CustomerDesc ?? string.Empty).ToLower()).Contains(SearchText.ToLower())));
            }
            else if (CustomerData != null && CustomerData.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                // Clearing the search text restores the full list; when CustomerData is null or
                // empty neither branch runs and the grid keeps what it had.
                CustomerGridData = new ObservableCollection<CustomerEntity>(CustomerData);
            }
        }
        /// <summary>
        /// Method used to do all necessary operation before opening the customer window either
        /// for add or edit
        /// </summary>
        public async void PreAddEditCustomer()
        {
            // Any exception stops the rest of the steps, so lists after the failing call keep
            // their previous contents.
            try
            {
                // The first block resets the form defaults; the mask flag is switched back on only
                // by the auto-numbering case below.
                IsMaskUsedForCustomerNumber = false;
                CustomerNameAdded = string.Empty;
                IsAddAnotherBtnVisible = true;
                IsFixedChecked = true;
                // The first delivery option becomes the default, so DelMethods is expected to hold
                // at least one entry here.
                SelectedDelMethod = DelMethods.ElementAt(0);
                IsInvWorkflowNewChecked = IsInvWorkflowDAChecked = IsInvWorkflowSOChecked = true;
                LastUpdatedLabel = "Never";
                SinceDate = mSysVariables.dteSessionDate;
                IsNationalAccountVisible = false;
                // The limit override expiry defaults to one week after the session date, and
                // SinceDate to the session date itself.
                LimitOverrideExpiryDate = mSysVariables.dteSessionDate.AddDays(7);

                IEnumerable<CoOptEntity> objResult = await _companyOptionsDB.GetCompanyOptions();
                CompanyOptionsFields = new ObservableCollection<CoOptEntity>(objResult);

                // Only the first company options row is used here and in every later read of
                // CompanyOptionsFields.
                if (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0)
                {
                    // The stored integer RecCodeConvention is converted to the code convention
                    // enum that picks how the customer number is entered.
                    mEntEnums.PL_AccountNumberCodeCon AccountNumberCodeConvention = Palladium.Common.Helpers.CommonFunctions.GetEnumValueFromInt<mEntEnums.PL_AccountNumberCodeCon>(CompanyOptionsFields[0].RecCodeConvention);

                    // Enum values without a case leave the number field settings as they were.
                    switch (AccountNumberCodeConvention)
                    {
                        case mEntEnums.PL_AccountNumberCodeCon.PL_NumberInput:
                            // Manual numbering shows the number field with no mask.
                            IsCustomerNumberVisible = true;
                            break;
                        case mEntEnums.PL_AccountNumberCodeCon.PL_AutoNumbering:
                            // Auto-numbering builds a pattern from two segments, each either
                            // letters or digits with a fixed count.
                            IsCustomerNumberVisible = true;

                            string strRegEx = "";

                            //First Segment
                            if (CompanyOptionsFields[0].RecCodeConSeg1CharType == "A")
                            {
                                // A segment typed "A" allows upper-case letters; any other type
                                // allows digits. For example, segment 1 "A" with count 3 and
                                // segment 2 of another type with count 4 gives "[A-Z]{3}[0-9]{4}".
                                strRegEx = strRegEx + "[A-Z]{" + CompanyOptionsFields[0].RecCodeConSeg1CharCount + "}";
                            }
                            else
                            {
                                strRegEx = strRegEx + "[0-9]{" + CompanyOptionsFields[0].RecCodeConSeg1CharCount + "}";
                            }

                            //Second Segment
                            if (CompanyOptionsFields[0].RecCodeConSeg2CharType == "A")
                            {
                                strRegEx = strRegEx + "[A-Z]{" + CompanyOptionsFields[0].RecCodeConSeg2CharCount + "}";
                            }
                            else
                            {
                                strRegEx = strRegEx + "[0-9]{" + CompanyOptionsFields[0].RecCodeConSeg2CharCount + "}";
                            }

                            // The assembled pattern is handed to the number field as a mask of
                            // type "RegEx".
                            IsMaskUsedForCustomerNumber = true;
                            CustomerNumberMaskType = "RegEx";
                            CustomerNumberMask = strRegEx;
                            break;
                        case mEntEnums.PL_AccountNumberCodeCon.PL_AutoMask:
                            // In this mode the number field is shown but cannot be edited, and the
                            // customer name field is hidden.
                            IsCustomerNumberVisible = true;
                            IsCustomerNameVisible = false;
                            IsCustomerNumberEnable = false;
                            break;
                    }
                }

                // These locals carry company and lookup defaults from the sections that read them
                // to the sections that apply them.
                bool ARDefSP = false, ARDefDept = false;
                string HomeCountryCode = string.Empty, AccountTenderType = string.Empty;
                #region Load Initail Data
                #region CompanyOptionsFields 
                ARDefSP = CompanyOptionsFields[0].ARDefSP;
                // ARDefDept goes through Convert.ToBoolean before use, unlike ARDefSP, which is
                // read directly as a bool.
                ARDefDept = Convert.ToBoolean(CompanyOptionsFields[0].ARDefDept);
                // Credit control, default credit limit and interest rate for a new customer come
                // straight from the company options.
                IsUseCredControl = CompanyOptionsFields[0].UseCredit;
                NudCreditLimit = CompanyOptionsFields[0].CreditAmt;
                NudAPR = CompanyOptionsFields[0].RecIntRate;
                #endregion
                #region Current HomeCountry
                //Getting loaded company
                CompanyEntity companyList = (await _companySetupDB.GetCompanyList()).FirstOrDefault();
                // The first company in the list supplies the home country code; a null or empty
                // code becomes an empty string.
                string countryCode = companyList.CountryCode;
                HomeCountryCode = string.IsNullOrEmpty(countryCode) ? string.Empty : countryCode;
                        

                IEnumerable<CountryEntity> obgCountryResult = await _countryDB.GetCountryList();
                // Countries are listed by display name for the combo.
                AllCountries = new ObservableCollection<CountryEntity>((obgCountryResult).OrderBy(x => x.DisplayName));

                if (AllCountries != null && AllCountries.Count > 0)
                {
                    foreach (CountryEntity objRow in AllCountries)
                    {
                        // The country whose code equals the home code becomes the selection; if
                        // several rows share a code, the last one in display-name order wins.
                        if (objRow.CountryCode == HomeCountryCode)
                        {
                            SelectedCountryCombo = objRow;
                        }
                    }
                }
                #endregion
                #region CustomerCategories
                IEnumerable<UtilityCustomerCatEntity> objUtilityCustomerCatEntities = await _importPastelConvWizardDB.GetCustomersCatList();
                // Only active categories are listed, sorted by name.
                CustCategories = new ObservableCollection<UtilityCustomerCatEntity>((objUtilityCustomerCatEntities).Where(x => x.Inactive == false).OrderBy(x => x.CustCategory));


                // A category is preselected only when exactly one active category exists;
                // otherwise the user must choose.
                if (CustCategories != null && CustCategories.Count == 1)
                {
                    SelectedCustCategoriesCombo = CustCategories[0];
                }
                #endregion
                #region TenderTypes
                AccountTenderType = string.Empty;
                IEnumerable<TenderTypesEntity> objTenderTypesEntity = await _tenderTypesDB.GetTenderTypesList();
                // Only active tender types are kept, sorted by name.
                TenderTypes = new ObservableCollection<TenderTypesEntity>((objTenderTypesEntity).Where(x => x.InActive == false).OrderBy(x => x.Name));

                #region Decrypting Tender Types Encrypted fields
                // The decrypted values are written back onto the same objects held in TenderTypes,
                // so later readers see plain text for the IP address, merchant id and server
                // fields.
                foreach (TenderTypesEntity objEach in TenderTypes)
                {
                    objEach.IPAddress = EncryptionHelper.DecryptString(objEach.IPAddress, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);
                    objEach.MerchantId = EncryptionHelper.DecryptString(objEach.MerchantId, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);
                    objEach.TradeRootServer = EncryptionHelper.DecryptString(objEach.TradeRootServer, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);
                }
                #endregion
                if (TenderTypes != null && TenderTypes.Count > 0)
                {
                    AccountTendorTypes = new ObservableCollection<string>();

                    // Every account-type tender is added to AccountTendorTypes, and
                    // AccountTenderType is left holding the last one in name order. For example,
                    // account tenders "Account" and "Charge" give both in the list and "Charge" as
                    // the name to select.
                    foreach (TenderTypesEntity objRow in TenderTypes)
                    {
                        if ((bool)objRow.IsAccount == true)
                        {
                            AccountTenderType = objRow.Name;

                            AccountTendorTypes.Add(objRow.Name);
                        }
                    }

                    // The selection is the first tender type whose name equals that last account
                    // name, so duplicate names resolve to the first match.
                    if (TenderTypes.Where(x => x.Name == AccountTenderType).Any())
                    {
                        SelectedTenderTypesCombo = TenderTypes.Where(x => x.Name == AccountTenderType).FirstOrDefault();
                    }
                }

                if (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0)
                {
                    // Whether the tender type can be changed follows the company InvRec option.
                    IsTendorTypeComboEnable = CompanyOptionsFields[0].InvRec;
                }
                #endregion
                #region TaxCodes
                IEnumerable<TaxCodeEntity> objEnumerabletaxCodeEntity = await _taxesDB.GetAllTaxCodes();
                // Only tax codes with AllowedJournalsCode 0 or 1 are listed, sorted by code.
                AllTaxCodes = new ObservableCollection<TaxCodeEntity>((objEnumerabletaxCodeEntity).Where(x => x.AllowedJournalsCode == 0 || x.AllowedJournalsCode == 1).OrderBy(x => x.TaxCode));


                if (AllTaxCodes != null && AllTaxCodes.Count > 0)
                {
                    foreach (TaxCodeEntity objTaxCodeEntity in AllTaxCodes)
                    {
                        // The combo text is the code and description joined by " - ", for example
                        // "GST - Goods tax".
                        objTaxCodeEntity.DisplayName = (objTaxCodeEntity.TaxCode + " - " + objTaxCodeEntity.Description);

                        // A code flagged as the customer default becomes the selection; if several
                        // are flagged, the last one in code order wins.
                        if ((bool)objTaxCodeEntity.IsDefCustomer == true)
                        {
                            SelectedTaxCodesCombo = objTaxCodeEntity;
                        }
                    }

                    // With no flagged default and nothing already selected, the first listed code
                    // is used.
                    if (SelectedTaxCodesCombo == null && AllTaxCodes.Count > 0)
                    {
                        SelectedTaxCodesCombo = AllTaxCodes[0];
                    }
                }
                #endregion
                #region TermTypes
                IEnumerable<TermEntity> objTermEntity = await _termDB.GetTermList();
                // Only terms with AllowedIn 0 or 2 are kept, and they stay in the order the
                // database returned.
                AllTerms = new ObservableCollection<TermEntity>((objTermEntity).Where(x => x.AllowedIn == 0 || x.AllowedIn == 2));


                if (AllTerms != null && AllTerms.Count > 0)
                {
                    CODTermNames = new ObservableCollection<string>();

                    foreach (TermEntity objRow in AllTerms)
                    {
                        // The last term flagged as the customer default is selected, and every COD
                        // term's name is collected into CODTermNames in the same pass.
                        if ((bool)objRow.DefCustomers == true)
                        {
                            SelectedTermsCombo = objRow;
                        }

                        if ((bool)objRow.COD == true)
                        {
                            CODTermNames.Add(objRow.Term);
                        }
                    }
                }
                #endregion
                #region Currency
                IEnumerable<CurrencyEntity> objCurrencyEntity = await _currencyDB.GetCurrencyList();
                // Currencies are sorted by name; the home currency row is assigned to both the
                // currency and currency code combos.
                AllCurrency = new ObservableCollection<CurrencyEntity>((objCurrencyEntity).OrderBy(x => x.CurrencyName));

                if (AllCurrency != null && AllCurrency.Count > 0)
                {
                    foreach (CurrencyEntity objRow in AllCurrency)
                    {
                        if ((bool)objRow.IsHomeCurrency == true)
                        {
                            SelectedCurrencyCombo = SelectedCurrencyCodeCombo = objRow;
                        }
                    }
                }


                // Without multi-currency the currency group box is hidden; this method never sets
                // it visible.
                if (SystemVariables.PL_MulticurrencyEnabled == false)
                {
                    IsCurrencyGrpboxVisible = false;
                }
                #endregion
                #region Department
                AllDepartments = new ObservableCollection<DepartmentEntity>();
                // The "- None -" placeholder sits at index 0 and is the default selection before
                // any user default applies.
                AllDepartments.Add(new DepartmentEntity() { DisplayName = "- None -" });
                IEnumerable<DepartmentEntity> objDepartmentEntity = await _commonAccessDB.GetDepartments();
                ObservableCollection<DepartmentEntity> objTemplist = new ObservableCollection<DepartmentEntity>((objDepartmentEntity).Where(x => x.Inactive == false));
                SelectedDepartmentsCombo = AllDepartments[0];
                if (objTemplist != null && objTemplist.Count > 0)
                {
                    foreach (DepartmentEntity objRow in objTemplist)
                    {
                        // Each active department's display text is its code, a space and its
                        // description, for example "0012 Sales".
                        objRow.DisplayName = objRow.Dept + " " + objRow.Description;
                        AllDepartments.Add(objRow);
                    }
                }

                if (SystemVariables.PL_DepartmentsEnabled == false)
                {
                    IsDeptGrpboxVisible = false;
                }
                else
                {

                    if (ARDefDept == true)
                    {
                        if (Convert.ToInt32(CommonProperties.PL_oCurrentUser.ARDefaultDepartment.Length) > 0)
                        {
                            // The loop starts at 1 to skip the placeholder; the first four
                            // characters of the display text are parsed as a number and compared
                            // with the user's default department parsed the same way, so "0012
                            // Sales" matches a default of "12" or "0012".
                            for (int intLoop = 1; intLoop < AllDepartments.Count; intLoop++)
                            {
                                if (Convert.ToInt32(AllDepartments[intLoop].DisplayName.Substring(0, 4)) == Convert.ToInt32(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                                {
                                    SelectedDepartmentsCombo = AllDepartments[intLoop];
                                }
                            }
                        }
                        // The tooltip is set whenever departments are enabled and assignment by
                        // user is on, whether or not a matching department was found.
                        DeptGroupToolTip = "Default Department is Set to Assign by User";
                    }
                }
                #endregion
                #region Price Lists
                IEnumerable<PriceDataEntity> objPriceDataEntity = await _companyOptionsDB.GetAllPriceLists();
                AllPriceList = new ObservableCollection<PriceDataEntity>((objPriceDataEntity).Where(x => x.Inactive == false).OrderBy(x => x.Pricelist));


                if (AllPriceList != null && AllPriceList.Count > 0)
                {
                    // The price list named "REGULAR" is preselected when present; otherwise no
                    // price list is chosen here.
                    if (AllPriceList.Where(x => x.Pricelist == "REGULAR").Any())
                    {
                        SelectedPriceListCombo = (from t in AllPriceList.Where(x => x.Pricelist == "REGULAR") select t).FirstOrDefault();
                    }
                }
                #endregion
                #region delivery method
                // The delivery list starts with the "- None -" placeholder, followed by the
                // methods from the database in their returned order.
                DeliveryMethodsCombo = new ObservableCollection<string>();

                ObservableCollection<string> objOBDeliveryMeth = new ObservableCollection<string>(await _customerDB.GetCustomerDeliveryMethods());

                DeliveryMethodsCombo.Add("- None -");

                foreach (string objRow in objOBDeliveryMeth)
                {
                    DeliveryMethodsCombo.Add(objRow);
                }

                // LoadingForm is raised only around this assignment, so DeliveryMethodsChanged
                // returns early for the placeholder selection and the integration flag keeps its
                // previous value.
                LoadingForm = true;
                SelectedDeliveryMethodsCombo = DeliveryMethodsCombo.ElementAt(0);
                LoadingForm = false;
                #endregion
                #region Sales Person
                AllSalesPersons = new ObservableCollection<UtilitySalesPersonEntity>();
                // Sales persons follow the same pattern as departments: a "- None -" placeholder
                // first and selected, then active entries sorted by name.
                AllSalesPersons.Add(new UtilitySalesPersonEntity() { SalesName = "- None -" });

                IEnumerable<UtilitySalesPersonEntity> objUtilitySalesPersonEntity = await _importPastelConvWizardDB.GetSalesPersonsList();
                ObservableCollection<UtilitySalesPersonEntity> objTempList = new ObservableCollection<UtilitySalesPersonEntity>((objUtilitySalesPersonEntity).Where(x => x.Inactive == false).OrderBy(x => x.SalesName));
                SelectedSalesPersonsCombo = AllSalesPersons[0];
                if (objTempList != null && objTempList.Count > 0)
                {
                    foreach (UtilitySalesPersonEntity objRow in objTempList)
                    {
                        AllSalesPersons.Add(objRow);
                    }
                }

                // When the company assigns sales persons by user, the user's default name is
                // selected if it matches an entry exactly; the tooltip is set even when there is
                // no match.
                if (ARDefSP == true)
                {
                    if (Convert.ToInt32(CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length) > 0)
                    {
                        if (AllSalesPersons.Where(x => x.SalesName == CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson).Any())
                        {
                            SelectedSalesPersonsCombo = AllSalesPersons.Where(x => x.SalesName == CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson).FirstOrDefault();
                        }
                    }

                    SalesPersonGroupToolTip = "Default Sales Person is Set to Assign by User";
                }
                #endregion
                #region Forms
                InvDocFormCombo = new ObservableCollection<FormDocsEntity>();
                OrdDocFormCombo = new ObservableCollection<FormDocsEntity>();

                // Both form lists start with a "- None -" entry, so each has at least one item.
                InvDocFormCombo.Add(new FormDocsEntity() { Name = "- None -" });
                OrdDocFormCombo.Add(new FormDocsEntity() { Name = "- None -" });
                #region Initialize FormDocSetsObj
                FormDocSetsObj = new FormDocSets();

                // The loaded form document sets are then split by type into the invoice and sales
                // order lists.
                await FormDocSetsObj.LoadData(true, Entities.PL_INV_SO_DocType.None, false, true);

                for (int intI = 0; intI < FormDocSetsObj.Count; intI++)
                {
                    // Types other than sales order and invoice are left out of both lists.
                    switch (FormDocSetsObj[intI].Type)
                    {
                        case PL_INV_SO_DocType.Sales_Order:
                            OrdDocFormCombo.Add(FormDocSetsObj[intI]);
                            break;
                        case PL_INV_SO_DocType.Invoice:
                            InvDocFormCombo.Add(FormDocSetsObj[intI]);
                            break;
                    }
                }
                #endregion

                if (InvDocFormCombo != null && InvDocFormCombo.Count > 0)
                {
                    // Both form selections default to the placeholder at index 0.
                    SelectedInvDocFormCombo = InvDocFormCombo[0];
                }

                if (OrdDocFormCombo != null && OrdDocFormCombo.Count > 0)
                {
                    SelectedOrdDocFormCombo = OrdDocFormCombo[0];
                }
                #endregion
                #region Trade Discount Matrix
                IEnumerable<TradeDiscountMatrixEntity> objEnumeratorTradeDisc = await _tradeDiscountMatrixDB.GetAllTradeDiscMatrix();
                // Only active trade discount matrices are kept, and the first one of type
                // "DEFAULT" is preselected when one exists.
                AllTradeDiscountMatrix = new ObservableCollection<TradeDiscountMatrixEntity>((objEnumeratorTradeDisc).Where(x => x.Inactive == false));


                if (AllTradeDiscountMatrix != null && AllTradeDiscountMatrix.Count > 0)
                {
                    if ((from t in AllTradeDiscountMatrix where t.MatrixType == "DEFAULT" select t).Any())
                    {
                        SelectedTradeDiscountMatrixCombo = (from t in AllTradeDiscountMatrix where t.MatrixType == "DEFAULT" select t).FirstOrDefault();
                    }
                }
                #endregion
                #region Valued Based Data
                AllValueBasedData = new ObservableCollection<ValueBasedEntity>();
                // Contract pricing follows the placeholder pattern: "- None -" first and selected,
                // then active entries sorted by name.
                AllValueBasedData.Add(new ValueBasedEntity { ValueBased = "- None -" });
                IEnumerable<ValueBasedEntity> objValueBasedEntity = await _commonAccessDB.GetValueBasedData();
                ObservableCollection<ValueBasedEntity> objValuelist = new ObservableCollection<ValueBasedEntity>((objValueBasedEntity).Where(x => x.Inactive == false).OrderBy(x => x.ValueBased));
                SelectedContractPricingCombo = AllValueBasedData[0];
                if (objValuelist != null && objValuelist.Count > 0)
                {
                    foreach (ValueBasedEntity objRow in objValuelist)
                    {
                        AllValueBasedData.Add(objRow);
                    }
                }
                #endregion
                #region Summary and Trends Data
                IsHistoryTabVisible = IsTrendsTabVisible = true;

                // The history tab is shown only when history is turned on.
                if (SystemVariables.PL_HistoryOn == false)
                {
                    IsHistoryTabVisible = false;
                }

                // The trends tab ends up hidden in every case, whatever the line above set.
                IsTrendsTabVisible = false;
                #endregion
                #endregion

                // A fresh GUID string is issued each time the form is prepared, and the files list
                // starts empty.
                GuidTempNumber = Guid.NewGuid().ToString();

                FilesList = new ObservableCollection<CustomSalesPersonFEntity>();

            }
            catch (Exception ex)
            {
                // Because this method is async void, failures from any awaited load are reported
                // here and not passed back to the caller.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
