/*
 * Gathers everything the customer edit screen holds into a single CustomerDetailEntity and hands
 * it to _customerDB.SaveAddEditCustomerDetails in one awaited call. Plain properties are copied
 * first, with "- None -" picks and missing combo selections turned into null or empty strings.
 * Child lists follow: tax exemptions, shipping locations, budget targets, attachments, stock items
 * and sales history. Each row of SalesHistoryEntityCopy becomes an invoice document, a customer
 * transaction and a transaction detail row, with due and discount dates worked out from the
 * selected payment term. Any exception, including a missing payment term, ends in an error dialog
 * and a false result, with nothing handed to the save call.
 */
using DevExpress.Mvvm;
using Palladium.DataAccess;
using System;
using System.Linq;
using System.Windows.Controls;
using GalaSoft.MvvmLight.CommandWpf;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Common;
using System.Threading.Tasks;
using DevExpress.Xpo;
using DevExpress.Data.Filtering;
using System.Collections.ObjectModel;
using Microsoft.Win32;
using System.Windows;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Editors;
using Palladium.Entities;
using System.Collections.Generic;
using System.Windows.Documents;
using System.IO;
using MimeKit;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        /// <summary>
        /// Returns true only when SaveAddEditCustomerDetails completes; every exception is caught
        /// below, shown in a dialog and turned into false, so callers check the result rather than
        /// catching.
        /// </summary>
        public async Task<bool> SaveCustomerDetailAsync()
        {
            try
            {
                // One entity carries the whole save: header fields, child lists and history rows
                // are all attached to it before the single data-layer call at the end.
                var CustomerDetailEntity = new CustomerDetailEntity();

                // The entity's CustomerName key is filled from CustomerNumber, while the view
                // model's CustomerName goes to Description further down; the same CustomerNumber
                // also keys every child row built below.
                CustomerDetailEntity.CustomerName = CustomerNumber;
                CustomerDetailEntity.IsExcludeFromCommission = IsExcludeFromCommission;
                CustomerDetailEntity.Street1 = Street1Text;
                CustomerDetailEntity.Street2 = Street2Text;
                CustomerDetailEntity.City = CityText;
                // A province with no selection is stored as an empty string, not null; the tax
                // code just below takes the opposite choice and stores null.
                CustomerDetailEntity.Province = SelectedProvince != null ? SelectedProvince.Province : string.Empty;
                CustomerDetailEntity.Postal = PostalText;
                CustomerDetailEntity.Phone = PhoneText;
                CustomerDetailEntity.CellPhone = MobileNumber;
                CustomerDetailEntity.Fax = FaxText;
                CustomerDetailEntity.Email = EmailText;
                CustomerDetailEntity.VAT = VATRegText;
                CustomerDetailEntity.CK = CoRegText;
                // SelectedDelMethod is an enum stored as its integer value.
                CustomerDetailEntity.DelMethod = (int)SelectedDelMethod;
                CustomerDetailEntity.IsCreditCtrl = IsUseCredControl;
                CustomerDetailEntity.CreditLimit = NudCreditLimit;
                CustomerDetailEntity.IsCreditHold = IsChkICreditHold;
                CustomerDetailEntity.IsInactive = IsChkInActive;
                CustomerDetailEntity.Contact = Contact1Text;

                CustomerDetailEntity.Field1 = Field1;
                CustomerDetailEntity.Field2 = Field2;
                CustomerDetailEntity.Field3 = Field3;
                CustomerDetailEntity.Field4 = Field4;
                CustomerDetailEntity.Field5 = Field5;
                CustomerDetailEntity.Field6 = Field6;
                // With no tax code selected the column is written as null; the inner null test
                // never sees a null, so the empty-string fallback there is not reached.
                if (SelectedTaxCodesCombo == null)
                    CustomerDetailEntity.TaxCode = null;
                else
                    CustomerDetailEntity.TaxCode = SelectedTaxCodesCombo != null ? SelectedTaxCodesCombo.TaxCode : string.Empty;
                CustomerDetailEntity.Since = SinceDate;
                CustomerDetailEntity.Notes = NotesText;
                // Price list, country and the other combo-backed fields fall back to an empty
                // string when nothing is picked.
                CustomerDetailEntity.Pricelist = SelectedPriceListCombo != null ? SelectedPriceListCombo.Pricelist : string.Empty;
                CustomerDetailEntity.IntRate = NudAPR;
                CustomerDetailEntity.Description = CustomerName;
                CustomerDetailEntity.Country = SelectedCountryCombo != null ? SelectedCountryCombo.CountryName : string.Empty;
                CustomerDetailEntity.Term = SelectedTermsCombo.Term;

                // Department is null whenever the department feature is switched off, even if a
                // department is still selected on screen.
                if (SelectedDepartmentsCombo == null || !SystemVariables.PL_DepartmentsEnabled)
                {
                    CustomerDetailEntity.Department = null;
                }
                else if (SelectedDepartmentsCombo != null)
                {
                    CustomerDetailEntity.Department = SelectedDepartmentsCombo.Dept;
                }

                // With multicurrency off, every customer gets the home currency code regardless of
                // the currency combo; with it on, a missing selection gives an empty string.
                if (!SystemVariables.PL_MulticurrencyEnabled)
                    CustomerDetailEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                else
                    CustomerDetailEntity.Currency = SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty;

                CustomerDetailEntity.Field7 = Field7;
                CustomerDetailEntity.Field8 = Field8;
                CustomerDetailEntity.Field9 = Field9;
                CustomerDetailEntity.Field10 = Field10;
                CustomerDetailEntity.Field11 = Field11;
                CustomerDetailEntity.Field12 = Field12;
                CustomerDetailEntity.Field13 = Field13;
                CustomerDetailEntity.Field14 = Field14;
                CustomerDetailEntity.Field15 = Field15;
                CustomerDetailEntity.Field16 = Field16;
                CustomerDetailEntity.Field17 = Field17;
                CustomerDetailEntity.Field18 = Field18;

                CustomerDetailEntity.Facebook = Facebook;
                CustomerDetailEntity.LinkedIn = LinkedIn;

                CustomerDetailEntity.EmailInv = EmailInvoiceText;
                CustomerDetailEntity.EmailStat = EmailStatementsText;
                CustomerDetailEntity.Category = SelectedCustCategoriesCombo != null ? SelectedCustCategoriesCombo.CustCategory : string.Empty;
                // Unlike the country name above, a missing country selection leaves CountryCode
                // null.
                CustomerDetailEntity.CountryCode = SelectedCountryCombo != null ? SelectedCountryCombo.CountryCode : null;
                CustomerDetailEntity.TenderType = SelectedTenderTypesCombo != null ? SelectedTenderTypesCombo.Name : string.Empty;

                CustomerDetailEntity.CreditLimitOverride = NudCreditLimitOverride;
                CustomerDetailEntity.CreditLimitExpiryDate = LimitOverrideExpiryDate;

                //Backorders checkboxes :
                if (IsChkBackordersAllow)
                    CustomerDetailEntity.PartialBackorders = (int)mEntEnums.PL_BackOrders.AllowBackOrders;
                else if (IsChkBackordersWarning)
                    CustomerDetailEntity.PartialBackorders = (int)mEntEnums.PL_BackOrders.WarnOnBackOrders;
                else if (IsChkBackordersCancel)
                    CustomerDetailEntity.PartialBackorders = (int)mEntEnums.PL_BackOrders.CancelBackOrders;

                //Tax tabpage controls :
                CustomerDetailEntity.IsWithholdTax = IsChkWithhold;
                // No withholding tax selection gives null, matching the plain tax code handling
                // above.
                if (SelectedWTTaxCodesCombo == null)
                    CustomerDetailEntity.WithholdTaxCode = null;
                else
                    CustomerDetailEntity.WithholdTaxCode = SelectedWTTaxCodesCombo != null ? SelectedWTTaxCodesCombo.TaxCode : null;

                // A form name containing "- None -" is the empty choice in the combo and is saved
                // as null, the same as having no selection at all.
                CustomerDetailEntity.INVFormDocName = SelectedInvDocFormCombo != null ? (SelectedInvDocFormCombo.Name.Contains("- None -") ? null : SelectedInvDocFormCombo.Name) : null;
                CustomerDetailEntity.ORDFormDocName = SelectedOrdDocFormCombo != null ? (SelectedOrdDocFormCombo.Name.Contains("- None -") ? null : SelectedOrdDocFormCombo.Name): null;
                CustomerDetailEntity.IsMatrixType = IsMatrixTypeChk;
                // Matrix and flat trade discounts exclude each other: a matrix customer gets a
                // zero flat percentage, while a non-matrix customer keeps TradeDiscPerc and is
                // tied to the "DEFAULT" matrix.
                if (IsMatrixTypeChk)
                {
                    CustomerDetailEntity.TradeDiscPerc = 0;
                    CustomerDetailEntity.MatrixType = SelectedTradeDiscountMatrixCombo != null ? SelectedTradeDiscountMatrixCombo.MatrixType : null;
                }
                else
                {
                    CustomerDetailEntity.TradeDiscPerc = TradeDiscPerc;
                    CustomerDetailEntity.MatrixType = "DEFAULT";
                }

                // The contract pricing combo also offers a "- None -" entry, which is saved as
                // null.
                CustomerDetailEntity.ValueBased = SelectedContractPricingCombo != null ? (SelectedContractPricingCombo.ValueBased.Contains("- None -")? null: SelectedContractPricingCombo.ValueBased) : null;
                CustomerDetailEntity.IsInvWorkflowNew = IsInvWorkflowNewChecked;
                CustomerDetailEntity.IsInvWorkflowDA = IsInvWorkflowDAChecked;
                CustomerDetailEntity.IsInvWorkflowSO = IsInvWorkflowSOChecked;
                CustomerDetailEntity.Website = WebSiteText;
                CustomerDetailEntity.RSTTerminalSync = RSTTerminalSyncText;
                CustomerDetailEntity.Contact2 = Contact2Text;
                CustomerDetailEntity.Suburb = SuburbText;
                CustomerDetailEntity.EmailOso = EmailOQText;

                // OldName comes from the customer record that was selected when editing began, or
                // an empty string when none is selected.
                CustomerDetailEntity.OldName = SelectedCustomerEntity != null ? SelectedCustomerEntity.CustomerName : string.Empty;
                CustomerDetailEntity.NAPrintMethod = (int)NAPrintMethod;
                // SelectedDeliveryMethodsCombo is a plain string here, so the "- None -" test runs
                // on the selected text itself.
                CustomerDetailEntity.DelMethodCode = SelectedDeliveryMethodsCombo != null ? (SelectedDeliveryMethodsCombo.Contains("- None -") ? null : SelectedDeliveryMethodsCombo): null;
                CustomerDetailEntity.ParentCust = SelectedCustomerEntity != null ? SelectedCustomerEntity.CustomerName : string.Empty;
                CustomerDetailEntity.ParentCust = CustomerNumber;
                // Child customers are flattened into one comma-separated string, for example the
                // entries A1 and B2 give "A1,B2"; a null or empty list gives an empty string.
                CustomerDetailEntity.CustomerChildrens = CustomerChildrens != null && CustomerChildrens.Count > 0 ? string.Join(",", CustomerChildrens.ToArray()) : string.Empty;

                #region set CustomerEx :
                // Each exempt tax name becomes one row keyed by CustomerNumber; when the list is
                // null or empty, CustomerExList is not assigned here.
                if (Exempt != null && Exempt.Count > 0)
                {
                    CustomerDetailEntity.CustomerExList = new List<CustomerExCustomEntity>();
                    foreach (string x in Exempt)
                    {
                        CustomerExCustomEntity oCustomerExEntity = new CustomerExCustomEntity();
                        oCustomerExEntity.CustName = CustomerNumber;
                        oCustomerExEntity.TaxName = x;
                        CustomerDetailEntity.CustomerExList.Add(oCustomerExEntity);
                    }
                }

                // Withholding-tax exemptions follow the same pattern into their own list,
                // CustomerExWTList.
                if (WTExempt != null && WTExempt.Count > 0)
                {
                    CustomerDetailEntity.CustomerExWTList = new List<CustomerExCustomEntity>();
                    foreach (string x in WTExempt)
                    {
                        CustomerExCustomEntity oCustomerExEntity = new CustomerExCustomEntity();
                        oCustomerExEntity.CustName = CustomerNumber;
                        oCustomerExEntity.TaxName = x;
                        CustomerDetailEntity.CustomerExWTList.Add(oCustomerExEntity);
                    }
                }
                #endregion

                // Both a missing selection and the "- None -" entry save an empty salesperson
                // name.
                CustomerDetailEntity.SalesName = SelectedSalesPersonsCombo != null && SelectedSalesPersonsCombo.SalesName != "- None -" ? SelectedSalesPersonsCombo.SalesName : string.Empty;
                //Add Profit Center info
                if (!string.IsNullOrEmpty(ProfitCenters))
                {
                    CustomerDetailEntity.CenterID = CenterID;
                    CustomerDetailEntity.ProfitCenters = ProfitCenters;
                }

                #region set New AddressEntity :
                // Shipping locations are copied into new entities keyed by CustomerNumber, so the
                // rows shown on screen are not handed to the data layer themselves.
                if (AllShippingLocations != null && AllShippingLocations.Count > 0)
                {
                    CustomerDetailEntity.CustomerLocList = new List<CustomerLocEntity>();
                    foreach (CustomerLocEntity CustomerLocEntity in AllShippingLocations)
                    {
                        CustomerLocEntity oCustomerLocEntity = new CustomerLocEntity();
                        oCustomerLocEntity.CustomerName = CustomerNumber;
                        oCustomerLocEntity.LocationName = CustomerLocEntity.LocationName;
                        oCustomerLocEntity.Street1 = CustomerLocEntity.Street1;
                        oCustomerLocEntity.Street2 = CustomerLocEntity.Street2;
                        oCustomerLocEntity.City = CustomerLocEntity.City;
                        oCustomerLocEntity.Province = CustomerLocEntity.Province;
                        oCustomerLocEntity.Postal = CustomerLocEntity.Postal;
                        oCustomerLocEntity.Country = CustomerLocEntity.Country;
                        // Empty route, method and salesperson codes are stored as null; a negative
                        // distance such as -5 is stored as 0.
                        oCustomerLocEntity.DelRouteCode = string.IsNullOrEmpty(CustomerLocEntity.DelRouteCode) ? null : CustomerLocEntity.DelRouteCode;
                        oCustomerLocEntity.DelMethodCode = string.IsNullOrEmpty(CustomerLocEntity.DelMethodCode) ? null : CustomerLocEntity.DelMethodCode;
                        oCustomerLocEntity.Distance = CustomerLocEntity.Distance <= 0 ? 0: CustomerLocEntity.Distance;
                        oCustomerLocEntity.SalesName = string.IsNullOrEmpty(CustomerLocEntity.SalesName) ? null : CustomerLocEntity.SalesName;
                        // A non-empty country code is looked up in AllCountries and the matching
                        // entry's code is stored; an empty code is stored as null.
                        oCustomerLocEntity.CountryCode = string.IsNullOrEmpty(CustomerLocEntity.CountryCode) ? null : AllCountries.Where(x => x.CountryCode == CustomerLocEntity.CountryCode).FirstOrDefault().CountryCode;
                        // A missing location number is stored as an empty string rather than null.
                        oCustomerLocEntity.Number = string.IsNullOrEmpty(CustomerLocEntity.Number) ? string.Empty : CustomerLocEntity.Number;
                        CustomerDetailEntity.CustomerLocList.Add(oCustomerLocEntity);
                    }
                }
                #endregion

                #region Budget data :
                // Budget targets are sent only when the target panel checkbox is on, as a single
                // row holding twelve period values from Budget1 to Budget12.
                if (IsChkForTargetPanel)
                {
                    CustomersTEntity CustomersTEntity = new CustomersTEntity();
                    CustomerDetailEntity.CustomersTList = new List<CustomersTEntity>();
                    CustomersTEntity.CustName = CustomerNumber;
                    CustomersTEntity.Period1 = Budget1;
                    CustomersTEntity.Period2 = Budget2;
                    CustomersTEntity.Period3 = Budget3;
                    CustomersTEntity.Period4 = Budget4;
                    CustomersTEntity.Period5 = Budget5;
                    CustomersTEntity.Period6 = Budget6;
                    CustomersTEntity.Period7 = Budget7;
                    CustomersTEntity.Period8 = Budget8;
                    CustomersTEntity.Period9 = Budget9;
                    CustomersTEntity.Period10 = Budget10;
                    CustomersTEntity.Period11 = Budget11;
                    CustomersTEntity.Period12 = Budget12;
                    CustomerDetailEntity.CustomersTList.Add(CustomersTEntity);
                }
                #endregion

                #region Customer File attachment

                // Unlike the locations, the attachment entities are added as they are, and
                // VendName is written onto the objects in FilesList itself, so the view model's
                // own list carries the customer number afterward.
                if (FilesList != null && FilesList.Count > 0)
                {
                    CustomerDetailEntity.FilesList = new List<CustomSalesPersonFEntity>();
                    foreach (CustomSalesPersonFEntity oCustomFileEntity in FilesList)
                    {
                        oCustomFileEntity.VendName = CustomerNumber;
                        CustomerDetailEntity.FilesList.Add(oCustomFileEntity);
                    }
                }

                #endregion

                #region History Transactions and Double Entry Journals :
                // PL_HistoryOn is passed along with the history rows built below.
                CustomerDetailEntity.PL_HistoryOn = SystemVariables.PL_HistoryOn;
                // Starts at 1 and is shared by this loop and the sales history loop further down;
                // each foreign-currency row with a non-zero Amount overwrites it, and every other
                // row reuses whatever value it holds at that point.
                decimal oSalesHistoryExchangeRate = 1;
                // InvoiceDocList is always a new list, even when there are no history rows.
                CustomerDetailEntity.InvoiceDocList = new List<InvoiceDocEntity>();
                // Each entry of SalesHistoryEntityCopy yields three records in step: an invoice
                // document, a customer transaction and a transaction detail row, all dated by the
                // entry's InvoiceDate.
                foreach (var x in SalesHistoryEntityCopy)
                {
                    var InvoiceDocEntity = new InvoiceDocEntity();

                    InvoiceDocEntity.InvDocID = x.InvoiceDocNumber;
                    InvoiceDocEntity.InvTrackID = null;
                    InvoiceDocEntity.JourID = null;
                    // SystemDate records the day of the save, while the journal and required dates
                    // carry the historic invoice date.
                    InvoiceDocEntity.SystemDate = DateTime.Today;
                    InvoiceDocEntity.JournalDate = x.InvoiceDate;
                    InvoiceDocEntity.Required = x.InvoiceDate;
                    InvoiceDocEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    InvoiceDocEntity.CustName = CustomerNumber;
                    InvoiceDocEntity.SoldTo = string.Empty;
                    InvoiceDocEntity.ShipTo = string.Empty;
                    InvoiceDocEntity.Reference = string.Empty;
                    InvoiceDocEntity.SubTotal = x.Amount;
                    // History invoices carry no VAT, so SubTotal and Total are both the entry's
                    // Amount.
                    InvoiceDocEntity.VAT = 0;
                    InvoiceDocEntity.Total = x.Amount;
                    InvoiceDocEntity.FromSO = false;
                    InvoiceDocEntity.OrdDocID = null;
                    InvoiceDocEntity.HistoryTrans = true;
                    InvoiceDocEntity.Notes = "History Transaction";
                    InvoiceDocEntity.Printed = true;
                    InvoiceDocEntity.Emailed = true;
                    InvoiceDocEntity.PaidBy = 0;
                    InvoiceDocEntity.Account = null;
                    InvoiceDocEntity.SalesName = null;
                    InvoiceDocEntity.AddInfo = string.Empty;


                    // The home-currency test ignores case, so "usd" matches "USD"; when no
                    // currency is selected the test fails and the row takes the foreign branch.
                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        InvoiceDocEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        InvoiceDocEntity.IsForeign = false;
                        InvoiceDocEntity.SubTotalF = 0;
                        InvoiceDocEntity.VATF = 0;
                        InvoiceDocEntity.TotalF = 0;
                        InvoiceDocEntity.Exchange = 1;
                    }
                    else
                    {
                        // Rate equals home amount over foreign amount, rounded to six decimals; an
                        // Amount of 1000 against an AmountF of 750 gives 1.333333.
                        if (x.Amount != 0)
                            oSalesHistoryExchangeRate = Math.Round((x.Amount / x.AmountF), 6);

                        InvoiceDocEntity.Currency = SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty;
                        InvoiceDocEntity.IsForeign = true;
                        InvoiceDocEntity.SubTotalF = x.AmountF;
                        InvoiceDocEntity.VATF = 0;
                        InvoiceDocEntity.TotalF = x.AmountF;
                        InvoiceDocEntity.Exchange = oSalesHistoryExchangeRate;
                    }

                    // Dept is set only when departments are enabled and one is selected; otherwise
                    // it is left unassigned.
                    InvoiceDocEntity.Term = SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty;
                    if (SelectedDepartmentsCombo != null && SystemVariables.PL_DepartmentsEnabled && SelectedDepartmentsCombo != null)
                        InvoiceDocEntity.Dept = SelectedDepartmentsCombo.Dept;

                    // The twelve text fields are blanked, while Field13 and Field14 below take the
                    // invoice date.
                    InvoiceDocEntity.Field1 = string.Empty;
                    InvoiceDocEntity.Field2 = string.Empty;
                    InvoiceDocEntity.Field3 = string.Empty;
                    InvoiceDocEntity.Field4 = string.Empty;
                    InvoiceDocEntity.Field5 = string.Empty;
                    InvoiceDocEntity.Field6 = string.Empty;
                    InvoiceDocEntity.Field7 = string.Empty;
                    InvoiceDocEntity.Field8 = string.Empty;
                    InvoiceDocEntity.Field9 = string.Empty;
                    InvoiceDocEntity.Field10 = string.Empty;
                    InvoiceDocEntity.Field11 = string.Empty;
                    InvoiceDocEntity.Field12 = string.Empty;

                    // The formatted display strings use Amount for home-currency rows and AmountF
                    // for foreign ones, each formatted with the selected currency code.
                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        InvoiceDocEntity.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    }
                    else
                    {
                        InvoiceDocEntity.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(x.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    }

                    // History invoices have no delivery cost, so a formatted zero is stored.
                    InvoiceDocEntity.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    InvoiceDocEntity.Field13 = x.InvoiceDate;
                    InvoiceDocEntity.Field14 = x.InvoiceDate;

                    // PaidByText takes the name of the first tender type in TenderTypes, or an
                    // empty string when that collection is null or empty.
                    InvoiceDocEntity.PaidByText = TenderTypes != null && TenderTypes.Count>0 ? TenderTypes[0].Name : string.Empty;
                    InvoiceDocEntity.VATText = VATRegText;
                    InvoiceDocEntity.DelMethodCode = null;
                    InvoiceDocEntity.ShipmentsAuditTrail = false;

                    CustomerDetailEntity.InvoiceDocList.Add(InvoiceDocEntity);

                    #region Customer Transactions :
                    // These hold the settings of the selected payment term; they are all assigned
                    // below before use, because a term that cannot be found throws instead.
                    int oTermNetDays = 0;
                    mEntEnums.PL_TermsNetCalculatedFrom oTermNetCalled;
                    decimal oTermDiscPercent = 0;
                    int oTermSettleDays = 0;
                    mEntEnums.PL_TermsSettleCalculatedFrom oTermSettleCalledFrom;
                    mEntEnums.PL_TermsStatementDateIs oTermStatementCalculated;
                    mEntEnums.PL_TermType oTermTypeCalled;
                    mEntEnums.PL_TermsCalNetCalculatedBy oTermCalNetCalculatedBy;
                    ObservableCollection<TermEntity> oGuiTermCollection = null;

                    // The full term list is fetched again for every history row and filtered to
                    // the selected term; a fetch error is shown in a dialog but does not stop the
                    // loop, and leaves the collection null.
                    try
                    {
                        var oTermDataCollection = await _termDB.GetTermList();
                        oGuiTermCollection = new ObservableCollection<TermEntity>(oTermDataCollection.Where(x1 => x1.Term == (SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty)));
                    }
                    catch (Exception e)
                    {
                        ErrorDialog.ShowDialog(e, false);
                    }

                    // Only the first matching term is used; with no match, the exception below is
                    // caught by the outer handler, so the save is abandoned and the method returns
                    // false.
                    if (oGuiTermCollection != null && oGuiTermCollection.Count > 0)
                    {
                        oTermNetDays = oGuiTermCollection[0].NetDue;
                        oTermNetCalled = (mEntEnums.PL_TermsNetCalculatedFrom)oGuiTermCollection[0].NetCalcBy;
                        oTermDiscPercent = oGuiTermCollection[0].SettleDisc;
                        oTermSettleDays = oGuiTermCollection[0].SettleDays;
                        oTermSettleCalledFrom = (mEntEnums.PL_TermsSettleCalculatedFrom)oGuiTermCollection[0].SettleCalcBy;
                        oTermStatementCalculated = (mEntEnums.PL_TermsStatementDateIs)oGuiTermCollection[0].StatCalculated;
                        oTermTypeCalled = (mEntEnums.PL_TermType)oGuiTermCollection[0].TermType;
                        oTermCalNetCalculatedBy = (mEntEnums.PL_TermsCalNetCalculatedBy)oGuiTermCollection[0].CalCalcBy;
                    }
                    else
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.PaymentTermsNotFound);
                    }

                    // The term stores the settlement discount as a percentage, so 2.5 becomes
                    // 0.025 here.
                    oTermDiscPercent = oTermDiscPercent * 0.01m;

                    var CustomerTransactionEntity = new CustomerTransactionEntity();

                    // The transaction list is created only when the first history row reaches this
                    // point, and then reused by the rows that follow.
                    CustomerDetailEntity.CustomerTransactionsList = CustomerDetailEntity.CustomerTransactionsList ?? new List<CustomerTransactionEntity>();
                    CustomerTransactionEntity.CustID = CustomerNumber;
                    CustomerTransactionEntity.CustName = CustomerNumber;
                    CustomerTransactionEntity.SystemDate = DateTime.Today;
                    CustomerTransactionEntity.JournalDate = x.InvoiceDate;
                    CustomerTransactionEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    CustomerTransactionEntity.InvDocID = x.InvoiceDocNumber;
                    // "History" marks the deposit number of transactions that come from entered
                    // sales history.
                    CustomerTransactionEntity.InvDepNumber = "History";

                    CustomerTransactionEntity.SoNumber = string.Empty;
                    CustomerTransactionEntity.TransType = 1;
                    CustomerTransactionEntity.InvAmount = x.Amount;

                    // Home-currency transactions carry no foreign amount and an exchange rate of
                    // 1.
                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        CustomerTransactionEntity.InvAmountF = 0;
                        CustomerTransactionEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        CustomerTransactionEntity.IsForeign = false;
                        CustomerTransactionEntity.Exchange = 1;
                    }
                    else
                    {
                        // This rate is taken from the invoice exchange rate, already rounded
                        // to 6 decimals. It stays 1 when that rate is 0.
                        decimal oTranExchangeRate = 1;
                        if (oSalesHistoryExchangeRate != 0)
                            oTranExchangeRate = oSalesHistoryExchangeRate;
                        CustomerTransactionEntity.InvAmountF = x.AmountF;
                        CustomerTransactionEntity.Currency = SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty;
                        CustomerTransactionEntity.IsForeign = true;
                        CustomerTransactionEntity.Exchange = oTranExchangeRate;
                    }

                    CustomerTransactionEntity.IsDocReRated = false;
                    CustomerTransactionEntity.ReRated = null;
                    CustomerTransactionEntity.ReRateCumltveValue = 0;
                    CustomerTransactionEntity.IsSettled = false;

                    // The discount is rounded to cents with Math.Round's default midpoint-to-even
                    // rule; an Amount of 1234.56 at 0.025 gives 30.864, stored as 30.86.
                    decimal oAmtDiscAvail = x.Amount * oTermDiscPercent;
                    oAmtDiscAvail = Math.Round(oAmtDiscAvail, 2);
                    decimal oAmtDiscAvailF = x.AmountF * oTermDiscPercent;
                    oAmtDiscAvailF = Math.Round(oAmtDiscAvailF, 2);

                    // The home-currency discount is always kept; the foreign discount is zeroed
                    // for home-currency rows.
                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        CustomerTransactionEntity.DiscAvail = oAmtDiscAvail;
                        CustomerTransactionEntity.DiscAvailF = 0;
                    }
                    else
                    {
                        CustomerTransactionEntity.DiscAvail = oAmtDiscAvail;
                        CustomerTransactionEntity.DiscAvailF = oAmtDiscAvailF;
                    }

                    // The discount expiry counts SettleDays from the invoice date itself, or, for
                    // other settings, from the statement date derived from the invoice date and
                    // the term's statement rule.
                    if (oTermSettleCalledFrom == mEntEnums.PL_TermsSettleCalculatedFrom._eInvoiceDate)
                    {
                        DateTime oSettlementDate = x.InvoiceDate;
                        DateTime DueDate = oSettlementDate.AddDays(oTermSettleDays);
                        CustomerTransactionEntity.DiscExpires = DueDate;
                    }
                    else
                    {
                        DateTime oStatementDate = mSysFunctions.GetStatementDate(x.InvoiceDate, oTermStatementCalculated);
                        oStatementDate = oStatementDate.AddDays(oTermSettleDays);
                        CustomerTransactionEntity.DiscExpires = oStatementDate;
                    }

                    // NET terms add NetDue days to either the invoice date or the derived
                    // statement date; for example, 30 days from an invoice on the 5th lands 30
                    // calendar days after the 5th.
                    if (oTermTypeCalled == mEntEnums.PL_TermType._eNET)
                    {
                        if (oTermNetCalled == mEntEnums.PL_TermsNetCalculatedFrom._eInvoiceDateAddedTo)
                        {
                            DateTime oNetDueDate = x.InvoiceDate.AddDays(oTermNetDays);
                            CustomerTransactionEntity.DueDate = oNetDueDate;
                        }
                        else
                        {
                            DateTime oNetDueDate = mSysFunctions.GetStatementDate(x.InvoiceDate, oTermStatementCalculated);
                            oNetDueDate = oNetDueDate.AddDays(oTermNetDays);
                            CustomerTransactionEntity.DueDate = oNetDueDate;
                        }
                    }
                    else
                    {
                        // Other term types set the due date to a month end: the invoice month, or
                        // one or two months later. A CalCalcBy value outside these three cases
                        // leaves DueDate unassigned here.
                        switch (oTermCalNetCalculatedBy)
                        {
                            case mEntEnums.PL_TermsCalNetCalculatedBy._eEOM:
                                // Day is the month's own length, so an invoice on the 15th of a
                                // 30-day month is due on the 30th.
                                CustomerTransactionEntity.DueDate = new DateTime(x.InvoiceDate.Year, x.InvoiceDate.Month, DateTime.DaysInMonth(x.InvoiceDate.Year, x.InvoiceDate.Month));
                                break;

                            case mEntEnums.PL_TermsCalNetCalculatedBy._eEOMPlus1:
                                // AddMonths clamps to the target month's length, so an invoice on
                                // the 31st followed by a 30-day month still lands in that next
                                // month, and the due date becomes its last day.
                                DateTime oInvoiceDatePlusOneMonth = x.InvoiceDate.AddMonths(1);
                                CustomerTransactionEntity.DueDate = new DateTime(oInvoiceDatePlusOneMonth.Year, oInvoiceDatePlusOneMonth.Month, DateTime.DaysInMonth(oInvoiceDatePlusOneMonth.Year, oInvoiceDatePlusOneMonth.Month));
                                break;

                            case mEntEnums.PL_TermsCalNetCalculatedBy._eEOMPlus2:
                                DateTime oInvoiceDatePlusTwoMonth = x.InvoiceDate.AddMonths(2);
                                CustomerTransactionEntity.DueDate = new DateTime(oInvoiceDatePlusTwoMonth.Year, oInvoiceDatePlusTwoMonth.Month, DateTime.DaysInMonth(oInvoiceDatePlusTwoMonth.Year, oInvoiceDatePlusTwoMonth.Month));
                                break;
                        }
                    }
                    CustomerTransactionEntity.JEDocID = null;
                    CustomerTransactionEntity.OrdDocID = null;
                    CustomerDetailEntity.CustomerTransactionsList.Add(CustomerTransactionEntity);

                    var CustomerTransactionDTEntity = new CustomerTransactionDTEntity();

                    // Like the transaction list, the detail list is created on the first history
                    // row and shared by the rows that follow.
                    CustomerDetailEntity.CustomerTransactionsDTList = CustomerDetailEntity.CustomerTransactionsDTList ?? new List<CustomerTransactionDTEntity>();
                    CustomerTransactionDTEntity.JournalDate = x.InvoiceDate;
                    CustomerTransactionDTEntity.CustPayID = null;
                    CustomerTransactionDTEntity.Amount = x.Amount;
                    CustomerTransactionDTEntity.AmtOwingAtTime = oSalesHistoryExchangeRate;

                    // Home-currency detail rows zero both foreign amounts; foreign rows store
                    // AmountF as both the foreign amount and the amount owing.
                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        CustomerTransactionDTEntity.AmountF = 0;
                        CustomerTransactionDTEntity.AmtOwingAtTime = 0;
                        CustomerTransactionDTEntity.IsForeign = false;
                    }
                    else
                    {
                        CustomerTransactionDTEntity.AmountF = x.AmountF;
                        CustomerTransactionDTEntity.AmtOwingAtTime = x.AmountF;
                        CustomerTransactionDTEntity.IsForeign = true;
                    }

                    CustomerTransactionDTEntity.TransType = 1;
                    CustomerTransactionDTEntity.Reversed = false;

                    CustomerDetailEntity.CustomerTransactionsDTList.Add(CustomerTransactionDTEntity);

                    oGuiTermCollection = null;
                    #endregion
                }

                // The current year start from mSysVariables travels with the history rows.
                CustomerDetailEntity.CurrentYrStarts = mSysVariables.dteCurrentYearBegan;

                #endregion

                #region Customer Stock Items :
                // Stock item entities are passed on as the same objects; the list stays unassigned
                // when there are none.
                if (CustomerItemsEntities != null && CustomerItemsEntities.Count > 0)
                {
                    CustomerDetailEntity.CustomerItemsData = new List<InvCustomerEntity>();
                    foreach (var col in CustomerItemsEntities)
                    {
                        CustomerDetailEntity.CustomerItemsData.Add(col);
                    }
                }
                #endregion

                #region Sales History :
                // Newly added sales history is mapped into InvoiceDocListCopy with the same
                // invoice rules as above, but no transactions or detail rows are built for it.
                CustomerDetailEntity.InvoiceDocListCopy = new List<InvoiceDocEntity>();
                foreach (var doc in SalesHistoryEntityNewAdded)
                {
                    var InvoiceDocEntity = new InvoiceDocEntity();

                    InvoiceDocEntity.InvDocID = doc.InvoiceDocNumber;
                    InvoiceDocEntity.InvTrackID = null;
                    InvoiceDocEntity.JourID = null;
                    InvoiceDocEntity.SystemDate = DateTime.Today;
                    InvoiceDocEntity.JournalDate = doc.InvoiceDate;
                    InvoiceDocEntity.Required = doc.InvoiceDate;
                    InvoiceDocEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    InvoiceDocEntity.CustName = CustomerNumber;
                    InvoiceDocEntity.SoldTo = string.Empty;
                    InvoiceDocEntity.ShipTo = string.Empty;
                    InvoiceDocEntity.Reference = string.Empty;
                    InvoiceDocEntity.SubTotal = doc.Amount;
                    InvoiceDocEntity.VAT = 0;
                    InvoiceDocEntity.Total = doc.Amount;
                    InvoiceDocEntity.FromSO = false;
                    InvoiceDocEntity.OrdDocID = null;
                    InvoiceDocEntity.HistoryTrans = true;
                    InvoiceDocEntity.Notes = "History Transaction";
                    InvoiceDocEntity.Printed = true;
                    InvoiceDocEntity.Emailed = true;
                    InvoiceDocEntity.PaidBy = 0;
                    InvoiceDocEntity.Account = null;
                    InvoiceDocEntity.SalesName = null;
                    InvoiceDocEntity.AddInfo = string.Empty;

                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        InvoiceDocEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        InvoiceDocEntity.IsForeign = false;
                        InvoiceDocEntity.SubTotalF = 0;
                        InvoiceDocEntity.VATF = 0;
                        InvoiceDocEntity.TotalF = 0;
                        InvoiceDocEntity.Exchange = 1;
                    }
                    else
                    {
                        // This reuses and updates the exchange rate variable left by the first
                        // history loop, so a foreign row with a zero Amount takes whatever rate
                        // was last computed.
                        if (doc.Amount != 0)
                            oSalesHistoryExchangeRate = Math.Round((doc.Amount / doc.AmountF), 6);

                        InvoiceDocEntity.Currency = SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty;
                        InvoiceDocEntity.IsForeign = true;
                        InvoiceDocEntity.SubTotalF = doc.AmountF;
                        InvoiceDocEntity.VATF = 0;
                        InvoiceDocEntity.TotalF = doc.AmountF;
                        InvoiceDocEntity.Exchange = oSalesHistoryExchangeRate;
                    }

                    InvoiceDocEntity.Term = SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty;
                    if (SelectedDepartmentsCombo != null && SystemVariables.PL_DepartmentsEnabled && SelectedDepartmentsCombo != null)
                        InvoiceDocEntity.Dept = SelectedDepartmentsCombo.Dept;

                    InvoiceDocEntity.Field1 = string.Empty;
                    InvoiceDocEntity.Field2 = string.Empty;
                    InvoiceDocEntity.Field3 = string.Empty;
                    InvoiceDocEntity.Field4 = string.Empty;
                    InvoiceDocEntity.Field5 = string.Empty;
                    InvoiceDocEntity.Field6 = string.Empty;
                    InvoiceDocEntity.Field7 = string.Empty;
                    InvoiceDocEntity.Field8 = string.Empty;
                    InvoiceDocEntity.Field9 = string.Empty;
                    InvoiceDocEntity.Field10 = string.Empty;
                    InvoiceDocEntity.Field11 = string.Empty;
                    InvoiceDocEntity.Field12 = string.Empty;

                    if (SelectedCurrencyCodeCombo != null && string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                    {
                        InvoiceDocEntity.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.Amount, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    }
                    else
                    {
                        InvoiceDocEntity.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                        InvoiceDocEntity.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(doc.AmountF, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    }

                    InvoiceDocEntity.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0, SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);
                    InvoiceDocEntity.Field13 = doc.InvoiceDate;
                    InvoiceDocEntity.Field14 = doc.InvoiceDate;

                    InvoiceDocEntity.PaidByText = TenderTypes != null && TenderTypes.Count > 0 ? TenderTypes[0].Name : string.Empty;
                    InvoiceDocEntity.VATText = VATRegText;
                    InvoiceDocEntity.DelMethodCode = null;
                    InvoiceDocEntity.ShipmentsAuditTrail = false;
                   
                    CustomerDetailEntity.InvoiceDocListCopy.Add(InvoiceDocEntity);
                }

                // ToList gives the entity its own lists of the new and database history rows,
                // though the row objects inside are the same ones the view model holds.
                CustomerDetailEntity.CustomerInvoiceCopy = SalesHistoryEntityNewAdded.ToList();
                CustomerDetailEntity.OldCustomerInvoiceCopy = SalesHistoryEntityDB.ToList();
                
                #endregion
               
                #region Set Image on save :
                // The customer's image is saved with the rest of the record.
                CustomerDetailEntity.Picture = CustomerImg;
                #endregion

                // LoadingForm stays true for the duration of the save and is reset both after it
                // succeeds and in the exception handler.
                LoadingForm = true;

                await _customerDB.SaveAddEditCustomerDetails(CustomerDetailEntity);

                LoadingForm = false;
                // Enquiry day and time information is saved only after the customer save has
                // succeeded.
                this.SaveCustomerEnquiryDayAndTimeInformation();

                // In VPN mode the initial data is reloaded after a successful save.
                if (mSysVariables.PL_VPNModeOn)
                    this.LoadInitialData();

                return true;
            }
            catch (Exception e)
            {
                // Any failure, whether from the term lookup, the data layer or elsewhere in the
                // mapping, clears the loading flag and reports the error before returning false.
                LoadingForm = false;
                ErrorDialog.ShowDialog(e, false);
                return false;
            }
        }
    }
}
