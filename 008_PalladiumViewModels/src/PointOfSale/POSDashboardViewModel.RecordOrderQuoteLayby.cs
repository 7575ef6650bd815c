/*
 * Records the current point-of-sale document as a sales order, quote or layby, and works out
 * cash-on-tender totals for the sale lines. Doc copies the view model's totals, optional fields,
 * numbering counters, BOM lists and payment data into one SalesHelperEntity. It then passes that
 * entity to POSDashboardDB to be recorded. On a terminal that is not adjusting, it also serializes
 * the entity for offline storage. The cash-on-tender handler changes line discounts for a while to
 * measure the cash totals, copies each line into CashOnTenderEntitis, then puts the original
 * discounts back.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports.Viewer.Wpf;
using Microsoft.Practices.ServiceLocation;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.Reports;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common;
using Palladium.ViewModels.HelperClasses;
using Palladium.Model;
using File = Palladium.Entities.File;
using Newtonsoft.Json.Linq;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Returns false only when FindDiscountService fails, and then nothing is recorded.
        /// Otherwise it records one document of the type picked by the checked flags, moves
        /// DocNumber to the recorded number and returns true.
        /// </summary>
        private async Task<bool> Doc()
        {
            POSDashboardDB dbo = null;
            string connectionString = string.Empty;

            // On failure the focus goes back to the search box so the user can carry on entering
            // items.
            if (!FindDiscountService())
            {
                FocusAutoSerch();
                return false;
            }

            // Only an adjustment made on a terminal needs the network and the terminal server's
            // configuration. In every other case, and when no configuration is found,
            // connectionString stays empty and is passed to POSDashboardDB as it is.
            if (IsTerminal() && IsAdjusting)
            {
                if (!CommonFunctions.CheckNet())
                    throw new InvalidUserOperationException("Internet connection must be available for tender process.");

                var config = GetTerminalServerConfiguration();
                if (config != null)
                    connectionString = MakeConnectionString(config.ServerName, config.Database, config.UserName, config.Password);
            }

            dbo = new POSDashboardDB(connectionString);

            // don't convert currency if customer currency and agency currency are the same, irrespective of the multicurrency option.
            bool isForeign = SystemVariables.PL_MulticurrencyEnabled && 0 != string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode);

            SalesHelperEntity entity = null;
            SalesHelperEntity obj = new SalesHelperEntity();
            obj.DocumentNumber = DocNumber;
            obj.SystemDate = DateTime.Now;
            obj.JournalDate = mSysVariables.dteSessionDate;
            obj.Required = mSysVariables.dteSessionDate;
            obj.UserName = CommonProperties.PL_oCurrentUser.UserName;
            obj.CustName = _customer;
            obj.SoldTo = _customerInfo;
            obj.ShipTo = ShipDescription;
            obj.IsReference = IsReferenceVisible;
            // POSReference is used only when the reference field is visible and not empty;
            // otherwise the drawer name becomes the reference.
            obj.Reference = !string.IsNullOrEmpty(POSReference) && IsReferenceVisible ? POSReference : PL_POSDrawerName;
            decimal discountAmount = Discount;
            // The first row that is marked as the apply-discount row, has a tax object and has tax
            // set up replaces Discount with its tax line subtotal. The break stops the loop there,
            // so any later matching rows are ignored.
            for (int i = 0; i < SalesEntities.Count; i++)
            {
                if (SalesEntities.ElementAt(i).TaxObject != null
                    && !oTaxCodes.TaxNotSetup
                    && SalesEntities.ElementAt(i).IsApplyDiscountRow)
                {
                    discountAmount = ((clTaxLine)SalesEntities.ElementAt(i).TaxObject).ReturnSubTotal();
                    break;
                }
            }
            // The gross subtotal adds back the size of the discount whatever its sign. For
            // example, SubTotal 90 and discountAmount -10 give 100.
            obj.SubTotal = SubTotal + Math.Abs(discountAmount);
            obj.DiscountAmount = discountAmount;
            obj.DiscountPercentage = DiscountPerc;
            obj.VAT = VATTotal;
            obj.Total = GrandTotal;
            obj.Notes = Notes;
            obj.SelectedSalesPerson = SalesPerson;
            obj.CurrencyCode = PL_HomeCurrencyCode;
            obj.Term = _custTerm;
            obj.Dept = PL_POSClearAcctDepartment;
            obj.PL_POSClearAcctDepartment = PL_POSClearAcctDepartment;
            obj.Field1 = OptionalField0 ?? string.Empty;
            obj.Field2 = OptionalField1 ?? string.Empty;
            obj.Field3 = OptionalField2 ?? string.Empty;
            obj.Field4 = OptionalField3 ?? string.Empty;
            obj.Field5 = OptionalField4 ?? string.Empty;
            obj.Field6 = OptionalField5 ?? string.Empty;
            obj.Field7 = OptionalField6 ?? string.Empty;
            obj.Field8 = OptionalField7 ?? string.Empty;
            obj.Field9 = OptionalField8 ?? string.Empty;
            obj.Field10 = OptionalField9 ?? string.Empty;
            obj.Field11 = OptionalField10 ?? string.Empty;
            obj.Field12 = OptionalField11 ?? string.Empty;
            // The formatted amounts use the customer's currency, while CurrencyCode below is set
            // to the home currency.
            obj.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(obj.SubTotal, CustomerCurrencyCode);
            obj.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(obj.DiscountAmount, CustomerCurrencyCode);
            obj.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VATTotal, CustomerCurrencyCode);
            obj.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(GrandTotal, CustomerCurrencyCode);
            obj.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode);
            obj.Field13 = OptionalField12;
            obj.Field14 = OptionalField13;
            obj.PL_VoucherIntegrationDisabled = SystemVariables.PL_VoucherIntegrationDisabled;
            obj.OrigDocNumber = DocNumber;
            obj.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
            obj.TaxNotSetup = oTaxCodes.TaxNotSetup;
            obj.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
            obj.IsOnAccount = _isOnAccount;
            // Only deposit tender types with a non-zero amount are kept.
            obj.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
            obj.PaymentPlanCashAmount = _paymentPlanDepositViewModel.CashAmount;
            obj.PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount;
            obj.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
            obj.PL_POSDrawerSessionID = PL_POSDrawerSessionID;
            obj.SalesEntities = SalesEntities;
            obj.NextCNNumber = _nextCNNumber;
            obj.CNNumber = CommonProperties.PL_oCurrentUser.CNNumber;
            obj.CurrencyCode = SystemVariables.PL_HomeCurrencyCode;
            obj.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
            obj.CreditNote = SystemVariables.CreditNote;
            obj.NextSONumber = _nextOrderNumber;
            obj.NextLBNumber = _nextLBNumber;
            obj.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
            obj.LBNumber = CommonProperties.PL_oCurrentUser.LBNumber;
            obj.NextQuoteNumber = _nextQuoteNumber;
            obj.CreditRequest = SystemVariables.CreditRequest;
            obj.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
            obj.CRNumber = CommonProperties.PL_oCurrentUser.CRNumber;
            obj.CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
            obj.IsAutoApplyCreditNotes = SystemVariables.PL_AutoApplyCreditNotes;
            obj.AuthorizeTrackingList = _authorizeTrackingList;
            obj.NextInvoiceNumber = _nextInvoiceNumber;
            obj.OptionalFieldsValue = GetOptionalFieldsValue();
            obj.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
            obj.PayScrnAmount = GrandTotal;
            obj.PL_POSDrawerName = PL_POSDrawerName;
            obj.CustomerNumber = Customer;
            obj.IsAdjusting = IsAdjusting;

            // SaveBOMs is called before _listBOM and _listInvBinExtRowIdBOM are read below.
            SaveBOMs();

            // The ObservableCollection constructor copies the items into a new collection, so
            // adding or removing items in _listBOM later does not change obj.ListBOM.
            obj.ListBOM = new System.Collections.ObjectModel.ObservableCollection<InvBOMEntity>(_listBOM);
            obj.ListInvBinExtRowid = _listInvBinExtRowIdBOM;
            obj.RevisionNumber = RevisionNumber;
            obj.AutoCompleteEntity = GetOptionalFieldsValue();
            // Each call gets a new GUID, so two runs never share an order GUID.
            obj.OrderDocGUID = Guid.NewGuid();
            // FOR MULTI CURRENCY
            obj.ProfitCenterUID = CenterID;
            obj.ExchangeValue = ExchangeValue;
            obj.CustomerCurrencyCode = CustomerCurrencyCode;
            obj.IsForeign = isForeign;
            // The type defaults to sales order. The flags are tested in the order order, quote,
            // layby, and the first true one wins. That flag's auto text replaces the Notes set
            // earlier. If no flag is set, the document is recorded as an order with the user's
            // notes.
            ARSalesType transactionType = ARSalesType.Sales_Order;
            if (IsOrderChecked)
            {
                obj.Notes = _AutoSO;
                transactionType = ARSalesType.Sales_Order;
            }
            else if (IsQuoteChecked)
            {
                obj.Notes = _AutoQuote;
                transactionType = ARSalesType.Quote;
            }
            else if (IsLBChecked)
            {
                obj.Notes = _AutoLB;
                transactionType = ARSalesType.Layby;
            }
            obj.TransactionType = (byte)transactionType;

            // Split-payment data is copied only when that view model exists. The on-account part
            // is the split total minus the non-account payments; for example, 150 minus 100 leaves
            // 50 on account.
            if (_splitPaymentsViewModel != null)
            {
                obj.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                obj.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                obj.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                obj.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat
                    .FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, SystemVariables.PL_HomeCurrencyCode);
                obj.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.SplitOrderTotalNonAccountPayment;
                obj.PaymentAccount = _splitPaymentsViewModel.SplitOrderTotal - _splitPaymentsViewModel.SplitOrderTotalNonAccountPayment;
            }

            // A new layby, one that is not an adjustment, carries the amount tendered and a
            // receipt helper. The helper is awaited here so that it exists before RecordLayby
            // runs.
            if (IsLBChecked && !IsAdjusting)
            {
                obj.TotalLaybyTendered = _totalTendered;
                obj.ReceiptsHelper = await PrepareLaybyReceiptHelperEntity(obj);
            }

            // sales refers to the same object as obj, not a copy. Clearing oTaxCodes through sales
            // below therefore also clears it on obj before it is recorded.
            SalesHelperEntity sales = obj;

            // to prevent deserializer ignoring oTaxCodes.
            if (IsLBChecked && !IsAdjusting)
            {
                sales.ReceiptsHelper.oTaxCodes = null;
            }

            // Every branch records the document first and only then serializes it. The serialized
            // JSON holds the entity as it is after the record call. On a terminal outside an
            // adjustment it is saved as offline data under code 1 for orders, 2 for quotes and 3
            // for laybys.
            if (transactionType == ARSalesType.Sales_Order)
            {
                if (IsTerminal() && !IsAdjusting)
                {
                    entity = await dbo.RecordOrder(obj, false);
                    string s = sales.JSONSerilaize<SalesHelperEntity>();
                    await dbo.SaveOfflineDocumentData(s, 1);
                }
                else
                {
                    entity = await dbo.RecordOrder(obj, false);
                }
                // The counter goes up only after the record call returns. If RecordOrder throws,
                // the exception leaves the method and the next order number is not used up.
                _nextOrderNumber++;
            }
            else if (IsQuoteChecked)
            {
                if (IsTerminal() && !IsAdjusting)
                {
                    entity = await dbo.RecordQuote(obj, false);
                    string s = sales.JSONSerilaize<SalesHelperEntity>();
                    await dbo.SaveOfflineDocumentData(s, 2);
                }
                else
                {
                    entity = await dbo.RecordQuote(obj, false);
                }

                _nextQuoteNumber++;
            }
            else if (IsLBChecked)
            {
                if (IsTerminal() && !IsAdjusting)
                {
                    entity = await dbo.RecordLayby(obj, false);
                    sales.ReceiptsHelpers = obj.ReceiptsHelpers;
                    string s = sales.JSONSerilaize<SalesHelperEntity>();
                    await dbo.SaveOfflineDocumentData(s, 3);
                }
                else
                {
                    entity = await dbo.RecordLayby(obj, false);
                }

                _nextLBNumber++;
            }
            // DocNumber takes the number of the recorded entity, which is the number the caller
            // then sees.
            DocNumber = entity.DocumentNumber;
            return true;
        }

        /// <summary>
        /// The handler is async void, so every exception is caught here and shown in a dialog
        /// rather than passed on. It applies cash-price discounts for a while, reads the totals,
        /// copies the lines, then restores the original discounts.
        /// </summary>
        private async void btnCashOnTender_ClickAsync(object sender, RoutedEventArgs e)
        {
            try
            {
                GrandTotalForCashOnTender = 0; // must reset for run again
                SubTotalForCashOnTender = 0; // must reset for run again
                GrandTotalDCForCashOnTender = 0; // must reset for run again
                SavingOnCashOnTender = 0; // must reset for run again
                PayableForCashOnTender = 0; // must reset for run again
                // Each run starts a new list, so lines from an earlier run are not kept.
                CashOnTenderEntitis = new List<SalesEntity>();

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // The discount is saved on every row before any change, so the restore loop
                    // can put it back.
                    SalesEntities[i].OrigDiscountPercent = SalesEntities[i].DiscountPercentage;
                    // Only rows with a cash price, a positive quantity and a non-zero price are
                    // considered.
                    if (SalesEntities[i].CashPrice != null && SalesEntities[i].Qty > 0 && SalesEntities[i].Price != 0)
                    {
                        decimal DiscountPerc = CalculateDiscount(SalesEntities[i].Price, (decimal)SalesEntities[i].CashPrice);

                        // If the cash discount is no better than the row's discount, the cash
                        // price is cleared. For example, a row at 10% whose cash price gives 5%
                        // loses its cash price, leaves the cash list and is not touched by the
                        // restore loop.
                        if (DiscountPerc <= SalesEntities[i].DiscountPercentage)
                        {
                            SalesEntities[i].CashPrice = null;
                        }
                        else
                        {
                            SalesEntities[i].DiscountPercentage = DiscountPerc;
                            GridAfterEdit(7, i);
                        }
                    }
                }
                // The totals are refreshed so that GrandTotal, GrandTotalDC and SubTotal below
                // reflect the cash discounts.
                RefreshApplyDiscount(true);

                GrandTotalForCashOnTender = GrandTotal;
                GrandTotalDCForCashOnTender = GrandTotalDC;
                SubTotalForCashOnTender = SubTotal;
                List<SalesEntity> list = new List<SalesEntity>();
                // Only rows that still hold a cash price go into the payable cash total.
                list = SalesEntities.Where(s => s.CashPrice != null).ToList();
                PayableForCashOnTender = CalcTotalsCash(list);
                // we have calculated what we want, now we should set it back...

                bool isCashOnTenderDisc = false;
                try
                {
                    // The included flag comes from the first definition of the current tax code.
                    // When tax is not set up, or any exception is thrown, the flag is false.
                    isCashOnTenderDisc = oTaxCodes.TaxNotSetup ? false : oTaxCodes.get_Code(_taxCode).get_Definition(0).Included;
                }
                catch
                {
                    isCashOnTenderDisc = false;
                }

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Each row is copied with CashPrice falling back to Price. Math.Round uses
                    // banker's rounding by default, so 12.345 becomes 12.34. AmountIncTax adds the
                    // row tax only when tax is not included.
                    SalesEntity fake = new SalesEntity();
                    fake.Number = SalesEntities[i].Number;
                    fake.Description = SalesEntities[i].Description;
                    fake.Qty = SalesEntities[i].Qty;
                    fake.Price = SalesEntities[i].Price;
                    fake.IsCashAmountApplied = SalesEntities[i].CashPrice != null;
                    fake.CashPrice = SalesEntities[i].CashPrice ?? SalesEntities[i].Price;
                    fake.CashPrice = Math.Round((decimal)fake.CashPrice, 2);
                    fake.DiscountPercentage = SalesEntities[i].DiscountPercentage;
                    fake.Amount = SalesEntities[i].Amount;
                    fake.Tax = SalesEntities[i].Tax;
                    fake.AmountIncTax = fake.Amount + (isCashOnTenderDisc ? 0 : SalesEntities[i].Tax);
                    fake.OrigDiscountPercent = SalesEntities[i].OrigDiscountPercent;
                    CashOnTenderEntitis.Add(fake);
                }

                // Only rows that still hold a cash price and a positive quantity get their saved
                // discount back, which undoes the change made in the first loop.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities[i].CashPrice != null && SalesEntities[i].Qty > 0)
                    {
                        SalesEntities[i].DiscountPercentage = SalesEntities[i].OrigDiscountPercent;
                        GridAfterEdit(7, i);
                    }
                }
                // A second refresh brings the grid totals back to the restored discounts.
                RefreshApplyDiscount(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
