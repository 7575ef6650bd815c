/*
 * Collects the view model's customer properties into one CustomerDetailEntity and hands it to the
 * customer data layer in a single save call. Along the way, each opening-history sales row becomes
 * three records: an invoice document, a customer transaction and a transaction detail. For each
 * row the selected payment terms are looked up to work out the settlement discount, the discount
 * expiry and the due date. Rows added in this session become invoice copies only. The history
 * already stored for the selected customer is fetched, so both the old and the new invoice lists
 * travel with the entity. Any exception ends the save, shows the error dialog and makes the method
 * return false.
 */
#region

using DevExpress.Pdf;
using Palladium.BusinessService;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    ///     CustomerMaintenanceViewModel.
    /// </summary>
    public partial class CustomersViewModel : BaseViewModel
    {
        #region Commands

        /// <summary>
        /// Builds and saves the customer entity. Returns true when the save call completes and
        /// false when any step throws; in that case the outer catch clears LoadingForm and shows
        /// the exception. Errors from the term lookup and the max-transaction-ID call are shown
        /// where they happen without leaving the loop. A missing payment term still throws, and
        /// that ends the whole save.
        /// </summary>
        async Task<bool> ExecuteAddUpdateCmd()
        {
            // Only the outer catch sets this to false. Every path that reaches the end of the try
            // sets it true again before returning.
            bool result = true;

            try
            {
                // The entity is created fresh on each call, so nothing from an earlier save
                // carries over. This method creates its lists only when there is data for them,
                // except InvoiceDocList and InvoiceDocListCopy, which are always created, even if
                // empty.
                var customerDetailEntity = new CustomerDetailEntity();

                // CustomerNumber is the key used throughout. It goes into CustomerName here, into
                // ParentCust, and into the customer field of each child row built below. The view
                // model's CustomerName goes into Description instead.
                customerDetailEntity.CustomerName = CustomerNumber;
                customerDetailEntity.IsExcludeFromCommission = IsExcludeFromCommission;
                customerDetailEntity.Street1 = Street1Text;
                customerDetailEntity.Street2 = Street2Text;
                customerDetailEntity.City = CityText;
                // An unselected province is stored as an empty string. The tax code, country and
                // country code below use null for the same case, so the no-selection value differs
                // by field.
                customerDetailEntity.Province = SelectedProvince != null ? SelectedProvince.Province : string.Empty;
                customerDetailEntity.Postal = PostalText;
                customerDetailEntity.Phone = PhoneText;
                customerDetailEntity.CellPhone = MobileNumber;
                customerDetailEntity.Fax = FaxText;
                customerDetailEntity.Email = EmailText;
                customerDetailEntity.VAT = VATRegText;
                customerDetailEntity.CK = CoRegText;
                // The selected delivery method is an enum and is saved as its integer value.
                // NAPrintMethod further down is stored the same way.
                customerDetailEntity.DelMethod = (int) SelectedDelMethod;
                customerDetailEntity.IsCreditCtrl = IsUseCredControl;
                customerDetailEntity.CreditLimit = NudCreditLimit;
                customerDetailEntity.IsCreditHold = IsChkICreditHold;
                customerDetailEntity.IsInactive = IsChkInActive;
                customerDetailEntity.Contact = Contact1Text;
                customerDetailEntity.Field1 = Field1;
                customerDetailEntity.Field2 = Field2;
                customerDetailEntity.Field3 = Field3;
                customerDetailEntity.Field4 = Field4;
                customerDetailEntity.Field5 = Field5;
                customerDetailEntity.Field6 = Field6;
                // With no tax code selected the field is null; otherwise it takes the combo's
                // TaxCode.
                customerDetailEntity.TaxCode = SelectedTaxCodesCombo == null
                    ? null
                    : (SelectedTaxCodesCombo != null ? SelectedTaxCodesCombo.TaxCode : string.Empty);
                customerDetailEntity.Since = SinceDate;
                customerDetailEntity.Notes = NotesText;
                // No selected price list gives an empty string rather than null.
                customerDetailEntity.Pricelist = SelectedPriceListCombo != null
                    ? SelectedPriceListCombo.Pricelist
                    : string.Empty;
                customerDetailEntity.IntRate = NudAPR;
                customerDetailEntity.Description = CustomerName;
                // Country and CountryCode both come from the same country combo and are both null
                // when nothing is selected.
                customerDetailEntity.Country = SelectedCountryCombo != null ? SelectedCountryCombo.CountryName : null;
                customerDetailEntity.Term = SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty;

                // A department is saved only while departments are enabled system-wide and one is
                // selected. Otherwise the field gets an empty int?, so it holds null rather than a
                // department number such as 0.
                customerDetailEntity.Department = SelectedDepartmentsCombo != null &&
                                                  SystemVariables.PL_DepartmentsEnabled
                    ? SelectedDepartmentsCombo.Dept
                    : new int?();

                // With multicurrency on, the customer's currency is the selected code, or an empty
                // string if none is selected. With it off, the home currency code is forced no
                // matter what the combo holds.
                customerDetailEntity.Currency = SystemVariables.PL_MulticurrencyEnabled
                    ? SelectedCurrencyCombo != null ? SelectedCurrencyCombo.CurrencyCode : string.Empty
                    : SystemVariables.PL_HomeCurrencyCode;

                customerDetailEntity.Field7 = Field7;
                customerDetailEntity.Field8 = Field8;
                customerDetailEntity.Field9 = Field9;
                customerDetailEntity.Field10 = Field10;
                customerDetailEntity.Field11 = Field11;
                customerDetailEntity.Field12 = Field12;
                customerDetailEntity.Field13 = Field13;
                customerDetailEntity.Field14 = Field14;
                customerDetailEntity.Field15 = Field15;
                customerDetailEntity.Field16 = Field16;
                customerDetailEntity.Field17 = Field17;
                customerDetailEntity.Field18 = Field18;
                customerDetailEntity.Facebook = Facebook;
                customerDetailEntity.LinkedIn = LinkedIn;
                // The invoice and statement email addresses are kept separate from the main Email
                // above.
                customerDetailEntity.EmailInv = EmailInvoiceText;
                customerDetailEntity.EmailStat = EmailStatementsText;

                // Category and tender type, like the price list, fall back to an empty string when
                // nothing is selected. The tender type is saved by its Name.
                customerDetailEntity.Category = SelectedCustCategoriesCombo != null
                    ? SelectedCustCategoriesCombo.CustCategory
                    : string.Empty;

                customerDetailEntity.CountryCode = SelectedCountryCombo != null
                    ? SelectedCountryCombo.CountryCode
                    : null;

                customerDetailEntity.TenderType = SelectedTenderTypesCombo != null
                    ? SelectedTenderTypesCombo.Name
                    : string.Empty;

                // The credit limit override and its expiry date are copied as entered.
                customerDetailEntity.CreditLimitOverride = NudCreditLimitOverride;
                customerDetailEntity.CreditLimitExpiryDate = LimitOverrideExpiryDate;


                // The three backorder checkboxes are tested in the order Allow, Warning, Cancel,
                // and the first one checked wins, giving 0, 1 or 2. If none is checked,
                // PartialBackorders is not assigned and keeps whatever the new entity starts with.
                if (IsChkBackordersAllow)
                {
                    customerDetailEntity.PartialBackorders = 0;
                }
                else if (IsChkBackordersWarning)
                {
                    customerDetailEntity.PartialBackorders = 1;
                }
                else if (IsChkBackordersCancel)
                {
                    customerDetailEntity.PartialBackorders = 2;
                }
                customerDetailEntity.IsWithholdTax = IsChkWithhold;

                // The withholding code is taken from the withholding combo, and is cleared when
                // none is selected.
                if (SelectedWTTaxCodesCombo == null)
                {
                    customerDetailEntity.WithholdTaxCode = null;
                }
                else
                {
                    customerDetailEntity.WithholdTaxCode = SelectedWTTaxCodesCombo != null
                        ? SelectedWTTaxCodesCombo.TaxCode
                        : null;
                }

                // Form names are tested with Contains, so any entry whose name includes the - None
                // - placeholder text is saved as null, the same as no selection. The order form
                // below follows the same rule.
                customerDetailEntity.INVFormDocName = SelectedInvDocFormCombo != null
                    ? SelectedInvDocFormCombo.Name.Contains("- None -") ? null : SelectedInvDocFormCombo.Name
                    : null;

                customerDetailEntity.ORDFormDocName = SelectedOrdDocFormCombo != null
                    ? SelectedOrdDocFormCombo.Name.Contains("- None -") ? null : SelectedOrdDocFormCombo.Name
                    : null;

                // The matrix flag is saved as is, and then decides which of the two discount
                // settings is filled in.
                customerDetailEntity.IsMatrixType = IsMatrixTypeChk;

                // A matrix customer gets a zero flat trade discount and the chosen matrix type, or
                // null if none is chosen. A non-matrix customer keeps its TradeDiscPerc and is
                // tagged with the fixed matrix type DEFAULT, so only one of the two discount
                // settings is carried.
                if (IsMatrixTypeChk)
                {
                    customerDetailEntity.TradeDiscPerc = decimal.Zero;
                    customerDetailEntity.MatrixType = SelectedTradeDiscountMatrixCombo != null
                        ? SelectedTradeDiscountMatrixCombo.MatrixType
                        : null;
                }
                else
                {
                    customerDetailEntity.TradeDiscPerc = TradeDiscPerc;
                    customerDetailEntity.MatrixType = "DEFAULT";
                }

                // Contract pricing follows the placeholder rule: a ValueBased text containing -
                // None -, or no selection, is saved as null.
                customerDetailEntity.ValueBased = SelectedContractPricingCombo != null
                    ? SelectedContractPricingCombo.ValueBased.Contains("- None -")
                        ? null
                        : SelectedContractPricingCombo.ValueBased
                    : null;

                // The three invoice workflow checkboxes are saved as separate flags, so any
                // combination of them can be stored.
                customerDetailEntity.IsInvWorkflowNew = IsInvWorkflowNewChecked;
                customerDetailEntity.IsInvWorkflowDA = IsInvWorkflowDAChecked;
                customerDetailEntity.IsInvWorkflowSO = IsInvWorkflowSOChecked;
                customerDetailEntity.Website = WebSiteText;
                customerDetailEntity.RSTTerminalSync = RSTTerminalSyncText;
                customerDetailEntity.Contact2 = Contact2Text;
                customerDetailEntity.Suburb = SuburbText;
                customerDetailEntity.EmailOso = EmailOQText;
                customerDetailEntity.NAPrintMethod = (int) NAPrintMethod;
                // SelectedDeliveryMethodsCombo is a plain string, so the placeholder test runs on
                // the code itself. Both the placeholder and no selection save null.
                customerDetailEntity.DelMethodCode = SelectedDeliveryMethodsCombo != null
                    ? SelectedDeliveryMethodsCombo.Contains("- None -") ? null : SelectedDeliveryMethodsCombo
                    : null;

                // ParentCust is set to the customer's own number.
                customerDetailEntity.ParentCust = CustomerNumber;

                // Child customer numbers are joined with commas, so a list of A and B becomes
                // "A,B". A null or empty list gives an empty string.
                customerDetailEntity.CustomerChildrens = CustomerChildrens != null && CustomerChildrens.Count > 0
                    ? string.Join(",", CustomerChildrens.ToArray())
                    : string.Empty;

                // One exemption row is built for each tax name in Exempt, each keyed by
                // CustomerNumber. With Exempt null or empty, CustomerExList is left unset rather
                // than made empty. The withholding exemptions below follow the same pattern into
                // CustomerExWTList.
                if (Exempt != null && Exempt.Count > 0)
                {
                    customerDetailEntity.CustomerExList = new List<CustomerExCustomEntity>();

                    foreach (var tax in Exempt)
                    {
                        var customerExCustomEntity = new CustomerExCustomEntity();

                        customerExCustomEntity.CustName = CustomerNumber;
                        customerExCustomEntity.TaxName = tax;
                        customerDetailEntity.CustomerExList.Add(customerExCustomEntity);
                    }
                }

                if (WTExempt != null && WTExempt.Count > 0)
                {
                    customerDetailEntity.CustomerExWTList = new List<CustomerExCustomEntity>();
                    foreach (var tax in WTExempt)
                    {
                        var customerExCustomEntity = new CustomerExCustomEntity();

                        customerExCustomEntity.CustName = CustomerNumber;
                        customerExCustomEntity.TaxName = tax;
                        customerDetailEntity.CustomerExWTList.Add(customerExCustomEntity);
                    }
                }

                // Each shipping location is copied into a new CustomerLocEntity rather than passed
                // through, so blanks can be normalised on the way. Empty route, method, sales and
                // country codes become null, a zero or negative Distance becomes 0, and a missing
                // Number becomes an empty string. For example, a Distance of -5 is saved as 0.
                if (AllShippingLocations != null && AllShippingLocations.Count > 0)
                {
                    customerDetailEntity.CustomerLocList = new List<CustomerLocEntity>();

                    foreach (var location in AllShippingLocations)
                    {
                        var customerLocEntity = new CustomerLocEntity();
                        customerLocEntity.CustomerName = CustomerNumber;
                        customerLocEntity.LocationName = location.LocationName;
                        customerLocEntity.Street1 = location.Street1;
                        customerLocEntity.Street2 = location.Street2;
                        customerLocEntity.City = location.City;
                        customerLocEntity.Province = location.Province;
                        customerLocEntity.Postal = location.Postal;
                        customerLocEntity.Country = location.Country;
                        customerLocEntity.DelRouteCode = string.IsNullOrEmpty(location.DelRouteCode)
                            ? null
                            : location.DelRouteCode;

                        customerLocEntity.DelMethodCode = string.IsNullOrEmpty(location.DelMethodCode)
                            ? null
                            : location.DelMethodCode;

                        customerLocEntity.Distance = location.Distance <= 0 ? new Decimal(0) : location.Distance;
                        customerLocEntity.SalesName = string.IsNullOrEmpty(location.SalesName)
                            ? null
                            : location.SalesName;

                        customerLocEntity.CountryCode = string.IsNullOrEmpty(location.CountryCode)
                            ? null
                            : location.CountryCode;

                        customerLocEntity.Number = string.IsNullOrEmpty(location.Number) ? string.Empty : location.Number;

                        customerDetailEntity.CustomerLocList.Add(customerLocEntity);
                    }
                }

                // With the target panel checked, one CustomersTEntity carries the twelve budgets,
                // Budget1 to Budget12 into Period1 to Period12. When it is unchecked, no target
                // row is sent at all.
                if (IsChkForTargetPanel)
                {
                    var customerTEntity = new CustomersTEntity();
                    customerDetailEntity.CustomersTList = new List<CustomersTEntity>();
                    customerTEntity.CustName = CustomerNumber;
                    customerTEntity.Period1 = Budget1;
                    customerTEntity.Period2 = Budget2;
                    customerTEntity.Period3 = Budget3;
                    customerTEntity.Period4 = Budget4;
                    customerTEntity.Period5 = Budget5;
                    customerTEntity.Period6 = Budget6;
                    customerTEntity.Period7 = Budget7;
                    customerTEntity.Period8 = Budget8;
                    customerTEntity.Period9 = Budget9;
                    customerTEntity.Period10 = Budget10;
                    customerTEntity.Period11 = Budget11;
                    customerTEntity.Period12 = Budget12;
                    customerDetailEntity.CustomersTList.Add(customerTEntity);
                }

                // The new contact-table name is set only when CustomerNumber has text. The old
                // name always takes GuidTempNumber, so the data layer receives both names.
                if (!string.IsNullOrEmpty(CustomerNumber))
                {
                    customerDetailEntity.NewCustNameForCustomerContactTable = CustomerNumber;
                }
                customerDetailEntity.OldCustNameForCustomerContactTable = GuidTempNumber;

                // The file objects themselves are added, not copies, so stamping VendName with
                // CustomerNumber also changes the items held in FilesList.
                if (FilesList != null && FilesList.Count > 0)
                {
                    customerDetailEntity.FilesList = new List<CustomSalesPersonFEntity>();

                    foreach (var file in FilesList)
                    {
                        file.VendName = CustomerNumber;
                        customerDetailEntity.FilesList.Add(file);
                    }
                }

                // SalesName is assigned only when a sales person combo item is selected. The
                // placeholder entry gives an empty string and a real entry gives its name. With no
                // selection the field is left unassigned.
                if (SelectedSalesPersonsCombo != null)
                {
                    customerDetailEntity.SalesName = SelectedSalesPersonsCombo != null &&
                                                     SelectedSalesPersonsCombo.SalesName != "- None -"
                        ? SelectedSalesPersonsCombo.SalesName
                        : string.Empty;
                }

                // CenterID and ProfitCenters are sent together, and only when ProfitCenters has
                // text.
                if (!string.IsNullOrEmpty(ProfitCenters))
                {
                    customerDetailEntity.CenterID = CenterID;
                    customerDetailEntity.ProfitCenters = ProfitCenters;
                }
            
                // The history setting is copied onto the entity, so the save call receives it
                // together with the history records built below.
                customerDetailEntity.PL_HistoryOn = SystemVariables.PL_HistoryOn;

                // exchangeRateAmount is declared once, outside both history loops. It is
                // recomputed only for a foreign row with a non-zero Amount. A foreign row whose
                // Amount is zero therefore takes the rate left by the previous row, or 1 if there
                // was none, and the second loop starts from the last rate set in the first.
                decimal exchangeRateAmount = decimal.One;
                customerDetailEntity.InvoiceDocList = new List<InvoiceDocEntity>();
                // Each row of SalesHistoryEntityCopy becomes three records that share its invoice
                // number and date: an InvoiceDocEntity, a CustomerTransactionEntity dated from the
                // payment terms, and a CustomerTransactionDTEntity. With no rows the loop adds
                // nothing and InvoiceDocList stays empty.
                foreach (var salesHistory in SalesHistoryEntityCopy)
                {
                    var invoiceDocEntity = new InvoiceDocEntity();

                    invoiceDocEntity.InvDocID = salesHistory.InvoiceDocNumber;
                    invoiceDocEntity.InvTrackID = null;
                    invoiceDocEntity.JourID = null;
                    invoiceDocEntity.SystemDate = DateTime.Today;
                    invoiceDocEntity.JournalDate = salesHistory.InvoiceDate;
                    invoiceDocEntity.Required = salesHistory.InvoiceDate;
                    invoiceDocEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    invoiceDocEntity.CustName = CustomerNumber;
                    invoiceDocEntity.SoldTo = string.Empty;
                    invoiceDocEntity.ShipTo = string.Empty;
                    invoiceDocEntity.Reference = string.Empty;
                    // SubTotal and Total both equal the row's Amount with VAT at zero, so a
                    // history invoice carries no tax split.
                    invoiceDocEntity.SubTotal = salesHistory.Amount;
                    invoiceDocEntity.VAT = decimal.Zero;
                    invoiceDocEntity.Total = salesHistory.Amount;
                    invoiceDocEntity.FromSO = false;
                    invoiceDocEntity.OrdDocID = null;
                    // The history flag, the fixed note and the printed and emailed flags mark the
                    // document as an imported history invoice, not a live sale.
                    invoiceDocEntity.HistoryTrans = true;
                    invoiceDocEntity.Notes = "History Transaction";
                    invoiceDocEntity.Printed = true;
                    invoiceDocEntity.Emailed = true;
                    invoiceDocEntity.PaidBy = 0;
                    invoiceDocEntity.Account = null;
                    invoiceDocEntity.SalesName = null;
                    invoiceDocEntity.AddInfo = string.Empty;


                    // The home-currency test is a case-insensitive comparison with the home code,
                    // so eur and EUR match. A null currency combo fails the test, and the row is
                    // treated as foreign with an empty currency code.
                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        // A home-currency row carries no foreign totals, and its exchange rate is
                        // fixed at 1.
                        invoiceDocEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        invoiceDocEntity.IsForeign = false;
                        invoiceDocEntity.SubTotalF = decimal.Zero;
                        invoiceDocEntity.VATF = decimal.Zero;
                        invoiceDocEntity.TotalF = decimal.Zero;
                        invoiceDocEntity.Exchange = decimal.One;
                    }
                    else
                    {
                        if (salesHistory.Amount != decimal.Zero)
                        {
                            // The rate is the home amount divided by the foreign amount, rounded
                            // to six places. Amount 1500 and AmountF 1000 give 1.5, and Amount 100
                            // with AmountF 3 gives 33.333333.
                            exchangeRateAmount = Math.Round(salesHistory.Amount / salesHistory.AmountF, 6);
                        }

                        invoiceDocEntity.Currency = SelectedCurrencyCodeCombo != null
                            ? SelectedCurrencyCodeCombo.CurrencyCode
                            : string.Empty;

                        // A foreign row carries AmountF as its foreign subtotal and total, with
                        // foreign VAT at zero.
                        invoiceDocEntity.IsForeign = true;
                        invoiceDocEntity.SubTotalF = salesHistory.AmountF;
                        invoiceDocEntity.VATF = decimal.Zero;
                        invoiceDocEntity.TotalF = salesHistory.AmountF;
                        invoiceDocEntity.Exchange = exchangeRateAmount;
                    }

                    // The invoice uses the customer's selected term. The same term code drives the
                    // terms lookup further down.
                    invoiceDocEntity.Term = SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty;

                    // The invoice department uses the same flag test as the customer's Department
                    // above: it is set only while departments are switched on.
                    if (SelectedDepartmentsCombo != null && SystemVariables.PL_DepartmentsEnabled)
                    {
                        invoiceDocEntity.Dept = SelectedDepartmentsCombo.Dept;
                    }

                    // The twelve text fields on a history invoice are blanked. Field13 and Field14
                    // below take the invoice date.
                    invoiceDocEntity.Field1 = string.Empty;
                    invoiceDocEntity.Field2 = string.Empty;
                    invoiceDocEntity.Field3 = string.Empty;
                    invoiceDocEntity.Field4 = string.Empty;
                    invoiceDocEntity.Field5 = string.Empty;
                    invoiceDocEntity.Field6 = string.Empty;
                    invoiceDocEntity.Field7 = string.Empty;
                    invoiceDocEntity.Field8 = string.Empty;
                    invoiceDocEntity.Field9 = string.Empty;
                    invoiceDocEntity.Field10 = string.Empty;
                    invoiceDocEntity.Field11 = string.Empty;
                    invoiceDocEntity.Field12 = string.Empty;


                    // For home-currency rows, all three formatted totals are built from the row's
                    // own Amount, as foreign rows use their AmountF.
                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        invoiceDocEntity.SubFormated =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.VATFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.TotFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);
                    }
                    else
                    {
                        invoiceDocEntity.SubFormated =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.VATFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.TotFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);
                    }


                    // The delivery cost is always zero, formatted in the selected currency.
                    invoiceDocEntity.DeliveryCostFormatted =
                        CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decimal.Zero,
                            SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);

                    invoiceDocEntity.Field13 = salesHistory.InvoiceDate;
                    invoiceDocEntity.Field14 = salesHistory.InvoiceDate;

                    // PaidByText takes the name of the first tender type whenever the TenderTypes
                    // collection exists. It does not depend on the customer's selected tender
                    // type.
                    invoiceDocEntity.PaidByText = TenderTypes != null ? TenderTypes[0].Name : string.Empty;

                    // The VAT text on the invoice is the customer's VAT registration number.
                    invoiceDocEntity.VATText = VATRegText;

                    invoiceDocEntity.DelMethodCode = null;
                    invoiceDocEntity.ShipmentsAuditTrail = false;

                    // The invoice document is added before the terms are looked up. If a missing
                    // term throws, this row's invoice is already in the list, but the outer catch
                    // abandons the whole entity and nothing is saved.
                    customerDetailEntity.InvoiceDocList.Add(invoiceDocEntity);

                    int termAmount = 0;
                    decimal termDA = 0;
                    int termDays = 0;

                    // These are assigned only when a matching term is found. The else branch below
                    // always throws, so the code after it runs only with all five set.
                    mEntEnums.PL_TermsNetCalculatedFrom termNetFrom;
                    mEntEnums.PL_TermsSettleCalculatedFrom termSettleFrom;
                    mEntEnums.PL_TermsStatementDateIs termStatementDate;
                    mEntEnums.PL_TermType termType;
                    mEntEnums.PL_TermsCalNetCalculatedBy termNetCalFrom;

                    IEnumerable<TermEntity> termEntities;

                    ObservableCollection<TermEntity> collection = null;

                    try
                    {
                        // The full term list is fetched again for each history row and filtered to
                        // the selected term code. A failure here is shown in the error dialog and
                        // leaves collection null, which leads to the PaymentTermsNotFound throw
                        // below.
                        termEntities = await _termDB.GetTermList();
                        collection =
                            new ObservableCollection<TermEntity>(
                                termEntities.Where(
                                    x =>
                                        x.Term ==
                                        (SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty)));
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }

                    // If the term code matches more than one entry, only the first is used. No
                    // match throws PaymentTermsNotFound; the outer catch reports it, and the whole
                    // save ends.
                    if (collection != null && collection.Count > 0)
                    {
                        termAmount = collection[0].NetDue;
                        termNetFrom = (mEntEnums.PL_TermsNetCalculatedFrom) collection[0].NetCalcBy;
                        termDA = collection[0].SettleDisc;
                        // SettleDisc is held as a percentage and is scaled by 0.01 just below, so
                        // 2.5 becomes 0.025.
                        termDays = collection[0].SettleDays;

                        termSettleFrom = (mEntEnums.PL_TermsSettleCalculatedFrom) collection[0].SettleCalcBy;

                        termStatementDate = (mEntEnums.PL_TermsStatementDateIs) collection[0].StatCalculated;
                        termType = (mEntEnums.PL_TermType) collection[0].TermType;
                        termNetCalFrom = (mEntEnums.PL_TermsCalNetCalculatedBy) collection[0].CalCalcBy;
                    }
                    else
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.PaymentTermsNotFound);
                    }

                    //Term % Percent

                    termDA = termDA*new decimal(0.01);

                    try
                    {
                        // Any exception from this call is shown in the error dialog, and the row
                        // is still built.
                        await _commonAccessDB.GetMaxCustomerTranID();
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }

                    var customerTransactionEntity = new CustomerTransactionEntity();
                    // The transaction list is created on the first history row and reused for
                    // later rows, so each row adds one entry. The detail list below works the same
                    // way.
                    customerDetailEntity.CustomerTransactionsList = customerDetailEntity.CustomerTransactionsList ??
                                                                    new List<CustomerTransactionEntity>();

                    // CustID is assigned only when the customer number has text. CustName on the
                    // next line is assigned either way.
                    if (!string.IsNullOrEmpty(CustomerNumber))
                    {
                        customerTransactionEntity.CustID = CustomerNumber;
                    }

                    customerTransactionEntity.CustName = CustomerNumber;
                    customerTransactionEntity.SystemDate = DateTime.Today;
                    // SystemDate records the day of entry, while JournalDate keeps the original
                    // invoice date, so the history posts to its own period.
                    customerTransactionEntity.JournalDate = salesHistory.InvoiceDate;
                    customerTransactionEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    customerTransactionEntity.InvDocID = salesHistory.InvoiceDocNumber;
                    // The fixed InvDepNumber History and the empty sales order number mark the
                    // transaction as a history entry.
                    customerTransactionEntity.InvDepNumber = "History";
                    customerTransactionEntity.SoNumber = string.Empty;
                    // Type 1 is used for both the transaction and its detail row below.
                    customerTransactionEntity.TransType = 1;
                    // The transaction's home amount takes the row's Amount.
                    customerTransactionEntity.InvAmount = salesHistory.Amount;
                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        // A home-currency transaction has no foreign amount, and its exchange rate
                        // is 1.
                        customerTransactionEntity.InvAmountF = decimal.Zero;
                        customerTransactionEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        customerTransactionEntity.IsForeign = false;
                        customerTransactionEntity.Exchange = decimal.One;
                    }
                    else
                    {
                        var exchangeRate = decimal.One;

                        if (exchangeRateAmount != decimal.Zero)
                        {
                            // The transaction's rate is the exchangeRateAmount computed above.
                            // When exchangeRateAmount is zero, the rate stays 1.
                            exchangeRate = exchangeRateAmount;
                        }

                        customerTransactionEntity.InvAmountF = salesHistory.AmountF;

                        customerTransactionEntity.Currency = SelectedCurrencyCodeCombo != null
                            ? SelectedCurrencyCodeCombo.CurrencyCode
                            : string.Empty;

                        customerTransactionEntity.IsForeign = true;

                        customerTransactionEntity.Exchange = exchangeRate;
                    }

                    // A history transaction starts unsettled and not re-rated, with a zero
                    // cumulative re-rate value.
                    customerTransactionEntity.IsDocReRated = false;
                    customerTransactionEntity.ReRated = null;
                    customerTransactionEntity.ReRateCumltveValue = decimal.Zero;
                    customerTransactionEntity.IsSettled = false;

                    // The settlement discount is the amount times the scaled percentage, rounded
                    // to cents. Amount 1234.56 with a 2.5 percent term gives 30.864, saved as
                    // 30.86. The foreign figure is worked out the same way from AmountF.
                    var discAvailRoundOf = salesHistory.Amount*termDA;
                    discAvailRoundOf = Math.Round(discAvailRoundOf, 2);

                    var discAvailRoundOfForeign = salesHistory.AmountF*termDA;
                    discAvailRoundOfForeign = Math.Round(discAvailRoundOfForeign, 2);

                    // Home rows keep the home discount and zero the foreign one. Foreign rows
                    // carry both.
                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        customerTransactionEntity.DiscAvail = discAvailRoundOf;
                        customerTransactionEntity.DiscAvailF = decimal.Zero;
                    }
                    else
                    {
                        customerTransactionEntity.DiscAvail = discAvailRoundOf;
                        customerTransactionEntity.DiscAvailF = discAvailRoundOfForeign;
                    }

                    // Discount expiry counts SettleDays either from the invoice date or, for any
                    // other setting, from the statement date that GetStatementDate derives from
                    // the invoice date and the term's statement rule. An invoice on the 10th with
                    // 14 settle days from invoice date expires on the 24th of the same month.
                    if (termSettleFrom == mEntEnums.PL_TermsSettleCalculatedFrom.InvoiceDate)
                    {
                        var invoiceDate = salesHistory.InvoiceDate;
                        var discEx = invoiceDate.AddDays(termDays);
                        customerTransactionEntity.DiscExpires = discEx;
                    }
                    else
                    {
                        var tDay = mSysFunctions.GetStatementDate(salesHistory.InvoiceDate, termStatementDate);
                        tDay = tDay.AddDays(termDays);
                        customerTransactionEntity.DiscExpires = tDay;
                    }

                    // Net terms count NetDue days from the invoice date or from the statement
                    // date, as the discount expiry does. Other term types instead set the due date
                    // to a month end chosen by termNetCalFrom and do not use NetDue.
                    if (termType == mEntEnums.PL_TermType.Net)
                    {
                        if (termNetFrom == mEntEnums.PL_TermsNetCalculatedFrom.InvoiceDate)
                        {
                            var invoiceDate = salesHistory.InvoiceDate;
                            // In a 31-day month, an invoice on the 10th with NetDue 30 is due on
                            // the 9th of the next month.
                            var dueDate = invoiceDate.AddDays(termAmount);
                            customerTransactionEntity.DueDate = dueDate;
                        }
                        else
                        {
                            var tDay = mSysFunctions.GetStatementDate(salesHistory.InvoiceDate, termStatementDate);
                            tDay = tDay.AddDays(termAmount);
                            customerTransactionEntity.DueDate = tDay;
                        }
                    }
                    else
                    {
                        // Days gives the last day of the invoice month, NextMonth the last day of
                        // the following month, and NextNextMonth the last day of the month two
                        // months on. Any other value leaves DueDate unassigned. An invoice in
                        // January under NextMonth is due on the last day of February, the 28th or
                        // 29th depending on the year.
                        switch (termNetCalFrom)
                        {
                            case mEntEnums.PL_TermsCalNetCalculatedBy.Days:
                                var invoiceDate = salesHistory.InvoiceDate;
                                var startDate = new DateTime(invoiceDate.Year, invoiceDate.Month,
                                    DateTime.DaysInMonth(invoiceDate.Year, invoiceDate.Month));
                                customerTransactionEntity.DueDate = startDate;
                                break;

                            case mEntEnums.PL_TermsCalNetCalculatedBy.NextMonth:
                                invoiceDate = salesHistory.InvoiceDate;
                                // AddMonths clamps to the end of a shorter month, and the day is
                                // then replaced with the month's last day. An invoice on the 31st
                                // therefore lands at the end of the next month rather than
                                // skipping one.
                                var iNextDate = invoiceDate.AddMonths(1);
                                var nextDate = new DateTime(iNextDate.Year, iNextDate.Month,
                                    DateTime.DaysInMonth(iNextDate.Year, iNextDate.Month));
                                customerTransactionEntity.DueDate = nextDate;
                                break;

                            case mEntEnums.PL_TermsCalNetCalculatedBy.NextNextMonth:
                                invoiceDate = salesHistory.InvoiceDate;
                                var iLastDate = invoiceDate.AddMonths(2);
                                var lastDate = new DateTime(iLastDate.Year, iLastDate.Month,
                                    DateTime.DaysInMonth(iLastDate.Year, iLastDate.Month));
                                customerTransactionEntity.DueDate = lastDate;
                                break;
                        }
                    }
                    customerTransactionEntity.JEDocID = null;
                    customerTransactionEntity.OrdDocID = null;

                    // The transaction is added only after both dates are set, so each entry in the
                    // list is complete.
                    customerDetailEntity.CustomerTransactionsList.Add(customerTransactionEntity);

                    //customerTransaction

                    var customerTransactionDetailEntity = new CustomerTransactionDTEntity();
                    customerDetailEntity.CustomerTransactionsDTList = customerDetailEntity.CustomerTransactionsDTList ??
                                                                      new List<CustomerTransactionDTEntity>();
                    // The detail row takes the invoice date as its journal date and has no payment
                    // link, because no payment exists for a history invoice.
                    customerTransactionDetailEntity.JournalDate = salesHistory.InvoiceDate;
                    customerTransactionDetailEntity.CustPayID = null;
                    // Both fields start from the row's Amount. Home rows then reset
                    // AmtOwingAtTime to zero, and foreign rows overwrite it with the foreign
                    // amount.
                    customerTransactionDetailEntity.Amount = salesHistory.Amount;
                    customerTransactionDetailEntity.AmtOwingAtTime = salesHistory.Amount;
                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        customerTransactionDetailEntity.AmountF = decimal.Zero;
                        customerTransactionDetailEntity.AmtOwingAtTime = decimal.Zero;
                        customerTransactionDetailEntity.IsForeign = false;
                    }
                    else
                    {
                        customerTransactionDetailEntity.AmountF = salesHistory.AmountF;
                        customerTransactionDetailEntity.AmtOwingAtTime = salesHistory.AmountF;
                        customerTransactionDetailEntity.IsForeign = true;
                    }

                    // The detail row shares the transaction's type 1 and starts unreversed.
                    customerTransactionDetailEntity.TransType = 1;
                    customerTransactionDetailEntity.Reversed = false;
                    customerDetailEntity.CustomerTransactionsDTList.Add(customerTransactionDetailEntity);

                    // Clearing collection here matters when the next row's term fetch fails.
                    // Without it, that row would reuse this row's terms instead of reaching the
                    // PaymentTermsNotFound throw.
                    collection = null;
                }

                // The current financial year start is sent along with the history records.
                customerDetailEntity.CurrentYrStarts = mSysVariables.dteCurrentYearBegan;

                // Customer item entries are added as the same objects, not copies. When there are
                // none, CustomerItemsData stays unset.
                if (CustomerItemsEntities != null && CustomerItemsEntities.Count > 0)
                {
                    customerDetailEntity.CustomerItemsData = new List<InvCustomerEntity>();

                    foreach (var item in CustomerItemsEntities)
                    {
                        customerDetailEntity.CustomerItemsData.Add(item);
                    }
                }

                // LoadingForm stays true for the rest of the save and is set back to false after
                // the save call returns, or when the save fails.
                LoadingForm = true;

                // Rows added in this session become invoice documents only, in InvoiceDocListCopy.
                // Unlike the loop above, no terms lookup, transaction or detail is built for them,
                // so a missing term cannot fail these rows.
                customerDetailEntity.InvoiceDocListCopy = new List<InvoiceDocEntity>();

                // Each invoice is filled exactly as in the first loop, including the shared
                // exchangeRateAmount. Changing the mapping in one loop without the other makes the
                // two lists differ.
                foreach (var salesHistory in SalesHistoryEntityNewAdded)
                {
                    var invoiceDocEntity = new InvoiceDocEntity();

                    invoiceDocEntity.InvDocID = salesHistory.InvoiceDocNumber;
                    invoiceDocEntity.InvTrackID = null;
                    invoiceDocEntity.JourID = null;
                    invoiceDocEntity.SystemDate = DateTime.Today;
                    invoiceDocEntity.JournalDate = salesHistory.InvoiceDate;
                    invoiceDocEntity.Required = salesHistory.InvoiceDate;
                    invoiceDocEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    invoiceDocEntity.CustName = CustomerNumber;
                    invoiceDocEntity.SoldTo = string.Empty;
                    invoiceDocEntity.ShipTo = string.Empty;
                    invoiceDocEntity.Reference = string.Empty;
                    invoiceDocEntity.SubTotal = salesHistory.Amount;
                    invoiceDocEntity.VAT = decimal.Zero;
                    invoiceDocEntity.Total = salesHistory.Amount;
                    invoiceDocEntity.FromSO = false;
                    invoiceDocEntity.OrdDocID = null;
                    invoiceDocEntity.HistoryTrans = true;
                    invoiceDocEntity.Notes = "History Transaction";
                    invoiceDocEntity.Printed = true;
                    invoiceDocEntity.Emailed = true;
                    invoiceDocEntity.PaidBy = 0;
                    invoiceDocEntity.Account = null;
                    invoiceDocEntity.SalesName = null;
                    invoiceDocEntity.AddInfo = string.Empty;


                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        invoiceDocEntity.Currency = SystemVariables.PL_HomeCurrencyCode;
                        invoiceDocEntity.IsForeign = false;
                        invoiceDocEntity.SubTotalF = decimal.Zero;
                        invoiceDocEntity.VATF = decimal.Zero;
                        invoiceDocEntity.TotalF = decimal.Zero;
                        invoiceDocEntity.Exchange = decimal.One;
                    }
                    else
                    {
                        // Here too a zero Amount keeps the rate carried over from the previous row
                        // or from the first loop.
                        if (salesHistory.Amount != decimal.Zero)
                        {
                            exchangeRateAmount = Math.Round(salesHistory.Amount/salesHistory.AmountF, 6);
                        }

                        invoiceDocEntity.Currency = SelectedCurrencyCodeCombo != null
                            ? SelectedCurrencyCodeCombo.CurrencyCode
                            : string.Empty;

                        invoiceDocEntity.IsForeign = true;
                        invoiceDocEntity.SubTotalF = salesHistory.AmountF;
                        invoiceDocEntity.VATF = decimal.Zero;
                        invoiceDocEntity.TotalF = salesHistory.AmountF;
                        invoiceDocEntity.Exchange = exchangeRateAmount;
                    }

                    invoiceDocEntity.Term = SelectedTermsCombo != null ? SelectedTermsCombo.Term : string.Empty;

                    if (SelectedDepartmentsCombo != null && SystemVariables.PL_DepartmentsEnabled)
                    {
                        invoiceDocEntity.Dept = SelectedDepartmentsCombo.Dept;
                    }

                    invoiceDocEntity.Field1 = string.Empty;
                    invoiceDocEntity.Field2 = string.Empty;
                    invoiceDocEntity.Field3 = string.Empty;
                    invoiceDocEntity.Field4 = string.Empty;
                    invoiceDocEntity.Field5 = string.Empty;
                    invoiceDocEntity.Field6 = string.Empty;
                    invoiceDocEntity.Field7 = string.Empty;
                    invoiceDocEntity.Field8 = string.Empty;
                    invoiceDocEntity.Field9 = string.Empty;
                    invoiceDocEntity.Field10 = string.Empty;
                    invoiceDocEntity.Field11 = string.Empty;
                    invoiceDocEntity.Field12 = string.Empty;


                    if (SelectedCurrencyCodeCombo != null &&
                        string.Compare(SelectedCurrencyCodeCombo.CurrencyCode, SystemVariables.PL_HomeCurrencyCode,
                            true) == 0)
                    {
                        invoiceDocEntity.SubFormated =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.VATFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.TotFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.Amount,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);
                    }
                    else
                    {
                        invoiceDocEntity.SubFormated =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.VATFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);

                        invoiceDocEntity.TotFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHistory.AmountF,
                                SelectedCurrencyCodeCombo != null
                                    ? SelectedCurrencyCodeCombo.CurrencyCode
                                    : string.Empty);
                    }


                    invoiceDocEntity.DeliveryCostFormatted =
                        CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decimal.Zero,
                            SelectedCurrencyCodeCombo != null ? SelectedCurrencyCodeCombo.CurrencyCode : string.Empty);

                    invoiceDocEntity.Field13 = salesHistory.InvoiceDate;
                    invoiceDocEntity.Field14 = salesHistory.InvoiceDate;

                    invoiceDocEntity.PaidByText = TenderTypes != null ? TenderTypes[0].Name : string.Empty;

                    invoiceDocEntity.VATText = VATRegText;

                    invoiceDocEntity.DelMethodCode = null;
                    invoiceDocEntity.ShipmentsAuditTrail = false;

                    // These documents go only into the copy list and never into InvoiceDocList.
                    customerDetailEntity.InvoiceDocListCopy.Add(invoiceDocEntity);
                }

                // The raw new rows are sent as CustomerInvoiceCopy alongside their invoice
                // documents.
                customerDetailEntity.CustomerInvoiceCopy = SalesHistoryEntityNewAdded.ToList();
                // The customer picture is attached as held by the view model.
                customerDetailEntity.Picture = CustomerImg;

                SalesHistoryEntityDB = new ObservableCollection<CustomerInvoice>();

                // The stored history is read for SelectedCustomerEntity's name, or for an empty
                // name when no customer is selected. It is awaited before the save, so
                // OldCustomerInvoiceCopy holds the history as it stood before this save.
                SalesHistoryEntityDB =
                    new ObservableCollection<CustomerInvoice>(
                        await
                            _browserARDB.GetCustomerHistory(SelectedCustomerEntity != null
                                ? SelectedCustomerEntity.CustomerName
                                : string.Empty));

                customerDetailEntity.OldCustomerInvoiceCopy = SalesHistoryEntityDB.ToList();
                // The lambda sets each tracking entry's CreatedAt to its local-time value when it
                // has one; a null CreatedAt stays null.
                authorizeTrackingList.ToList().ForEach(x => x.CreatedAt = (DateTime?)x.CreatedAt != null ? x.CreatedAt.Value.ToLocalTime() : x.CreatedAt);
                customerDetailEntity.AuthorizeTrackingList = authorizeTrackingList;
                // The JSON is produced before the save call, so the offline copy reflects the
                // entity as built here. It is used only when IsTerminal returns true.
                var jsonAddEditDAta = customerDetailEntity.JSONSerilaize();
                // This one call receives the whole entity: customer fields, child lists and
                // history records together.
                await _customerDB.SaveAddEditCustomerDetails(customerDetailEntity);

                if (IsTerminal())
                    await _customerDB.SaveOfflineCustomerData(jsonAddEditDAta); // this methods for offline

                // LoadingForm is cleared before the enquiry day and time information is saved.
                LoadingForm = false;
                SaveCustomerEnquiryDayAndTimeInformation();

                // In VPN mode the screen reloads its data unless it was opened from POS.
                // CustomerNameAdded records the number just saved whether or not a reload
                // happened.
                if (mSysVariables.PL_VPNModeOn)
                {
                    if (!_isFromPOS)
                        LoadInitialData();
                    CustomerNameAdded = CustomerNumber;
                }
                result = true;
            }
            catch (Exception ex)
            {
                // Any exception from building or saving lands here, including
                // PaymentTermsNotFound. LoadingForm is cleared even if it was never set, and the
                // caller receives false.
                result = false;
                LoadingForm = false;
                ErrorDialog.ShowDialog(ex, false);
            }
            return result;
        }
        #endregion
    }
}
