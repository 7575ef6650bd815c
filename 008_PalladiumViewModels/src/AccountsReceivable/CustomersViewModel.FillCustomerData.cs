/*
 * Loads everything the customer form shows for the selected customer in one asynchronous pass.
 * First it loads company options and the lookup lists behind the combos: countries, categories,
 * tax codes, terms, currencies, departments, price lists, form documents, discount matrices,
 * value-based pricing, tender types, sales persons and delivery methods. Then it reads the
 * customer's own record, copies it onto the bound properties and finds each combo selection by
 * searching a list loaded earlier, so the lists must be filled first. After that it loads usage,
 * shipping locations, budget targets, exemptions, profit centers, contacts, items and history. Any
 * exception ends the pass and goes to ErrorDialog.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Activities;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.Data.Entity;
    using System.Diagnostics.CodeAnalysis;
    using System.IO.Compression;
    using System.Linq;
    using System.Net;
    using System.Net.Http;
    using System.Net.Http.Headers;
    using System.Runtime.CompilerServices;
    using System.Security.Principal;
    using System.Windows;
    using DevExpress.XtraRichEdit.Model;
    using GalaSoft.MvvmLight.Messaging;
    using GrapeCity.ActiveReports;
    using GrapeCity.ActiveReports.Export.Excel.Section;
    using GrapeCity.ActiveReports.Viewer.Win;
    using Newtonsoft.Json;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using NorreLio.Palladium.Common.Settings;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;
    using Palladium.Model;
    using Palladium.ViewModels.HelperClasses;
    using DataRow = System.Data.DataRow;

    public partial class CustomersViewModel : BaseViewModel
    { 
    /// <summary>
    /// Being async void, callers cannot await it, so they cannot tell when all properties are set.
    /// An exception raised after an await is caught by the try below and never reaches the caller.
    /// Most customer-specific queries and filters use the selected customer's CustomerName, or an
    /// empty string when no customer is selected.
    /// </summary>
    public async void FillCustomerData()
        {
            try
            {
                // Used is cleared before the first await, so it reads false for the whole load.
                // Only the transaction count near the end can set it back to true.
                this.Used = false;

                var coOptEntity = await this._companyOptionsDB.GetCompanyOptions();
                this.CompanyOptionsFields = new ObservableCollection<CoOptEntity>(coOptEntity);

                if (this.CompanyOptionsFields != null && this.CompanyOptionsFields.Count > 0)
                {
                    // Only the first company-options row is read. Incremental numbering enables
                    // the customer-number field, while manual entry and mask disable it. Any other
                    // value leaves IsCustomerNumberEnable as it was.
                    switch (CommonFunctions.GetEnumValueFromInt<mEntEnums.PL_AccountNumberCodeCon>(this.CompanyOptionsFields[0].RecCodeConvention))
                    {
                        case mEntEnums.PL_AccountNumberCodeCon.ConSQLIncremental:
                            this.IsCustomerNumberEnable = true;
                            break;
                        case mEntEnums.PL_AccountNumberCodeCon.ConSQLManualEntry:
                            this.IsCustomerNumberEnable = false;
                            break;
                        case mEntEnums.PL_AccountNumberCodeCon.ConSQLMask:
                            this.IsCustomerNumberEnable = false;
                            break;
                    }
                }

                // Both navigation buttons start visible. Previous is hidden when the selection is
                // the first grid row, and Next when it is the last. A grid with one row hides
                // both.
                this.IsPreviousVisible = this.IsNextVisible = true;
                // ElementAt(0) on an empty CustomerGridData throws, and the outer catch then shows
                // the error and skips the rest of the load.
                if (this.SelectedCustomerEntity == this.CustomerGridData.ElementAt(0))
                {
                    this.IsPreviousVisible = false;
                }

                if (this.SelectedCustomerEntity == this.CustomerGridData.ElementAt(this.CustomerGridData.Count - 1))
                {
                    this.IsNextVisible = false;
                }
               
                bool ARDefDept = false;
                // This indexes row 0 outside the earlier count check, so with no company-options
                // rows it throws into the outer catch.
                ARDefDept = Convert.ToBoolean(this.CompanyOptionsFields[0].ARDefDept);

                var countryEntity = await this._countryDB.GetCountryList();
                this.AllCountries = new ObservableCollection<CountryEntity>(countryEntity.OrderBy(x => x.DisplayName));

                var utilityEntity = await this._importPastelConvWizardDB.GetCustomersCatList();
                this.CustCategories =
                    new ObservableCollection<UtilityCustomerCatEntity>(
                        utilityEntity.Where(x => x.Inactive == false).OrderBy(x => x.CustCategory));

                var taxCodEntity = await this._taxesDB.GetAllTaxCodes();
                // Only tax codes with AllowedJournalsCode 0 or 1 are kept, sorted by code. The
                // same list later serves both the tax code and the withholding tax code lookups.
                this.AllTaxCodes = new ObservableCollection<TaxCodeEntity>(taxCodEntity.Where(x => x.AllowedJournalsCode == 0 || x.AllowedJournalsCode == 1).OrderBy(x => x.TaxCode));
                if (this.AllTaxCodes != null && this.AllTaxCodes.Count > 0)
                {
                    foreach (var TaxCode in this.AllTaxCodes)
                    {
                        // For example, code "S1" with description "Standard" displays as "S1 -
                        // Standard".
                        TaxCode.DisplayName = TaxCode.TaxCode + " - " + TaxCode.Description;
                    }
                }

                var termEntity = await this._termDB.GetTermList();
                // Only terms with AllowedIn 0 or 2 are kept. CODTermNames is rebuilt below only
                // when at least one term survives; with none, it keeps its previous instance.
                this.AllTerms = new ObservableCollection<TermEntity>(termEntity.Where(x => x.AllowedIn == 0 || x.AllowedIn == 2));

                if (this.AllTerms != null && this.AllTerms.Count > 0)
                {
                    this.CODTermNames = new ObservableCollection<string>();
                    foreach (var Term in this.AllTerms)
                    {
                        if (Term.COD)
                        {
                            this.CODTermNames.Add(Term.Term);
                        }
                    }
                }

                var currencyEntity = await this._currencyDB.GetCurrencyList();
                this.AllCurrency = new ObservableCollection<CurrencyEntity>(currencyEntity.OrderBy(x => x.CurrencyName));
                // The currency group box is only ever hidden here, never made visible again.
                if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    this.IsCurrencyGrpboxVisible = false;
                }

                this.AllDepartments = new ObservableCollection<DepartmentEntity>();
                // The "- None -" placeholder has no Dept, so it stays at index 0 and is the
                // fallback selection when a customer has no department.
                this.AllDepartments.Add(new DepartmentEntity { DisplayName = "- None -" });

                IEnumerable<DepartmentEntity> dEntity = await this._commonAccessDB.GetDepartments();
                var departments = new ObservableCollection<DepartmentEntity>
                                      (dEntity.Where(x => x.Inactive == false));
                // The placeholder is selected before the real departments are appended, so index 0
                // is still the placeholder when the selection is made.
                this.SelectedDepartmentsCombo = this.AllDepartments[0];

                if (departments != null && departments.Count > 0)
                {
                    foreach (var department in departments)
                    {
                        // Active departments display as code and description joined by a space,
                        // for example "10 Sales".
                        department.DisplayName = department.Dept + " " + department.Description;
                        this.AllDepartments.Add(department);
                    }
                }

                if (!SystemVariables.PL_DepartmentsEnabled)
                {
                    this.IsDeptGrpboxVisible = false;
                }
                else
                {
                    // The tooltip is set only when departments are enabled and the first
                    // company-options row has ARDefDept true. It is never cleared here.
                    if (ARDefDept)
                    {
                        this.DeptGroupToolTip = "Default Department is Set to Assign by User";
                    }
                }

                var filesList = await this._customerDB.GetCustomerFilesList(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.FilesList = new ObservableCollection<CustomSalesPersonFEntity>(filesList);

                var priceList = await this._companyOptionsDB.GetAllPriceLists();

                this.AllPriceList = new ObservableCollection<PriceDataEntity>(priceList.Where(x => !x.Inactive).OrderBy(x => x.Pricelist));

                this.InvDocFormCombo = new ObservableCollection<FormDocsEntity>();
                this.OrdDocFormCombo = new ObservableCollection<FormDocsEntity>();

                // Each form-document list starts with a "- None -" entry. An empty stored form
                // name later selects that entry.
                this.InvDocFormCombo.Add(new FormDocsEntity { Name = "- None -" });
                this.OrdDocFormCombo.Add(new FormDocsEntity { Name = "- None -" });
                this.FormDocSetsObj = new FormDocSets();

                await this.FormDocSetsObj.LoadData(true,
                    PL_INV_SO_DocType.PL_INV_SO_TypNull,
                    false, true);

                // Loaded form documents are split by Type. Sales-order entries go to the order
                // list and posted-invoice entries go to the invoice list; entries of any other
                // type are not offered.
                for (int i = 0; i < FormDocSetsObj.Count; i++)
                {
                    switch (FormDocSetsObj[i].Type)
                    {
                        case PL_INV_SO_DocType.PL_INV_SO_SO:
                            this.OrdDocFormCombo.Add(this.FormDocSetsObj[i]);
                            break;

                        case PL_INV_SO_DocType.PL_INV_SO_InvPostedAR:
                            this.InvDocFormCombo.Add(this.FormDocSetsObj[i]);
                            break;
                    }
                }

                var tradeDiscountMatrixEntity = await this._tradeDiscountMatrixDB.GetAllTradeDiscMatrix();
                this.AllTradeDiscountMatrix = new ObservableCollection<TradeDiscountMatrixEntity>(tradeDiscountMatrixEntity.Where(x => x.Inactive == false));

                this.AllValueBasedData = new ObservableCollection<ValueBasedEntity>();
                this.AllValueBasedData.Add(new ValueBasedEntity { ValueBased = "- None -" });

                var valueBasedEntity = await this._commonAccessDB.GetValueBasedData();
                var valueBasedData = new ObservableCollection<ValueBasedEntity>
                                (valueBasedEntity.Where(x => x.Inactive == false).OrderBy(x => x.ValueBased));
                // As with departments, "- None -" is selected first and remains at index 0 ahead
                // of the active, name-sorted value-based entries.
                this.SelectedContractPricingCombo = this.AllValueBasedData[0];

                if (valueBasedData != null && valueBasedData.Count > 0)
                {
                    foreach (var valueData in valueBasedData)
                    {
                        this.AllValueBasedData.Add(valueData);
                    }
                }

                string AccountTenderType = string.Empty;

                var tenderTypeListEntity = await this._tenderTypesDB.GetTenderTypesList();
                var tenderTypes = new ObservableCollection<TenderTypesEntity>(tenderTypeListEntity.Where(x => x.InActive == false).OrderBy(x => x.DisplayOrder).OrderBy(x => x.Name));

                // IPAddress, MerchantId and TradeRootServer are decrypted in place on the queried
                // entities with the ownership key.
                foreach (var encDtls in tenderTypes)
                {
                    encDtls.IPAddress = EncryptionHelper.DecryptString(encDtls.IPAddress, SystemVariables.PL_EncryptKeyOwnership);
                    encDtls.MerchantId =
                        EncryptionHelper.DecryptString(encDtls.MerchantId, SystemVariables.PL_EncryptKeyOwnership);
                    encDtls.TradeRootServer =
                        EncryptionHelper.DecryptString(encDtls.TradeRootServer, SystemVariables.PL_EncryptKeyOwnership);
                }

                // TenderTypes receives new entities with the fields from Name through AccountDesc,
                // including the decrypted IPAddress. MerchantId and TradeRootServer are not
                // copied, so these entries keep the new entity's defaults for them.
                this.TenderTypes = new ObservableCollection<TenderTypesEntity>();
                foreach (var tendors in tenderTypes)
                {
                    TenderTypesEntity tendor = new TenderTypesEntity();
                    tendor.Name = tendors.Name;
                    tendor.Description = tendors.Description;
                    tendor.GLNumber = tendors.GLNumber;
                    tendor.DisplayOrder = tendors.DisplayOrder;
                    tendor.IsAccount = tendors.IsAccount;
                    tendor.InActive = tendors.InActive;
                    tendor.IsCashbookIntegration = tendors.IsCashbookIntegration;
                    tendor.IPAddress = tendors.IPAddress;
                    tendor.PortNumber = tendors.PortNumber;
                    tendor.AccountDesc = tendors.AccountDesc;
                    this.TenderTypes.Add(tendor);
                }

                if (this.TenderTypes != null && this.TenderTypes.Count > 0)
                {
                    this.AccountTendorTypes = new ObservableCollection<string>();
                    // Every account tender type name is collected, and AccountTenderType ends as
                    // the last one. For example, with Cash (not account), then Acc1 and Acc2 (both
                    // account), the list is Acc1, Acc2 and Acc2 becomes the default selection.
                    foreach (var tendorType in this.TenderTypes)
                    {
                        if (tendorType.IsAccount)
                        {
                            AccountTenderType = tendorType.Name;
                            this.AccountTendorTypes.Add(tendorType.Name);
                        }
                    }

                    if (this.TenderTypes.Where(x => x.Name == AccountTenderType).Any())
                    {
                        this.SelectedTenderTypesCombo =
                            this.TenderTypes.Where(x => x.Name == AccountTenderType).FirstOrDefault();
                    }
                }

                if (this.CompanyOptionsFields != null && this.CompanyOptionsFields.Count > 0)
                {
                    // InvRec from the first company-options row enables the tender combo. Only
                    // when it is enabled does the customer record's TenderType replace the default
                    // chosen above.
                    this.IsTendorTypeComboEnable = this.CompanyOptionsFields[0].InvRec;
                }

                this.AllSalesPersons = new ObservableCollection<UtilitySalesPersonEntity>();
                this.AllSalesPersons.Add(new UtilitySalesPersonEntity { SalesName = "- None -" });
                var utilityPersonList = await this._importPastelConvWizardDB.GetSalesPersonsList();
                var utilityPerson = new ObservableCollection<UtilitySalesPersonEntity>
                                       (utilityPersonList.Where(x => x.Inactive == false).OrderBy(x => x.SalesName));
                // Defaults to "- None -". The customer's sales person, looked up by the
                // selected customer's name, replaces it only when the name matches an active entry.
                // CustomerNumber at this point still holds the value from before this load.
                this.SelectedSalesPersonsCombo = this.AllSalesPersons[0];

                if (utilityPerson != null && utilityPerson.Count > 0)
                {
                    foreach (var person in utilityPerson)
                    {
                        this.AllSalesPersons.Add(person);
                    }
                }

                var custSalesPerson = await this._commonAccessDB.GetSingleSalesName(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                string SelectedSalesPerson = custSalesPerson;

                if (!string.IsNullOrEmpty(SelectedSalesPerson))
                {
                    if (this.AllSalesPersons != null && this.AllSalesPersons.Count > 0)
                    {
                        if (this.AllSalesPersons.Where(x => x.SalesName == SelectedSalesPerson).Any())
                        {
                            this.SelectedSalesPersonsCombo =
                                this.AllSalesPersons.Where(x => x.SalesName == SelectedSalesPerson).FirstOrDefault();
                        }
                    }
                }

                IEnumerable<CustomerEntity> custListEntity = await this._customerDB.GetChildCustomers(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                var custList = new ObservableCollection<CustomerEntity>
                                          (custListEntity);
                // CustomerChildrens is always a fresh list, so children of an earlier customer
                // never carry over. The national-account logic below reads it.
                this.CustomerChildrens = new List<string>();
                if (custList != null && custList.Count > 0)
                {
                    foreach (var child in custList)
                    {
                        this.CustomerChildrens.Add(child.CustomerName);
                    }
                }

                string Country = string.Empty;
                string CountryCode = string.Empty;

                this.DeliveryMethodsCombo = new ObservableCollection<string>();

                var delMethods = new ObservableCollection<string>(await this._customerDB.GetCustomerDeliveryMethods());
                this.DeliveryMethodsCombo.Add("- None -");

                foreach (var dels in delMethods)
                {
                    this.DeliveryMethodsCombo.Add(dels);
                }

                // LoadingForm is raised around this default selection, so any code that reads it
                // during the assignment sees a load in progress.
                this.LoadingForm = true;
                this.SelectedDeliveryMethodsCombo = this.DeliveryMethodsCombo.ElementAt(0);
                this.LoadingForm = false;

                string DeliveryMethod = string.Empty;
                // Parent is reset so that, when no record is found, the national-account logic
                // below does not use the previous customer's parent.
                Parent = string.Empty;

                IEnumerable<CustomerEntity> listEntity = await this._customerDB.GetSingleCustomer(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                ObservableCollection<CustomerEntity> SingleCustomer = new ObservableCollection<CustomerEntity>
                                      (listEntity);
                // When no record comes back, the bound fields keep their previous values, and only
                // the lists and the defaults chosen above change.
                if (SingleCustomer != null && SingleCustomer.Count > 0)
                {
                    this.LoadingForm = true;
                    this.CustomerNumber = SingleCustomer[0].CustomerName;
                    this.Street1Text = SingleCustomer[0].Street1;
                    this.Street2Text = SingleCustomer[0].Street2;
                    this.CityText = SingleCustomer[0].City;

                    // AllProvinces is not loaded by this method. The province is matched against
                    // whatever list the view model already holds, and no match gives null.
                    this.SelectedProvince = this.AllProvinces != null && this.AllProvinces.Count > 0
                        ? this.AllProvinces.Where(x => x.Province == SingleCustomer[0].Province).FirstOrDefault()
                        : null;

                    this.PostalText = SingleCustomer[0].Postal;
                    this.PhoneText = SingleCustomer[0].Phone;
                    this.MobileNumber = SingleCustomer[0].CellPhone;
                    this.FaxText = SingleCustomer[0].Fax;
                    this.EmailText = SingleCustomer[0].Email;
                    this.VATRegText = SingleCustomer[0].VAT;
                    this.CoRegText = SingleCustomer[0].CK;
                    this.SelectedDelMethod = (DelMethodEnum)SingleCustomer[0].DelMethod;
                    this.IsUseCredControl = SingleCustomer[0].IsCreditCtrl;
                    this.NudCreditLimit = SingleCustomer[0].CreditLimit;
                    this.IsChkICreditHold = SingleCustomer[0].IsCreditHold;
                    this.IsChkInActive = SingleCustomer[0].IsInactive;
                    this.LastUpdatedLabel = SingleCustomer[0].Updated.ToString();

                    this.Contact1Text = SingleCustomer[0].Contact;
                    this.Field1 = SingleCustomer[0].Field1;
                    this.Field2 = SingleCustomer[0].Field2;
                    this.Field3 = SingleCustomer[0].Field3;
                    this.Field4 = SingleCustomer[0].Field4;
                    this.Field5 = SingleCustomer[0].Field5;
                    this.Field6 = SingleCustomer[0].Field6;

                    // The tax code selection changes only when the record has a code. An empty
                    // code leaves the earlier selection in place.
                    if (!string.IsNullOrEmpty(SingleCustomer[0].TaxCode))
                    {
                        this.SelectedTaxCodesCombo = this.AllTaxCodes != null && this.AllTaxCodes.Count > 0
                            ? this.AllTaxCodes.Where(x => x.TaxCode == SingleCustomer[0].TaxCode).FirstOrDefault()
                            : null;
                    }

                    this.SinceDate = SingleCustomer[0].Since;
                    this.NotesText = SingleCustomer[0].Notes;

                    this.SelectedPriceListCombo = this.AllPriceList != null && this.AllPriceList.Count > 0
                        ? this.AllPriceList.Where(x => x.Pricelist == SingleCustomer[0].Pricelist).FirstOrDefault()
                        : null;

                    this.NudAPR = SingleCustomer[0].IntRate;
                    this.CustomerName = SingleCustomer[0].CustomerDesc;
                    Country = SingleCustomer[0].Country;
                    this.SelectedTermsCombo = this.AllTerms != null && this.AllTerms.Count > 0
                        ? this.AllTerms.Where(x => x.Term == SingleCustomer[0].Term).FirstOrDefault()
                        : null;

                    // A null Department selects the "- None -" placeholder. A department code with
                    // no active match selects null rather than the placeholder.
                    if (SingleCustomer[0].Department != null)
                    {
                        this.SelectedDepartmentsCombo = this.AllDepartments != null && this.AllDepartments.Count > 0
                            ? this.AllDepartments.Where(x => x.Dept == SingleCustomer[0].Department).FirstOrDefault()
                            : null;
                    }
                    else
                    {
                        this.SelectedDepartmentsCombo =
                            this.AllDepartments != null && this.AllDepartments.Count > 0
                                ? this.AllDepartments[0]
                                : null;
                    }

                    this.SelectedCurrencyCombo = this.AllCurrency != null && this.AllCurrency.Count > 0
                        ? this.AllCurrency.Where(x => x.CurrencyCode == SingleCustomer[0].Currency).FirstOrDefault()
                        : null;

                    this.Field7 = SingleCustomer[0].Field7;
                    this.Field8 = SingleCustomer[0].Field8;
                    this.Field9 = SingleCustomer[0].Field9;
                    this.Field10 = SingleCustomer[0].Field10;
                    this.Field11 = SingleCustomer[0].Field11;
                    this.Field12 = SingleCustomer[0].Field12;

                    this.EmailInvoiceText = SingleCustomer[0].EmailInv;
                    this.EmailStatementsText = SingleCustomer[0].EmailStat;


                    this.SelectedCustCategoriesCombo = this.CustCategories != null && this.CustCategories.Count > 0
                        ? this.CustCategories.Where(x => x.CustCategory == SingleCustomer[0].Category).FirstOrDefault()
                        : null;
                    CountryCode = SingleCustomer[0].CountryCode;
                    // With the tender combo disabled, the account default chosen earlier stays.
                    // Otherwise the record's TenderType is looked up and may yield null.
                    if (this.IsTendorTypeComboEnable)
                    {
                        this.SelectedTenderTypesCombo = this.TenderTypes != null && this.TenderTypes.Count > 0
                            ? this.TenderTypes.Where(x => x.Name == SingleCustomer[0].TenderType).FirstOrDefault()
                            : null;
                    }

                    this.NudCreditLimitOverride = SingleCustomer[0].CreditLimitOverride;
                    // A missing expiry date becomes the type's default value instead of null.
                    this.LimitOverrideExpiryDate = SingleCustomer[0].CreditLimitExpiryDate.GetValueOrDefault();

                    // Only the check matching the stored mode is set true, and the other two keep
                    // their previous values. An unlisted mode sets none of them.
                    switch ((mEnums.PL_ARPartialBackorders)SingleCustomer[0].PartialBackorders)
                    {
                        case mEnums.PL_ARPartialBackorders.PL_ARBackOrdersAllow:
                            this.IsChkBackordersAllow = true;
                            break;
                        case mEnums.PL_ARPartialBackorders.PL_ARBackOrdersWarn:
                            this.IsChkBackordersWarning = true;
                            break;
                        case mEnums.PL_ARPartialBackorders.PL_ARBackOrdersCancel:
                            this._isChkBackordersCancel = true;
                            break;
                    }

                    this.IsChkWithhold = SingleCustomer[0].IsWithholdTax;

                    if (!string.IsNullOrEmpty(SingleCustomer[0].WithholdTaxCode))
                    {
                        this.SelectedWTTaxCodesCombo = this.AllTaxCodes != null && this.AllTaxCodes.Count > 0
                            ? this.AllTaxCodes.Where(x => x.TaxCode == SingleCustomer[0].WithholdTaxCode)
                                .FirstOrDefault()
                            : null;
                    }

                    // An empty invoice form name selects "- None -" at index 0. A name with no
                    // match in the invoice list selects null.
                    if (!string.IsNullOrEmpty(SingleCustomer[0].INVFormDocName))
                    {
                        this.SelectedInvDocFormCombo = this.InvDocFormCombo != null && this.InvDocFormCombo.Count > 0
                        ? this.InvDocFormCombo.Where(x => x.Name == SingleCustomer[0].INVFormDocName).FirstOrDefault()
                        : null;
                    }
                    else
                    {
                        this.SelectedInvDocFormCombo =
                            this.InvDocFormCombo != null && this.InvDocFormCombo.Count > 0
                                ? this.InvDocFormCombo[0]
                                : null;
                    }

                    if (!string.IsNullOrEmpty(SingleCustomer[0].ORDFormDocName))
                    {
                        this.SelectedOrdDocFormCombo = this.OrdDocFormCombo != null && this.OrdDocFormCombo.Count > 0
                        ? this.OrdDocFormCombo.Where(x => x.Name == SingleCustomer[0].ORDFormDocName).FirstOrDefault()
                        : null;
                    }
                    else
                    {
                        this.SelectedOrdDocFormCombo =
                            this.OrdDocFormCombo != null && this.OrdDocFormCombo.Count > 0
                                ? this.OrdDocFormCombo[0]
                                : null;
                    }

                    // A matrix customer gets the matrix check and the matching matrix. Any other
                    // customer gets the fixed check, its TradeDiscPerc, and the matrix named
                    // "DEFAULT" when one is active.
                    if (SingleCustomer[0].IsMatrixType == true)
                    {
                        this.IsMatrixTypeChk = SingleCustomer[0].IsMatrixType;
                        this.SelectedTradeDiscountMatrixCombo =
                            this.AllTradeDiscountMatrix != null && this.AllTradeDiscountMatrix.Count > 0
                                ? this.AllTradeDiscountMatrix.Where(x => x.MatrixType == SingleCustomer[0].MatrixType)
                                    .FirstOrDefault()
                                : null;
                    }
                    else
                    {
                        this.IsFixedChecked = !SingleCustomer[0].IsMatrixType;
                        this.TradeDiscPerc = SingleCustomer[0].TradeDiscPerc;
                        this.SelectedTradeDiscountMatrixCombo =
                        this.AllTradeDiscountMatrix.Where(x => x.MatrixType == "DEFAULT").FirstOrDefault();
                    }

                    // Contract pricing follows the same rule: a stored name is looked up, and an
                    // empty one selects "- None -".
                    if (!string.IsNullOrEmpty(SingleCustomer[0].ValueBased))
                    {
                        this.SelectedContractPricingCombo = this.AllValueBasedData != null && this.AllValueBasedData.Count > 0
                               ? this.AllValueBasedData.Where(x => x.ValueBased == SingleCustomer[0].ValueBased).FirstOrDefault()
                               : null;
                    }
                    else
                    {
                        this.SelectedContractPricingCombo =
                            this.AllValueBasedData != null && this.AllValueBasedData.Count > 0
                                ? this.AllValueBasedData[0]
                                : null;

                    }

                    this.IsInvWorkflowNewChecked = SingleCustomer[0].IsInvWorkflowNew;
                    this.IsInvWorkflowDAChecked = SingleCustomer[0].IsInvWorkflowDA;
                    this.IsInvWorkflowSOChecked = SingleCustomer[0].IsInvWorkflowSO;

                    this.WebSiteText = SingleCustomer[0].Website;
                    this.RSTTerminalSyncText = SingleCustomer[0].RSTTerminalSync;
                    this.EmailOQText = SingleCustomer[0].EmailOso;

                    if (!string.IsNullOrEmpty(SingleCustomer[0].Contact2))
                    {
                        this.Contact2Text = SingleCustomer[0].Contact2;
                    }
                    else
                    {
                        this.Contact2Text = string.Empty;
                    }

                    this.EmailOQText = SingleCustomer[0].EmailOso;

                    if (!string.IsNullOrEmpty(SingleCustomer[0].Suburb))
                    {
                        this.SuburbText = SingleCustomer[0].Suburb;
                    }
                    else
                    {
                        this.SuburbText = string.Empty;
                    }

                    // The website command is only disabled here, never re-enabled.
                    if (string.IsNullOrEmpty(this.WebSiteText))
                    {
                        this.IsWebSiteCmdEnable = false;
                    }

                    // The label is built from ParentCust even when it is empty. In that case the
                    // Parent check below replaces it or hides the national account.
                    this.NationalAccountLabel = string.Format("National Account: {0}", SingleCustomer[0].ParentCust);
                    Parent = SingleCustomer[0].ParentCust;
                    if (this.NAPrintMethods != null && this.NAPrintMethods.Count > 0)
                    {
                        // NAPrintMethod is used as a zero-based index into NAPrintMethods. An
                        // index past the end throws into the outer catch.
                        this.NAPrintMethod = this.NAPrintMethods.ElementAt(SingleCustomer[0].NAPrintMethod);
                    }

                    // A stored delivery method code is applied after this block ends, checked
                    // against the combo contents.
                    if (!string.IsNullOrEmpty(SingleCustomer[0].DelMethodCode))
                    {
                        DeliveryMethod = SingleCustomer[0].DelMethodCode;
                    }
                    else
                    {
                        this.SelectedDeliveryMethodsCombo = this.DeliveryMethodsCombo.ElementAt(0);
                    }

                    this.Field13 = SingleCustomer[0].Field13;
                    this.Field14 = SingleCustomer[0].Field14;
                    this.Field15 = SingleCustomer[0].Field15;
                    this.Field16 = SingleCustomer[0].Field16;
                    this.Field17 = SingleCustomer[0].Field17;
                    this.Field18 = SingleCustomer[0].Field18;

                    this.Facebook = SingleCustomer[0].FaceBook;
                    this.LinkedIn = SingleCustomer[0].LinkedIn;

                    this.LoadingForm = false;
                }

                if (!string.IsNullOrEmpty(DeliveryMethod))
                {
                    // The stored code is selected only when the combo contains it. Otherwise "-
                    // None -" at index 0 is selected.
                    this.SelectedDeliveryMethodsCombo = this.DeliveryMethodsCombo.Contains(DeliveryMethod) ? DeliveryMethod : this.DeliveryMethodsCombo.ElementAt(0);
                }

                // A customer with a parent hides the linked-customer tab. Without a parent, the
                // tab shows; the label reads "National Account: None" when there are no children,
                // and the national account is hidden when children exist.
                if (string.IsNullOrEmpty(Parent))
                {
                    if (this.CustomerChildrens == null || this.CustomerChildrens.Count <= 0)
                    {
                        this.NationalAccountLabel = "National Account: None";
                    }
                    else
                    {
                        this.IsNationalAccountVisible = false;
                    }

                    this.IsLinkedCustomerTabVisible = true;
                }
                else
                {
                    this.IsLinkedCustomerTabVisible = false;
                }

                try
                {
                    // When only the country name is stored, it is matched against CountryName of
                    // the loaded countries. If nothing matches, FirstOrDefault gives null and the
                    // exception is caught, so CountryCode stays empty and no country is selected.
                    if (string.IsNullOrEmpty(CountryCode) && !string.IsNullOrEmpty(Country))
                    {
                        CountryCode = this.AllCountries != null && this.AllCountries.Count > 0 ? this.AllCountries.Where(x => x.CountryName == Country).FirstOrDefault().CountryCode : string.Empty;
                    }
                }
                catch { CountryCode = string.Empty; }

                // A country is selected only when a code is known. If the code is missing from
                // AllCountries, FirstOrDefault gives null, the DisplayName access throws into the
                // outer catch, and the later loads are skipped.
                if (!string.IsNullOrEmpty(CountryCode))
                {
                    if (this.AllCountries != null && this.AllCountries.Count > 0)
                    {
                        if (this.AllCountries.Where(x => x.DisplayName == this.AllCountries.Where(a => a.CountryCode == CountryCode).FirstOrDefault().DisplayName).Any())
                        {
                            this.LoadingForm = true;
                            this.SelectedCountryCombo =
                                this.AllCountries.Where(a => a.CountryCode == CountryCode).FirstOrDefault();
                            this.LoadingForm = false;
                        }
                    }
                }

                string encCusTransNumber = this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty;

                // A transaction count above zero marks the customer as used and disables the
                // currency combo. The combo is never re-enabled here, so a count of zero leaves
                // its earlier state.
                int custTransCnt = await this._customerDB.GetCustTransationID(encCusTransNumber);
                if (custTransCnt > 0)
                {
                    this.IsCurrencyComboEnable = false;
                    this.Used = true;
                }
                else
                {
                    this.Used = false;
                }

                var delLocEntity = await this._customersDelLocImportExportDB.GetCustomerDelLocData();
                // All delivery locations are fetched, then only those whose CustomerName equals
                // the selected customer's are kept.
                this.AllShippingLocations = new ObservableCollection<CustomerLocEntity>(delLocEntity.Where(x => x.CustomerName == (this.SelectedCustomerEntity != null ? SelectedCustomerEntity.CustomerName : string.Empty)));
                if (this.AllShippingLocations != null && this.AllShippingLocations.Count > 0)
                {
                    foreach (var shippings in this.AllShippingLocations)
                    {
                        shippings.Postal = shippings.Postal == null ? string.Empty : shippings.Postal;
                        shippings.DelMethodCode = shippings.DelMethodCode == null ? string.Empty : shippings.DelMethodCode;
                        // Null text fields become empty strings. A missing distance becomes 1, and
                        // a present one is rounded to two places, so 3.14159 becomes 3.14.
                        shippings.Distance = !shippings.Distance.HasValue
                            ? 1
                            : Math.Round(shippings.Distance.Value, 2);
                        shippings.DelRouteCode = shippings.DelRouteCode == null ? string.Empty : shippings.DelRouteCode;
                    }
                }

                this.IsChkForTargetPanel = false;

                var custTargetEntity = await this._budgetsTargetsDB.GetAllCustomerTargets();
                // All customer targets are fetched and filtered by name. Only the first match
                // fills the twelve budget periods.
                this.CustTargetsEntities = new ObservableCollection<CustomersTEntity>(custTargetEntity.Where(x => x.CustName == (this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty)));

                if (this.CustTargetsEntities != null && this.CustTargetsEntities.Count > 0)
                {
                    this.LoadingForm = true;
                    this.Budget1 = this.CustTargetsEntities[0].Period1;
                    this.Budget2 = this.CustTargetsEntities[0].Period2;
                    this.Budget3 = this.CustTargetsEntities[0].Period3;
                    this.Budget4 = this.CustTargetsEntities[0].Period4;
                    this.Budget5 = this.CustTargetsEntities[0].Period5;
                    this.Budget6 = this.CustTargetsEntities[0].Period6;
                    this.Budget7 = this.CustTargetsEntities[0].Period7;
                    this.Budget8 = this.CustTargetsEntities[0].Period8;
                    this.Budget9 = this.CustTargetsEntities[0].Period9;
                    this.Budget10 = this.CustTargetsEntities[0].Period10;
                    this.Budget11 = this.CustTargetsEntities[0].Period11;
                    this.Budget12 = this.CustTargetsEntities[0].Period12;
                    // The target panel check is set when any period is non-zero. For example, only
                    // Period7 = 500.00 is enough, while twelve zeros leave it unchecked.
                    if (this.Budget1 != 0.00M || this.Budget2 != 0.00M || this.Budget3 != 0.00M || this.Budget4 != 0.00M || this.Budget5 != 0.00M || this.Budget6 != 0.00M
                        || this.Budget7 != 0.00M || this.Budget8 != 0.00M || this.Budget9 != 0.00M || this.Budget10 != 0.00M || this.Budget11 != 0.00M || this.Budget12 != 0.00M)
                    {
                        this.IsChkForTargetPanel = true;
                    }
                    this.LoadingForm = false;
                }
                else
                {
                    this.IsChkForTargetPanel = false;
                }

                var exempt = await this._commonAccessDB.GetTaxName(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                // Tax exemptions and withholding tax exemptions for the customer are loaded into
                // separate string lists.
                this.Exempt = new ObservableCollection<string>(exempt);

                var withholdExempt = await this._commonAccessDB.GetTaxNameWT(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.WTExempt = new ObservableCollection<string>(withholdExempt);

                string loc1 = string.Empty;

                // The profit center path starts with Level1 and adds each non-empty deeper level
                // after a backslash. For example, levels "A", "B", empty, "D" give "A\B\D". With
                // no center, CenterID is null and the path is empty.
                CustomerCenterEntity custCenter = new CustomerCenterEntity();
                custCenter = await this._customerDB.GetCustomeCenters(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);

                if (custCenter != null)
                {
                    this.CenterID = custCenter.CenterID;

                    loc1 = custCenter.Level1;

                    if (!string.IsNullOrEmpty(custCenter.Level2))
                    {
                        loc1 = loc1 + "\\" + custCenter.Level2;
                    }

                    if (!string.IsNullOrEmpty(custCenter.Level3))
                    {
                        loc1 = loc1 + "\\" + custCenter.Level3;
                    }

                    if (!string.IsNullOrEmpty(custCenter.Level4))
                    {
                        loc1 = loc1 + "\\" + custCenter.Level4;
                    }

                    if (!string.IsNullOrEmpty(custCenter.Level5))
                    {
                        loc1 = loc1 + "\\" + custCenter.Level5;
                    }

                    this.ProfitCenters = loc1;
                }
                else
                {
                    this.CenterID = null;
                    this.ProfitCenters = string.Empty;
                }

                // GetTrendsTabData is called without awaiting it. It runs after the profit centers
                // are set and before the contacts load.
                this.GetTrendsTabData();

                var custContactEntity = await this._browserARDB.GetCustomerContacts(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.AllCustomerContacts = new ObservableCollection<CustomerContactsEntity>(custContactEntity);

                var itemsListEntity = await this._browserARDB.GetCustomerItems(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.CustomerItemsEntities = new ObservableCollection<InvCustomerEntity>(itemsListEntity);

                // This call takes CustomerNumber, which now holds the loaded record's
                // CustomerName, or the earlier value when no record was found.
                this.LoadCustomerEnquiryDayAndTimeInformation(this.CustomerNumber);

                // SalesHistoryEntityDB and SalesHistoryEntityCopy are each filled from their own
                // GetCustomerHistory call, so they are separate collection instances.
                this.SalesHistoryEntityDB = new ObservableCollection<CustomerInvoice>();
                var custListingEntity = await this._browserARDB.GetCustomerHistory(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.SalesHistoryEntityDB = new ObservableCollection<CustomerInvoice>(custListingEntity);

                this.SalesHistoryEntityCopy = new ObservableCollection<CustomerInvoice>();
                var custListEntity1 = await this._browserARDB.GetCustomerHistory(this.SelectedCustomerEntity != null ? this.SelectedCustomerEntity.CustomerName : string.Empty);
                this.SalesHistoryEntityCopy = new ObservableCollection<CustomerInvoice>(custListEntity1);

                this.IsHistoryTabVisible = true;
                // The history tab is shown unless history is switched off in SystemVariables.
                if (!SystemVariables.PL_HistoryOn)
                {
                    this.IsHistoryTabVisible = false;
                }
            }
            catch (Exception ex)
            {
                // Any exception from the steps above ends the load at that point. Properties set
                // before the failure keep their new values.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}
