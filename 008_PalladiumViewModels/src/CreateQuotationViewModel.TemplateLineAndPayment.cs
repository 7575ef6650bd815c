/*
 * Fills a quotation grid line from inventory data once a part number is entered, resolves the
 * details of the chosen payment method, and opens the split-payment form. Line filling reads
 * preloaded lookup lists of standard costs, items and dated prices and writes the row in
 * ProcessDocDTEntities. It also updates shared document state such as Weight, Volumetric and the
 * buyout counter before the line margin is recomputed. Payment handling fetches the tender type,
 * checks ledger access for the current user, derives the payment currency and exchange rate, and
 * shows or hides the account and change fields. The split-payment click loads a reused
 * SplitPaymentsViewModel with the document total and currency, then raises
 * EventOpenSplitPaymentForm, and marks the document as split-paid when that succeeds.
 */
using GalaSoft.MvvmLight.Messaging;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Fills grid row `row` from the inventory item whose number was typed into it. An empty
        /// number only re-validates the grid. An unknown number clears the row and passes the text
        /// to the item picker. A failure clears the row and shows the error. Only a row that gets
        /// past these cases goes on to set OpenQty, the margin and, for buyout items, the buyout
        /// cost.
        /// </summary>
        private async void SetGridValuesForJobTemplate(int row)
        {
            decimal temporaryStoragePrice;
            // Set only when this call adds a buyout item, so BuyoutCost at the end runs for this
            // row alone. This method only ever sets _isBuyoutItemSelected to true.
            bool isBuyoutItemSelectedFlag = false;
            string Part = ProcessDocDTEntities.ElementAt(row).Number;

            // Editing of the row is allowed only once it carries a part number.
            SetAllowEditing(!string.IsNullOrEmpty(Part) ? true : false);

            if (string.IsNullOrEmpty(Part))
            {
                ValidateGridAddNewIfNeeded(false, false, false);
                return;
            }
            try
            {
                // Each lookup uses a preloaded list and takes the first entry with this part
                // number. An empty or null list gives cost 0 and no item.
                _standardCost = (invStandardCostList != null && invStandardCostList.Count() > 0) ? invStandardCostList.FirstOrDefault(i => i.PartNumber == Part).StandardCost : 0;
                _invList = (invItemList != null && invItemList.Count() > 0) ? invItemList.FirstOrDefault(i => i.PartNumber == Part) : null;
                temporaryStoragePrice = 0;
                try
                {
                    // A dated price applies when DocumentDate lies between the entry's start and
                    // end dates, both inclusive. If this lookup throws, the empty catch leaves the
                    // price at 0, which means no dated price.
                    temporaryStoragePrice = (invPriceListByDateList != null && invPriceListByDateList.Count() > 0)
                                                    ? invPriceListByDateList.FirstOrDefault(a => DocumentDate >= a.StartDate && DocumentDate <= a.EndDate && a.PartNumber == Part).Price : 0;
                }
                catch
                {
                }
                if (_invList != null)
                {
                    // _isNewLine is true while the row is being filled and is cleared at the end
                    // of this block.
                    _isNewLine = true;
                    if (_invList.Type == 5)
                        ProcessDocDTEntities.ElementAt(row).Unit = "Each";
                    else
                        ProcessDocDTEntities.ElementAt(row).Unit = _invList.SellUnit;

                    ProcessDocDTEntities.ElementAt(row).StockUnit = _invList.SellStockUnit;

                    // Only inventory items keep their own sell-from-stock factor. Every other type
                    // gets a factor of 1, so StockQty for a buyout row equals its entered
                    // quantity.
                    if (_invList.Type == ItemTypes.Inventory)
                        ProcessDocDTEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).SellFromStock = 1;

                        // Each buyout row adds one to _buyoutItemSelected and refreshes the
                        // buyout-cost button.
                        if (_invList.Type == ItemTypes.BuyOut)
                        {
                            _isBuyoutItemSelected = true;
                            _buyoutItemSelected = _buyoutItemSelected + 1;
                            isBuyoutItemSelectedFlag = true;
                            EnableDisableBOCostBtn();
                        }
                    }

                    // An exchange value of 0 is replaced by 1 before pricing.
                    if (ExchangeValue == 0)
                    {
                        ExchangeValue = 1;
                    }
                    // Price is the item's selling price. It is 0 when the selling price is 0, or
                    // when the item shows a zero price and SumAvail is 0 or less.
                    if (_invList.Selling != 0)
                    {
                        if (_invList.ShowZeroSellingPrice && _invList.SumAvail <= 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).Price = 0;
                            ProcessDocDTEntities.ElementAt(row).OrigPrice = 0;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).Price = _invList.Selling;
                            ProcessDocDTEntities.ElementAt(row).OrigPrice = _invList.Selling;
                        }
                    }
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).Price = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigPrice = 0;
                    }

                    // OrigPrice is fixed here, before the dated price is applied, so it keeps the
                    // list price. Example: Selling 100 and a dated price of 90 give OrigPrice 100
                    // and Price 90. A dated price of 0 cannot override, because 0 stands for no
                    // dated price.
                    ProcessDocDTEntities.ElementAt(row).OrigPrice = ProcessDocDTEntities.ElementAt(row).Price;

                    if (temporaryStoragePrice != 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).Price = temporaryStoragePrice;
                    }

                    ProcessDocDTEntities.ElementAt(row).Type = _invList.Type;
                    ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(_invList.Type);
                    ProcessDocDTEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;
                    ProcessDocDTEntities.ElementAt(row).IsDiscountTAX = false;
                    // Keeps the row's current discount as its original discount.
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = ProcessDocDTEntities.ElementAt(row).DiscountPercentage;
                    // Serial items are marked "Unassigned" on invoices, and on job quotations only
                    // when the item also has serial dimensions. Every other case clears
                    // IsInventorySerial.
                    if (_invList.IsSerialType && (_transactionType == WSTransactionType.Invoice || (_transactionType == WSTransactionType.JobQuotation && _invList.IsSerialDimension)))
                    {
                        ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                        ProcessDocDTEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                    }
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                    }
                    // Margin is zeroed here and recomputed by GetLineMarginPercentage after the
                    // quantities are set.
                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = 0;

                    // Buyout rows are costed at the standard cost found above, which is 0 when
                    // that list is empty. Other types use the item's GPCalc.
                    if (ProcessDocDTEntities.ElementAt(row).Type == ItemTypes.BuyOut)
                    {
                        ProcessDocDTEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                    }
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).Cost = _invList.GPCalc;
                    }

                    if (_isSPLineLevel && SelectedSalesPerson == null)
                    {
                        // Copies the salesperson from the row above whenever there is one. Row 0
                        // takes SelectedSalesPerson, which is null on this path.
                        if (ProcessDocDTEntities.Count > 0 && row > 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).SalesPerson = ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                            ProcessDocDTEntities.ElementAt(row).PreviousSalesperson = ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).SalesPerson = SelectedSalesPerson;
                            ProcessDocDTEntities.ElementAt(row).PreviousSalesperson = SelectedSalesPerson;

                        }
                    }

                    ProcessDocDTEntities.ElementAt(row).IsVoucherEnabled = _invList.IsVoucherEnabled;
                    ProcessDocDTEntities.ElementAt(row).VoucherCode = _invList.VoucherCode;
                    ProcessDocDTEntities.ElementAt(row).DimensionProfile = _invList.DimProCode;
                    ProcessDocDTEntities.ElementAt(row).SOQty = 0;
                    ProcessDocDTEntities.ElementAt(row).SOQtyRemain = 0;
                    ProcessDocDTEntities.ElementAt(row).Extended = _invList.ExtendedDesc;
                    ProcessDocDTEntities.ElementAt(row).IsSOToSI = false;
                    ProcessDocDTEntities.ElementAt(row).IsSQToSI = false;
                    ProcessDocDTEntities.ElementAt(row).SODocNum = string.Empty;
                    ProcessDocDTEntities.ElementAt(row).SQDocNum = string.Empty;
                    // Weights use the item's own SellFromStock, not the row's value, which
                    // non-inventory rows set to 1 above. Example: Mass 2 and SellFromStock 6 give
                    // ItemWeight 12.
                    ProcessDocDTEntities.ElementAt(row).ItemWeight = _invList.Mass * _invList.SellFromStock;
                    ProcessDocDTEntities.ElementAt(row).VolumetricWeight = _invList.VolumetricWeight * _invList.SellFromStock;
                    ProcessDocDTEntities.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;
                    ProcessDocDTEntities.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;
                    ProcessDocDTEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;
                    // Weight and Volumetric are document totals, and each fill adds to them when
                    // processing documents are active. The addition is the item's mass and
                    // volumetric weight times the absolute factor, so a factor of -6 adds the same
                    // as 6. Otherwise both totals are reset to 0.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight += _invList.Mass * Math.Abs(_invList.SellFromStock);
                        Volumetric += _invList.VolumetricWeight * Math.Abs(_invList.SellFromStock);
                    }
                    else
                    {
                        decimal defaultWeightVal = 0;
                        Volumetric = defaultWeightVal;
                        Weight = defaultWeightVal;
                    }
                    // StockQty takes the quantity field of the transaction type: JobQty for job
                    // quotations, InvoicedQty for invoices, and Qty for orders and all other
                    // types. Inventory and buyout rows multiply it by the row's SellFromStock and
                    // round to 4 places, so JobQty 3 with factor 12 gives 36.
                    if (ProcessDocDTEntities.ElementAt(row).Type == ItemTypes.Inventory || ProcessDocDTEntities.ElementAt(row).Type == ItemTypes.BuyOut)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.Order:
                                ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round((ProcessDocDTEntities.ElementAt(row).Qty * (ProcessDocDTEntities.ElementAt(row).SellFromStock)), 4);
                                break;
                            case WSTransactionType.JobQuotation:
                                ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round((ProcessDocDTEntities.ElementAt(row).JobQty * (ProcessDocDTEntities.ElementAt(row).SellFromStock)), 4);
                                break;
                            case WSTransactionType.Invoice:
                                ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round((ProcessDocDTEntities.ElementAt(row).InvoicedQty * (ProcessDocDTEntities.ElementAt(row).SellFromStock)), 4);
                                break;
                            default:
                                ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round((ProcessDocDTEntities.ElementAt(row).Qty * (ProcessDocDTEntities.ElementAt(row).SellFromStock)), 4);
                                break;
                        }
                    }
                    else if (ProcessDocDTEntities.ElementAt(row).Type == ItemTypes.Service)
                    {
                        // Service rows take the quantity unchanged, with no factor.
                        switch (_transactionType)
                        {
                            case WSTransactionType.Order:
                                ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.JobQuotation:
                                ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.Invoice:
                                ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;
                            default:
                                ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        // Any other item type counts as one unit, with StockQty 1 and both units
                        // "Each". These writes go to _processDocDTEntities directly rather than
                        // through ProcessDocDTEntities.
                        _processDocDTEntities.ElementAt(row).StockQty = 1;
                        _processDocDTEntities.ElementAt(row).Unit = "Each";
                        _processDocDTEntities.ElementAt(row).StockUnit = "Each";
                    }

                    _isNewLine = false;
                }
                else
                {
                    // No item matches the part, so the row is replaced by an empty entity and
                    // focus returns to the Number cell. The typed text then becomes AutoSearch and
                    // is passed to PickInventoryItem.
                    ProcessDocDTEntities[row] = new SalesEntity();
                    FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                    AutoSearch = Part;
                    PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), AutoSearch);
                }
                // SetDecimal runs for both a filled row and a cleared one.
                SetDecimal(row, "");
            }
            catch (Exception ex)
            {
                // Any failure clears the row and returns before OpenQty and the margin are set.
                ProcessDocDTEntities[row] = new SalesEntity();
                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            // OpenQty uses the same quantity field per transaction type as StockQty, but without
            // the factor.
            switch (_transactionType)
            {
                case WSTransactionType.Order:
                    ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
                case WSTransactionType.JobQuotation:
                    ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                    break;
                case WSTransactionType.Invoice:
                    ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                    break;
                default:
                    ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
            }
            ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
            // BuyoutCost runs only when this call added a buyout item and
            // SystemVariables.PL_POSAIBC is set.
            if (isBuyoutItemSelectedFlag && SystemVariables.PL_POSAIBC)
            {
                BuyoutCost();
            }
        }

        /// <summary>
        /// Loads the selected payment method and sets the ledger account, payment currency,
        /// exchange value and the visibility of the account and change fields. While IsLoadingInv
        /// is set, only the on-account status is read. Errors are shown in a dialog, not thrown.
        /// </summary>
        public async Task GetPaymentMethodDetails()
        {
            try
            {
                _isOnAccount = false;
                if (!IsLoadingInv)
                {
                    // AccountNumber is first set to a spaced placeholder below. It is then
                    // overwritten with either the payment's account or this unspaced placeholder.
                    string accountNumber = "0000-0000";
                    string accountDesc = string.Empty;
                    TenderTypesEntity payment = await _commonAccessDB.GetPaymentMethodList(SelectedPayment);
                    AccountNumber = "0000 - 0000";
                    if (payment != null)
                    {
                        _isOnAccount = payment.IsAccount;
                        // A ledger number of "0" counts as none, so the account and description
                        // stay as placeholders.
                        if (!string.IsNullOrEmpty(payment.GLNumber) && payment.GLNumber != "0")
                        {
                            accountNumber = payment.GLNumber;
                            accountDesc = payment.Description;
                        }
                    }

                    var accountSecurity = new AccountSecurity();
                    LinkedAccount linkedAccountBal = new LinkedAccount(mSysVariables.dteSessionDate);
                    // The access check is made against the payment's ledger number. Access grants
                    // the payment's account; refusal falls back to the placeholder with no
                    // description.
                    if (await accountSecurity.GLAccountAccess(accountNumber, CommonProperties.PL_oCurrentUser.UserName))
                    {
                        AccountNumber = accountNumber;
                        AccountDescription = accountDesc;
                    }
                    else
                    {
                        AccountNumber = "0000-0000";
                        AccountDescription = string.Empty;
                    }

                    string currencyCode = string.Empty;

                    // The currency lookup uses accountNumber, which is still the placeholder when
                    // the payment has no usable ledger number. The result is used only when
                    // GLNumber is non-empty, with the home currency as fallback. So GLNumber "0"
                    // takes the placeholder account's currency, or the home currency when none is
                    // found.
                    CurrencyEntity currencyEntity = await new SplitPaymentsDB().GetAccountCurrency(accountNumber);
                    if (!string.IsNullOrEmpty(payment?.GLNumber))
                    {
                        currencyCode = currencyEntity != null ? currencyEntity.CurrencyCode : SystemVariables.PL_HomeCurrencyCode;
                    }
                    // A payment with no ledger number leaves currencyCode empty. Compared with a
                    // non-empty home code, it is then unequal, so the payment counts as foreign.
                    bool isForeign = string.Compare(currencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                    SelectedPaymentIsForeign = isForeign;
                    SelectedPaymentCurrency = currencyCode;
                    if (isForeign)
                    {
                        // Awaits the exchange rate lookup for the payment's currency.
                        SelectedPaymentExchangeValue = await GetExchangeRate(currencyCode);
                    }
                    else
                    {
                        SelectedPaymentExchangeValue = 1M;
                    }
                }
                else
                {
                    bool isOnAccount = await _commonAccessDB.GetAccountStatus(SelectedPayment);
                    _isOnAccount = isOnAccount;
                }
                // The account number, description and change fields are hidden for on-account
                // payments, for the split-payment entry, and when _isISTerm is set. Otherwise they
                // are shown.
                if ((_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm))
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
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Returns the currency's rate for the session date as a decimal, or 1 when the lookup
        /// gives null or an empty string. Convert.ToDecimal parses with the current culture and
        /// throws on text that is not a number; GetPaymentMethodDetails catches that and shows it.
        /// </summary>
        public async Task<decimal> GetExchangeRate(string customerCurrencyCode)
        {
            decimal exchangeValue = 1M;
            string exchangeRate = await _commonAccessDB.GetExchangeRate(customerCurrencyCode, mSysVariables.dteSessionDate);
            if (exchangeRate != null && exchangeRate.Count() > 0)
            {
                exchangeValue = Convert.ToDecimal(exchangeRate);
            }
            return exchangeValue;
        }

        /// <summary>
        /// Opens split payment for the document total. The split-payment view model is created once
        /// and reused on later clicks.
        /// </summary>
        private async void SplitPaymentButtonClick()
        {
            try
            {
                if (_splitPaymentsViewModel == null)
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                string docNumber = DocNumber;
                string currencyCode = string.Empty;
                // The form works in the customer's currency only when multicurrency is enabled and
                // that currency differs from the home currency. Otherwise it uses the home
                // currency.
                currencyCode = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 ? CustomerCurrencyCode : SystemVariables.PL_HomeCurrencyCode;

                bool termContains = false;
                // termContains tells the form whether the selected terms are among the COD term
                // names. It stays false when the name list or the selected terms are null or
                // empty.
                if (_CODTermNames != null && _CODTermNames.Count > 0 && SelectedTerms != null && SelectedTerms.Count() > 0)
                {
                    termContains = _CODTermNames.Contains(SelectedTerms);
                }

                // A zero total resets the payment to OnAccount and throws, so the catch below
                // shows the message and the form never opens.
                if (Total == 0)
                {
                    SelectedPayment = OnAccount;
                    throw new InvalidUserOperationException(ExceptionMessage.SplitPaymentWithZeroTotal);
                }

                await _splitPaymentsViewModel.LoadTheForm(Total, IsEnabledRecordButton, false, docNumber, currencyCode, IsSplitPmtUsed, termContains, "", false, false, "", false, false, false, false, false, 0M, ExchangeValue);

                // Split payment is recorded only when the form reports success and recording is
                // enabled. SelectedPayment becomes the split-payment entry if PaymentList holds
                // one, and null otherwise.
                if (OpenSplitPayment() && IsEnabledRecordButton)
                {
                    SelectedPayment = PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                    IsSplitPmtUsed = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Before the form opens, documents with ESD enabled for Zambia or Kenya fill that
        /// country's transaction helper entity. Returns false when EventOpenSplitPaymentForm has no
        /// handler, and otherwise the handler's result.
        /// </summary>
        private bool OpenSplitPayment()
        {
            if (_defaultOptions.IsESDEnabled)
            {
                if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                {
                    FillDataInZambiaCountryTransactionHelperEntity();
                }
            }
            if (_defaultOptions.IsESDEnabled)
            {
                if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                {
                    FillDataInKenyaCountryTransactionHelperEntity();
                }
            }
            return EventOpenSplitPaymentForm != null && EventOpenSplitPaymentForm(_splitPaymentsViewModel);
        }

    }
}
