/*
 * Builds one SalesHelperEntity from the dashboard's current sale and hands it to
 * POSDashboardDB.ProcessInvoice to save the invoice. It then advances the local next-invoice or
 * next-credit-note counter and records the saved document number. On a terminal that is converting
 * a sales order or quote, it needs an internet connection, builds a connection string from
 * GetTerminalServerConfiguration and rebuilds each line's tax object before saving. On a terminal
 * in other cases, the serialized helper is also stored as offline invoice data.
 * GenerateReceiptsCustomerEntity separately maps a SalesHelperEntity into a
 * ReceiptsCustomerEntity, adding home-currency amounts when the customer is foreign.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.AccountsReceivable;
using GalaSoft.MvvmLight.Threading;
using CommonProperties = Palladium.ViewModels.HelperClasses.CommonProperties;
using System.Windows.Forms;
using Palladium.Entities.CommonEntity;
using GalaSoft.MvvmLight.Ioc;
using Microsoft.Practices.ServiceLocation;
using System.Media;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Process Invoice
        /// <summary>
        /// This method is used to save the invoice data to db.
        /// </summary>
        private async Task<bool> ProcessInvoice()
        {
            // Any exception from building or saving the invoice is rethrown to the caller, so the
            // method returns true only when every step finished.
            try
            {
                // isTerminal marks a terminal install. isSync is set only when a terminal is also
                // converting a sales order or quote. Both flags go to ProcessInvoice and decide
                // whether offline data is saved below.
                bool isTerminal = false;
                bool isSync = false;
                // Stays empty unless the sync path gets a configuration back, and is passed
                // unchanged to POSDashboardDB and SaveOptionalFieldsAutoComplete.
                string connectionString = string.Empty;
                if (IsTerminal())
                {
                    isTerminal = true;
                    if (IsSoToInvoice || IsQuoteToInvoice)
                    {
                        // Converting an order or quote on a terminal stops here with an
                        // InvalidUserOperationException, before any database call, when CheckNet
                        // reports no connection.
                        if (!CommonFunctions.CheckNet())
                        {
                            throw new InvalidUserOperationException("Internet connection must be available for tender process.");
                        }
                        var conStringData = GetTerminalServerConfiguration();
                        if (conStringData != null)
                        {
                            connectionString = MakeConnectionString(conStringData.ServerName, conStringData.Database, conStringData.UserName, conStringData.Password);
                        }
                        // isSync is set even when no configuration came back, so the sync steps
                        // then run with the empty connection string.
                        isSync = true;
                    }
                }
                POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);

                // The comparison is case-sensitive. For example, with multicurrency on and a
                // customer code EUR against a home code ZAR, the sale is foreign. With
                // multicurrency off, it is never foreign, whatever the codes are.
                bool isForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                // Get Invoice DocNumber
                await posDashboardDB.GetInvoiceDoc(DocNumber);
                // *****************************
                // * Get LinkedAcctTrans & LinkedAcct
                // *****************************
                LinkedAccount oLinkAcct = null;
                var oLinkAcctInt = new LinkedAccount(DocumentDate);
                // Linked accounts at the start of the current year supply the current-year current
                // earnings and retained earnings accounts for the GL helper.
                var oLinkAcctCurrent = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                var oLinkAcctSessionDate = new LinkedAccount(mSysVariables.dteSessionDate);
                GLEntryHelperEntity oGLHelper = new GLEntryHelperEntity()
                {
                    CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    InventoryFix = SystemVariables.InventoryFix,
                    CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                    LinkedAcctCY_CurrentEarnings = oLinkAcctCurrent.CurrentEarnings,
                    LinkedAcctCY_RetainedEarnings = oLinkAcctCurrent.RetainedEarnings,
                };
                // Linked accounts at the document date supply the currency exchange and current
                // earnings accounts used for the transaction itself.
                oLinkAcct = new LinkedAccount(DocumentDate);
                if (oGLHelper != null && oLinkAcct != null)
                {
                    oGLHelper.LinkedAcctTrans_CurrencyExchange = oLinkAcct.CurrencyExchange;
                    oGLHelper.LinkedAcctTrans_CurrentEarnings = oLinkAcct.CurrentEarnings;
                }

                // The helper carries everything the save needs: header fields, totals, lines,
                // payments, document counters and options.
                SalesHelperEntity salesHelper = new Entities.SalesHelperEntity();
                salesHelper.DocumentNumber = DocNumber;
                salesHelper.Total = GrandTotal;
                // Both numbers equal DocNumber here. DocNumber itself is replaced after the save
                // by the number the database returns.
                salesHelper.OrigDocNumber = DocNumber;
                salesHelper.UserName = CommonProperties.PL_oCurrentUser.UserName;
                salesHelper.CustName = _customer;
                salesHelper.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
                salesHelper.GLHelper = oGLHelper;
                // SystemDate takes the clock time, while JournalDate and Required take the session
                // date, so journals follow the session and not today's date.
                salesHelper.SystemDate = DateTime.Now;
                salesHelper.JournalDate = mSysVariables.dteSessionDate;
                salesHelper.Required = mSysVariables.dteSessionDate;
                salesHelper.SerialNumberAdjusts = _serialNumberAdjusts;
                salesHelper.TaxNotSetup = oTaxCodes.TaxNotSetup;
                salesHelper.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
                salesHelper.IsOnAccount = _isOnAccount;
                // Only payment-plan tender types with a non-zero amount are passed on.
                salesHelper.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                salesHelper.PaymentPlanCashAmount = _paymentPlanDepositViewModel.CashAmount;
                salesHelper.PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount;
                salesHelper.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                salesHelper.PL_POSDrawerSessionID = PL_POSDrawerSessionID;

                // Starts from the Discount property and is replaced by the first discount row's
                // tax-line subtotal when tax is set up.
                decimal discountAmount = Discount;

                // Takes the first row that has a tax object and is marked as the apply-discount
                // row, then stops, so later discount rows are ignored. If tax is not set up, the
                // loop changes nothing.
                for (var i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities.ElementAt(i).TaxObject != null && !oTaxCodes.TaxNotSetup)
                        if (SalesEntities.ElementAt(i).IsApplyDiscountRow == true)
                        {
                            clTaxLine line = (clTaxLine)SalesEntities.ElementAt(i).TaxObject;
                            discountAmount = line.ReturnSubTotal();
                            break;
                        }
                }
                // Math.Abs adds the discount back whatever its sign. For example, SubTotal 450
                // with a discount of -50 or 50 gives 500, while DiscountAmount keeps its sign.
                salesHelper.SubTotal = SubTotal + Math.Abs(discountAmount);
                salesHelper.DiscountAmount = discountAmount;
                salesHelper.DiscountPercentage = DiscountPerc;
                salesHelper.VAT = VATTotal;
                salesHelper.PL_POSDrawerName = PL_POSDrawerName;
                salesHelper.SalesEntities = SalesEntities;
                salesHelper.SoldTo = _customerInfo;
                salesHelper.ShipTo = ShipDescription;
                salesHelper.IsReference = IsReferenceVisible;
                salesHelper.Reference = POSReference ?? string.Empty;
                salesHelper.CNReason = CNReason ?? string.Empty;
                salesHelper.Term = _custTerm;
                salesHelper.Field1 = OptionalField0 ?? string.Empty;
                salesHelper.Field2 = OptionalField1 ?? string.Empty;
                salesHelper.Field3 = OptionalField2 ?? string.Empty;
                salesHelper.Field4 = OptionalField3 ?? string.Empty;
                salesHelper.Field5 = OptionalField4 ?? string.Empty;
                salesHelper.Field6 = OptionalField5 ?? string.Empty;
                salesHelper.Field7 = OptionalField6 ?? string.Empty;
                salesHelper.Field8 = OptionalField7 ?? string.Empty;
                salesHelper.Field9 = OptionalField8 ?? string.Empty;
                salesHelper.Field10 = OptionalField9 ?? string.Empty;
                salesHelper.Field11 = OptionalField10 ?? string.Empty;
                salesHelper.Field12 = OptionalField11 ?? string.Empty;
                // Display strings are formatted in the customer's currency, while CurrencyCode and
                // PL_HomeCurrencyCode below carry the home currency.
                salesHelper.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHelper.SubTotal, CustomerCurrencyCode);
                salesHelper.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(salesHelper.DiscountAmount, CustomerCurrencyCode);
                salesHelper.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VATTotal, CustomerCurrencyCode);
                salesHelper.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(GrandTotal, CustomerCurrencyCode);
                salesHelper.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode);
                // Unlike Field1 to Field12, these two are not replaced with an empty string, so
                // they can stay null.
                salesHelper.Field13 = OptionalField12;
                salesHelper.Field14 = OptionalField13;
                salesHelper.NextCNNumber = _nextCNNumber;
                salesHelper.CNNumber = CommonProperties.PL_oCurrentUser.CNNumber;
                salesHelper.CurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                salesHelper.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                salesHelper.CreditNote = SystemVariables.CreditNote;
                salesHelper.Title = Title;
                salesHelper.ExistingSoNumber = ExistingSoNumber;
                salesHelper.IsSoToInvoice = IsSoToInvoice;
                salesHelper.ExistingQuoteNumber = ExistingQuoteNumber;
                salesHelper.IsQuoteToInvoice = IsQuoteToInvoice;
                salesHelper.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
                salesHelper.LBNumber = CommonProperties.PL_oCurrentUser.LBNumber;
                salesHelper.NextQuoteNumber = _nextQuoteNumber;
                salesHelper.CreditRequest = SystemVariables.CreditRequest;
                salesHelper.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
                salesHelper.CRNumber = CommonProperties.PL_oCurrentUser.CRNumber;
                salesHelper.SelectedSalesPerson = SalesPerson;
                salesHelper.CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                salesHelper.IsAutoApplyCreditNotes = SystemVariables.PL_AutoApplyCreditNotes;
                salesHelper.AuthorizeTrackingList = _authorizeTrackingList;
                salesHelper.NextInvoiceNumber = _nextInvoiceNumber;
                // GetOptionalFieldsValue is called twice: once here and once for
                // AutoCompleteEntity below.
                salesHelper.OptionalFieldsValue = GetOptionalFieldsValue();
                salesHelper.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
                salesHelper.PayScrnAmount = GrandTotal;
                salesHelper.Dept = PL_POSClearAcctDepartment;
                salesHelper.PL_POSClearAcctDepartment = PL_POSClearAcctDepartment;
                salesHelper.VATNoText = VATNo;
                salesHelper.AutoInv = _AutoInvoice;
                salesHelper.CustomerNumber = Customer;
                salesHelper.TransactionType = (byte)Constants.TransactionType.ClearScreen;
                salesHelper.IsLBToInvoice = IsLBToInvoice;
                // SaveBOMs runs before _listBOM is copied, so the helper gets the list as SaveBOMs
                // leaves it, in a new collection over the same items.
                SaveBOMs();
                salesHelper.ListBOM = new ObservableCollection<InvBOMEntity>(_listBOM);
                salesHelper.ListInvBinExtRowid = _listInvBinExtRowIdBOM;
                salesHelper.CustomerDefaultTenderType = _customerDefaultTenderType;
                salesHelper.SavingOnCashOnTender = SavingOnCashOnTender;
                salesHelper.NextRCNumber = _nextRCNumber;
                salesHelper.AutoCompleteEntity = GetOptionalFieldsValue();
                salesHelper.ProfitCenterUID = CenterID;
                salesHelper.ExchangeValue = ExchangeValue;
                salesHelper.CustomerCurrencyCode = CustomerCurrencyCode;
                salesHelper.IsForeign = isForeign;

                // Split-payment data is filled in only when a split-payment view model exists.
                // Otherwise these properties keep their defaults.
                if (_splitPaymentsViewModel != null)
                {
                    salesHelper.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                    salesHelper.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                    salesHelper.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                    salesHelper.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);

                    salesHelper.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.SplitOrderTotalNonAccountPayment;
                    // The on-account part of a split payment. For example, a split order total of
                    // 1000 with 600 paid by other tenders gives PaymentAccount 400.
                    salesHelper.PaymentAccount = _splitPaymentsViewModel.SplitOrderTotal - _splitPaymentsViewModel.SplitOrderTotalNonAccountPayment;
                }

                //Condition for Sync..for Calculating Tax on all fine requried for Sync Process
                if (isSync)
                {
                    // The sync path rebuilds the customer's exemptions from the tax names stored
                    // for the customer number and waits on the lookup synchronously. Each name is
                    // added only when the list is not empty.
                    CustomerExemptions = new clTaxExemptions();
                    ObservableCollection<string> tempExemptions = new ObservableCollection<string>(_commonAccessDB.GetTaxName(salesHelper.CustomerNumber).Result);
                    if (tempExemptions != null)
                        if (tempExemptions.Count > 0)
                        {
                            foreach (string element in tempExemptions)
                            {
                                CustomerExemptions.Add(element);
                            }
                        }
                    // Rows described as "Rounding" are skipped. For every other row, GetConnection
                    // runs and a new clTaxCodes is built. When tax is set up, a new clTaxLine is
                    // attached as the row's TaxObject, so the change shows on the lines held by
                    // salesHelper.
                    salesHelper.SalesEntities.Where(s => s.Description != "Rounding").ToList().ForEach(x =>
                    {
                        GetConnection();
                        clTaxExemptions tempEx = new clTaxExemptions();
                        // oTaxCodes is the class field, so it is replaced once per line and the
                        // last instance stays after the loop. It is built on the connection that
                        // GetConnection has just set.
                        oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Customer, ref connect);

                        if (!oTaxCodes.TaxNotSetup)
                        {
                            // Item exemptions are looked up per line from x.Number and kept apart
                            // from the customer exemptions. The tax line receives both lists.
                            List<string> oTaxInvSearch = new List<string>(_commonAccessDB.GetTaxInvNameForSync(x.Number));
                            foreach (string element in oTaxInvSearch)
                            {
                                tempEx.Add(element);
                            }
                            clTaxLine oTaxLineCode = new clTaxLine(ref oTaxCodes, ref this.CustomerExemptions, ref tempEx);
                            oTaxLineCode.InputTaxCode = x.TaxCode;
                            oTaxLineCode.InputLineAmount = x.Amount;
                            x.TaxObject = oTaxLineCode;
                        }
                    });
                }

                // The EFD entity is always cleared before saving.
                salesHelper.EFDInvoiceEntity = null;

                // The LPO is sent only when an order number is required. Otherwise an empty string
                // is sent.
                salesHelper.LPO = IsOrderNumberRequired ? LPO : string.Empty;
                // _splitPaymentsViewModel is dereferenced here with the same null check used above.
                if (_splitPaymentsViewModel != null)
                    salesHelper.FEFTPaymentList = _splitPaymentsViewModel.PrepairFEFTServiceRequest(_splitPaymentsViewModel.TenderTypesEntities, DocNumber, false, _splitPaymentsViewModel.posDrawer);
                // For Zambia, the country entity is filled, then given the lines and the split
                // payment's selected tender type and drawer. These two stay null when there is no
                // split-payment view model.
                if (_defaultOptions.IsESDEnabled)
                {
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        FillDataInZambiaCountryTransactionHelperEntity();
                        ZambiaCountryTransactionHelperEntity.SalesEntities = salesHelper.SalesEntities;
                        ZambiaCountryTransactionHelperEntity.SelectedTenderType = _splitPaymentsViewModel?.SelectedTenderType;
                        ZambiaCountryTransactionHelperEntity.posDrawer = _splitPaymentsViewModel?.posDrawer;
                        salesHelper.ZambiaCountryTransactionHelperEntity = ZambiaCountryTransactionHelperEntity;
                    }
                    else
                    {
                        salesHelper.ZambiaCountryTransactionHelperEntity = null;
                    }
                }
                else
                {
                    salesHelper.ZambiaCountryTransactionHelperEntity = null;
                }
                // Each country block sets its own property in every branch, so only the block
                // whose name matches ESDCountry attaches data, and the others are null or false.
                if (_defaultOptions.IsESDEnabled)
                {
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                    {
                        FillDataInKenyaCountryTransactionHelperEntity();
                        salesHelper.KenyaCountryTransactionHelperEntity = KenyaCountryTransactionHelperEntity;
                    }
                    else
                    {
                        salesHelper.KenyaCountryTransactionHelperEntity = null;
                    }
                }
                else
                {
                    salesHelper.KenyaCountryTransactionHelperEntity = null;
                }
                if (_defaultOptions.IsESDEnabled)
                {
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString())
                    {
                        salesHelper.IsUgandaCountryTransaction = true;
                    }
                    else
                    {
                        salesHelper.IsUgandaCountryTransaction = false;
                    }
                }
                else
                {
                    salesHelper.IsUgandaCountryTransaction = false;

                }

                //__________Process Invoice____________
                SalesHelperEntity recordResult = await posDashboardDB.ProcessInvoice(salesHelper, isSync, isTerminal);
                // The helper is serialized after the save call. The JSON is stored only on a
                // terminal that is not syncing, as the offline copy of the invoice.
                string JSONEncodeObj = salesHelper.JSONSerilaize();

                if (isTerminal && !isSync)
                {
                    await posDashboardDB.SaveOfflineInvoiceData(JSONEncodeObj);
                }

                // Uses the same connection string as the save, which is empty outside the sync
                // path.
                SaveOptionalFieldsAutoComplete(connectionString);
                // Picks which counter advances. A positive total moves the invoice counter. A zero
                // total whose first line has a negative Qty moves the credit-note counter. A zero
                // total with no lines or a non-negative first Qty moves the invoice counter. Any
                // negative total, such as -20, moves the credit-note counter.
                if (GrandTotal >= 0)
                {
                    if (GrandTotal == 0 && SalesEntities.Count > 0 ? SalesEntities.FirstOrDefault().Qty < 0 : false)
                        _nextCNNumber += 1;
                    else
                        _nextInvoiceNumber += 1;
                }
                else
                {
                    _nextCNNumber += 1;
                }

                // From here on, the dashboard shows the number the save actually used.
                DocNumber = recordResult.DocumentNumber;
                bool isOnlineStore = false;
                // Only a terminal converting an order or quote is flagged as an online store. It
                // pushes its next document numbers back to the terminal store.
                if (IsTerminal())
                {
                    if (IsSoToInvoice || IsQuoteToInvoice)
                    {
                        isOnlineStore = true;
                        UpdateNextDocNumberForTerminal(recordResult);
                        // Unless the sale is on account, the receipt counter is stored through the
                        // _posDashboardDB field, not the local instance built above. For example,
                        // a NextRCNumber of 41 is saved and the local counter becomes 42.
                        if (!salesHelper.IsOnAccount)
                        {
                            await _posDashboardDB.UpdateNextRCNumberForTerminal(salesHelper.NextRCNumber);
                            _nextRCNumber = salesHelper.NextRCNumber + 1;
                        }
                    }
                }
                // The flag is passed as the text "True" or "False".
                SaveLastInvoiceDetails(DocNumber, isOnlineStore.ToString());
                return true;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Maps a saved sale into a receipts entry. The foreign test is the same one ProcessInvoice
        /// applies: multicurrency on and a customer currency different from the home code.
        /// </summary>
        private ReceiptsCustomerEntity GenerateReceiptsCustomerEntity(SalesHelperEntity salesHelperEntity)
        {
            bool IsForeign = false;
            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
            {
                IsForeign = true;
            }
            else { IsForeign = false; }

            ReceiptsCustomerEntity rcEntity = new ReceiptsCustomerEntity();
            rcEntity.CustName = salesHelperEntity.CustName;
            rcEntity.Reference = salesHelperEntity.Reference;
            rcEntity.DocumentNumber = salesHelperEntity.DocumentNumber;
            rcEntity.JournalDate = salesHelperEntity.JournalDate;
            rcEntity.OrderNumber = salesHelperEntity.DocumentNumber;
            if (!IsForeign)
            {
                // For a home-currency sale, Total 115 with VAT 15 gives 100 exclusive and 115
                // inclusive, and all home-currency and discount fields are zero.
                rcEntity.OrigAmountExcl = salesHelperEntity.Total - salesHelperEntity.VAT;
                rcEntity.OrigAmountIncl = salesHelperEntity.Total;
                rcEntity.OrigHome = 0;
                rcEntity.DueAmountIncl = salesHelperEntity.Total;
                // A zero Total gives 0 without dividing. Any other Total gives Total minus VAT,
                // 100 in the example above.
                rcEntity.DueAmountExcl = salesHelperEntity.Total != 0 ? (salesHelperEntity.Total - salesHelperEntity.VAT) * (salesHelperEntity.Total / salesHelperEntity.Total) : 0;
                rcEntity.DueAmtHome = 0;
                rcEntity.DiscAvailF = 0;
                rcEntity.DiscAvailable = 0;
            }
            else
            {
                rcEntity.OrigAmountExcl = salesHelperEntity.Total - salesHelperEntity.VAT;
                rcEntity.OrigAmountIncl = salesHelperEntity.Total;
                // For a foreign sale, OrigHome multiplies the Total by ExchangeValue, while
                // DueAmtHome below uses ExchangeRate. For example, Total 100 at 18.5 gives 1850.
                rcEntity.OrigHome = salesHelperEntity.Total * ExchangeValue;
                rcEntity.DueAmountIncl = salesHelperEntity.Total;
                rcEntity.DueAmountExcl = salesHelperEntity.Total != 0 ? (salesHelperEntity.Total - salesHelperEntity.VAT) * (salesHelperEntity.Total / salesHelperEntity.Total) : 0;
                rcEntity.DueAmtHome = salesHelperEntity.Total * ExchangeRate;
                rcEntity.DiscAvailF = 0;
                rcEntity.DiscAvailable = 0;
            }

            // Every entry is typed as an invoice with LngID 0, and its variance, actual prepay and
            // actual home amounts start at zero.
            rcEntity.TransType = (int)Constants.CreateDocument.Invoice;
            rcEntity.LngID = 0;
            rcEntity.Variance = rcEntity.ActPrepayAmt = rcEntity.ActHomeAmt = 0;
            rcEntity.Variance = 0;
            // ReceiptsAmt comes from the view model's SubTotal, not from the helper. ReceiptAmount
            // comes from the helper's lay-by tendered total.
            rcEntity.ReceiptsAmt = SubTotal;
            rcEntity.ReceiptAmount = salesHelperEntity.TotalLaybyTendered;
            // Each call stamps a new GUID, so calling this twice for one sale gives two distinct
            // entries.
            rcEntity.GUID = Guid.NewGuid();
            return rcEntity;
        }


        #endregion

    }
}
