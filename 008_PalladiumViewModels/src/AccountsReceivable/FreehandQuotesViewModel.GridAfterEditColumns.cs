/*
 * Recalculates a freehand quote line after one of its grid cells is edited, choosing the work by
 * which field changed. A part-number edit fills the line from up to three sources in turn: the
 * inventory record for the chosen price list, then the stored grid data, then fixed placeholder
 * values. It then applies price-by-date, customer discount, line total and tax. A description edit
 * only caps its length, and a quantity edit recomputes discount, amount, cost total and tax, then
 * runs the upsell prompt and container checks. The line's tax object is built in the part-number
 * path and read back in the quantity path, and shared state such as ExchangeValue, Weight,
 * Volumetric and _invList is updated along the way.
 */
using DevExpress.Mvvm;
using DevExpress.Mvvm.DataAnnotations;
using DevExpress.Mvvm.UI;
using DevExpress.Mvvm.UI.Interactivity;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable {
    public partial class FreehandQuotesViewModel : BaseViewModel {
        #region Generators

        /// <summary>
        /// Works on FreehandEntites[row] and compares fieldName against the description attributes
        /// of FreehandFieldName, so a field with no matching branch still reaches the closing
        /// GridAfterEditColumns call. isIgnoreManualTax is read only in the quantity branch. Unless
        /// an early return or a caught error ends it first, the method always finishes with that
        /// non-async GridAfterEditColumns call for the same row and field.
        /// </summary>
        private async Task GridAfterEditColumnsAsync(int row, string fieldName, bool isIgnoreManualTax = false) {
            try {
                // While this flag is set the method does nothing at all, not even the closing
                // GridAfterEditColumns call or the AutoSearch reset.
                if (_isDontCalcTotals) {
                    return;
                }

                // The search text is cleared on every edit that gets past the guard, whichever
                // field changed.
                AutoSearch = string.Empty;

                // Captured before branching. The part-number branch later swaps it for the part
                // number returned by inventory, so every later lookup uses that stored form rather
                // than what was typed.
                string partNumber = FreehandEntites.ElementAt(row).PartNumber;

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber)) == 0) {
                    try {
                        // Clearing the part number removes this line only, and then lets the grid
                        // add a fresh blank line.
                        if (String.IsNullOrEmpty(partNumber)) {
                            // The removal shifts every later line up by one index. Returning here
                            // skips contract pricing and the closing GridAfterEditColumns call.
                            FreehandEntites.RemoveAt(row);
                            ValidateGridAddNewIfNeeded();
                            return;
                        }

                        // The customer's own price list wins, and the default price list text is
                        // used only when the customer has none.
                        string priceList = string.Empty;

                        if (string.IsNullOrEmpty(_customerPriceList)) {
                            priceList = _defaultPricelistText;
                        }
                        else {
                            priceList = _customerPriceList;
                        }

                        bool goToRefreshData = false;
                        bool isKit = false;

                        // A null result means the part has no inventory record for this price
                        // list. The line then falls through to the grid-data lookup and, failing
                        // that, to placeholder values; goToRefreshData records whether some source
                        // has already filled the line.
                        _invList = await _freehandQuotesDB.GetFreehandInventoryData(partNumber, priceList, DocumentDate);

                        if (_invList != null) {
                            // PRI-241.1 / SD#92201 Inactive parts editable with older P2 version
                            if (_invList.IsInactive) {
                                goToRefreshData = true;
                                // The line is handed to the item picker with an empty search text,
                                // and the return skips pricing, tax and the closing
                                // GridAfterEditColumns call.
                                PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), "");
                                return;
                            }
                            FreehandEntites.ElementAt(row).PartNumber = _invList.PartNumber;
                            partNumber = _invList.PartNumber;

                            FreehandEntites.ElementAt(row).PartDesc = _invList.Desc;
                            // Quantity starts at the part's default sale quantity in this path,
                            // while the grid-data and placeholder paths start at 1.
                            FreehandEntites.ElementAt(row).Qty = _invList.DefaultSaleQty;
                            FreehandEntites.ElementAt(row).Unit = _invList.StockUnit;
                            FreehandEntites.ElementAt(row).Price = _invList.Selling;

                            if (ExchangeValue == decimal.Zero) {
                                // A zero rate is forced to one, so the cost divisions by
                                // ExchangeValue below and in the currency-mismatch step cannot
                                // divide by zero.
                                ExchangeValue = decimal.One;
                            }

                            // PPRO-68: Updated cost calculation logic
                            /*
                             *  IF value not zero & multicurrency is ON, then use the foreign cost & convert = Cost
                             *  IF value IS zero then use the home cost value directly = Cost
                             */
                            if (string.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled) {
                                // Foreign-currency path: the cost source is the vendor price when
                                // a vendor is named and its rounded price is non-zero, otherwise
                                // the inventory Price. It is divided by the exchange rate only
                                // when the vendor's currency differs from the quote currency.
                                // Example: vendor price 10.00 with rate 1.25 gives 10.00 / 1.25 =
                                // 8.00.
                                decimal cost = 0;

                                if (string.IsNullOrEmpty(_invList.VendorName)) {
                                    cost = Math.Round(_invList.Price, 2);
                                }
                                else {
                                    _vendorPrice = Math.Round(_invList.VendorPrice, 2);

                                    if (_vendorPrice == decimal.Zero) {
                                        cost = Math.Round(_invList.Price, 2);
                                    }
                                    else {
                                        cost = _vendorPrice;
                                    }
                                }

                                if (String.Compare(SelectedCurrencyCode, _invList.VendCurrency) != 0) {
                                    cost = cost / ExchangeValue;
                                }

                                cost = Math.Round(cost, 2);

                                FreehandEntites.ElementAt(row).Cost = cost;
                            }
                            else {
                                // Home-currency path: the same choice of vendor price or inventory
                                // Price, with no conversion. _vendorPrice is stored on the view
                                // model as well.
                                if (string.IsNullOrEmpty(_invList.VendorName)) {
                                    FreehandEntites.ElementAt(row).Cost = Math.Round(_invList.Price, 2);
                                }
                                else {
                                    _vendorPrice = Math.Round(_invList.VendorPrice, 2);

                                    if (_vendorPrice == decimal.Zero) {
                                        FreehandEntites.ElementAt(row).Cost = Math.Round(_invList.Price, 2);
                                    }
                                    else {
                                        FreehandEntites.ElementAt(row).Cost = _vendorPrice;
                                    }
                                }
                            }

                            // The MarkUp column holds a markup on cost when _isUseMarkup is set
                            // and a margin on price otherwise, so every recalculation below
                            // branches on this flag.
                            if (_isUseMarkup) {
                                if (_invList.Type == 11) {
                                    // For this inventory type no markup is computed here. isKit
                                    // makes the buyout step further down supply the MarkUp value
                                    // instead.
                                    isKit = true;
                                }
                                else {
                                    if (FreehandEntites.ElementAt(row).Cost == decimal.Zero) {
                                        // SID 223493 - Margin availableto be 100% in GP calculation for a free item
                                        // PPRO - 133
                                        FreehandEntites.ElementAt(row).MarkUp = 100;
                                    }
                                    else {
                                        // Markup is profit over cost: price 150 and cost 100 give
                                        // (150 - 100) / 100 * 100 = 50.00.
                                        decimal markup = (FreehandEntites.ElementAt(row).Price - FreehandEntites.ElementAt(row).Cost)
                                                        /FreehandEntites.ElementAt(row).Cost * 100;

                                        markup = Math.Round(markup, 2);

                                        FreehandEntites.ElementAt(row).MarkUp = markup;
                                    }
                                }
                            }
                            else {
                                // A zero price would make the margin division below fail, so the
                                // margin is set to zero instead.
                                if (FreehandEntites.ElementAt(row).Price == decimal.Zero) {
                                    FreehandEntites.ElementAt(row).MarkUp = decimal.Zero;
                                }
                                else {
                                    // Margin is profit over price: cost 100 and price 150 give (1
                                    // - 100/150) * 100 = 33.333..., rounded to 33.33.
                                    decimal margin = (decimal.One - (FreehandEntites.ElementAt(row).Cost /FreehandEntites.ElementAt(row).Price)) * 100;     
                                    margin = Math.Round(margin, 2);

                                    FreehandEntites.ElementAt(row).MarkUp = margin;
                                }
                            }

                            // Both are seeded with single-unit values. Amount is rebuilt below
                            // from quantity, price and discount, but TotalCost is not recomputed
                            // again in this branch.
                            FreehandEntites.ElementAt(row).Amount = FreehandEntites.ElementAt(row).Price;
                            FreehandEntites.ElementAt(row).TotalCost = FreehandEntites.ElementAt(row).Cost;
                            FreehandEntites.ElementAt(row).InvField1 = _invList.Field1;
                            FreehandEntites.ElementAt(row).InvField2 = _invList.Field2;
                            FreehandEntites.ElementAt(row).InvField3 = _invList.Field3;
                            FreehandEntites.ElementAt(row).InvField4 = _invList.Field4;
                            FreehandEntites.ElementAt(row).InvField5 = _invList.Field5;
                            FreehandEntites.ElementAt(row).InvField6 = _invList.Field6;
                            // Line-level user fields are blanked because the line now stands for a
                            // different part, and any earlier discount is dropped until the
                            // customer discount is looked up below.
                            FreehandEntites.ElementAt(row).LineField1 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField2 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField3 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField4 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField5 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField6 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField7 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField8 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField9 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField10 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField11 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField12 = string.Empty;
                            FreehandEntites.ElementAt(row).DiscountPercentage = decimal.Zero;
                            FreehandEntites.ElementAt(row).Discount = decimal.Zero;
                            FreehandEntites.ElementAt(row).VendName = _invList.VendorName;
                            FreehandEntites.ElementAt(row).IsDiscountTax = false;
                            FreehandEntites.ElementAt(row).IsCurrencyDifferes = false;

                            // Runs only when salespeople are kept per line and no header
                            // salesperson is chosen. Any row after the first copies the previous
                            // line's salesperson. Row 0 takes SelectedSalesPerson, which this
                            // condition has already required to be empty.
                            if (_isSPLineLevel && String.IsNullOrEmpty(SelectedSalesPerson)) {
                                // SID 241461 - Add new line from line should take prev entered/selected sales person
                                if (FreehandEntites.Count > 0 && row > 0) {
                                    FreehandEntites.ElementAt(row).SalesName = FreehandEntites.ElementAt(row - 1).SalesName;
                                    FreehandEntites.ElementAt(row).PreviousSalesPerson = FreehandEntites.ElementAt(row - 1).SalesName;
                                }
                                else {
                                    FreehandEntites.ElementAt(row).SalesName = SelectedSalesPerson;
                                    FreehandEntites.ElementAt(row).PreviousSalesPerson = SelectedSalesPerson;
                                }
                            }

                            FreehandEntites.ElementAt(row).PartExtendedDesc = _invList.ExtendedDesc;
                            FreehandEntites.ElementAt(row).ItemWeight = _invList.Mass;
                            FreehandEntites.ElementAt(row).VolumetricWeight = _invList.VolumetricWeight;
                            FreehandEntites.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;
                            FreehandEntites.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;

                            if (_defaultOptions.ActivateProcessingDoc) {
                                // The running totals grow by the part's mass and volume times its
                                // default quantity: mass 2.5 with quantity 4 adds 10 to Weight.
                                // When processing documents are off, both totals are reset to zero
                                // instead of added to.
                                Weight = Weight + _invList.Mass * _invList.DefaultSaleQty;
                                Volumetric = Volumetric + _invList.VolumetricWeight * _invList.DefaultSaleQty;
                            }
                            else {
                                decimal weightvolumetric = 0;
                                Weight = Volumetric = weightvolumetric;
                            }

                            #region Buyout

                            if (isKit) {
                                // For the kit case, MarkUp is overwritten with the buyout value
                                // for the part. The lookup uses _customerPriceList directly, not
                                // the default-list fallback chosen above.
                                FreehandEntites.ElementAt(row).MarkUp = _salesDB.GetBuyOutPricebyDocDate(_invList.PartNumber, _customerPriceList).Result;
                            }

                            #endregion
                            FreehandEntites.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber, false);

                            // Marks the line as filled so the grid-data and placeholder steps
                            // below are skipped.
                            goToRefreshData = true;
                        }
                        else {
                            goToRefreshData = false;
                        }

                        // This check uses VendName as it stands after the inventory step, and it
                        // needs both a vendor and a customer name.
                        if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(row).VendName) && !string.IsNullOrEmpty(CustName)) {
                            if (await CheckCurrencyCodeDiffers(row)) {
                                FreehandEntites.ElementAt(row).IsCurrencyDifferes = true;

                                // The record tag is cleared when it equals the system record tag
                                // before the warning dialog is shown.
                                if (_recordTag == SystemVariables.RecordTag) {
                                    _recordTag = string.Empty;
                                }

                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CurrencyCodeMismatched, SystemVariables.PL_NameVendors, SystemVariables.PL_NameCustomer, SystemVariables.PL_NameVendors),
                                                SystemVariables.ApplicationProductName,
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation);

                                // After the warning, the cost is replaced by the vendor's local
                                // price, converted only when the quote is in a foreign currency
                                // with multicurrency on. Example: 12.50 at rate 1.25 gives 10.00.
                                decimal cost = await _freehandQuotesDB.GetVendorLocalPrice(_invList.PartNumber);

                                if (String.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled) {
                                    cost = (cost /ExchangeValue);
                                }

                                cost = Math.Round(cost, 2);

                                FreehandEntites.ElementAt(row).Cost = cost;
                            }
                        }

                        /* SID 217570 */
                        int nImage = await _salesDB.GetImageCount(partNumber);

                        // The image count goes on the line, and the screen-wide View Images flag
                        // follows only the line just edited.
                        FreehandEntites.ElementAt(row).ImageCount = nImage;
                        IsViewImagesEnabled = nImage > 0 ? true : false;

                        if (!goToRefreshData) {
                            // Second source, used only when inventory gave nothing, keyed by part
                            // number and the quote currency.
                            _gridData = await _freehandQuotesDB.GetGridData(partNumber, SelectedCurrencyCode);

                            if (_gridData != null) {
                                FreehandEntites.ElementAt(row).PartNumber = partNumber;
                                FreehandEntites.ElementAt(row).Location = _gridData.Location;
                                FreehandEntites.ElementAt(row).PartDesc = _gridData.PartDesc;
                                FreehandEntites.ElementAt(row).Qty = 1;
                                FreehandEntites.ElementAt(row).Unit = _gridData.Unit;

                                if (ExchangeValue == decimal.Zero) {
                                    ExchangeValue = decimal.One;
                                }

                                // PPRO-68: Updated cost calculation logic
                                /*
                                 *  IF value not zero & multicurrency is ON, then use the foreign cost_value & convert = Cost
                                 *  IF value IS zero then use the home cost value directly = Cost
                                 */
                                if (String.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled) {
                                    // In a foreign currency the price comes from the foreign
                                    // tax-inclusive field as stored, and only the cost is divided
                                    // by the exchange rate. In the home currency both values are
                                    // taken as stored.
                                    FreehandEntites.ElementAt(row).Price = _gridData.EaIncTaxF;

                                    decimal cost = _gridData.Cost;
                                    cost = Math.Round((cost / ExchangeValue), 2);

                                    FreehandEntites.ElementAt(row).Cost = cost;
                                }
                                else {
                                    FreehandEntites.ElementAt(row).Cost = _gridData.Cost;
                                    FreehandEntites.ElementAt(row).Price = _gridData.PriceEaInc;
                                }

                                // Unlike the inventory path, MarkUp is taken from the stored data
                                // rather than computed from price and cost.
                                FreehandEntites.ElementAt(row).MarkUp = _gridData.MarkUp;
                                FreehandEntites.ElementAt(row).Amount = FreehandEntites.ElementAt(row).Price;
                                FreehandEntites.ElementAt(row).TotalCost = FreehandEntites.ElementAt(row).Cost;
                                FreehandEntites.ElementAt(row).InvField1 = _gridData.InvField1;
                                FreehandEntites.ElementAt(row).InvField2 = _gridData.InvField2;
                                FreehandEntites.ElementAt(row).InvField3 = _gridData.InvField3;
                                FreehandEntites.ElementAt(row).InvField4 = _gridData.InvField4;
                                FreehandEntites.ElementAt(row).InvField5 = _gridData.InvField5;
                                FreehandEntites.ElementAt(row).InvField6 = _gridData.InvField6;
                                FreehandEntites.ElementAt(row).LineField1 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField2 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField3 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField4 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField5 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField6 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField7 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField8 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField9 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField10 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField11 = string.Empty;
                                FreehandEntites.ElementAt(row).LineField12 = string.Empty;
                                FreehandEntites.ElementAt(row).DiscountPercentage = decimal.Zero;
                                FreehandEntites.ElementAt(row).Discount = decimal.Zero;
                                FreehandEntites.ElementAt(row).VendName = _gridData.VendName;
                                FreehandEntites.ElementAt(row).IsDiscountTax = false;
                                FreehandEntites.ElementAt(row).IsCurrencyDifferes = false;
                                FreehandEntites.ElementAt(row).Location = await FetchInvLocation(partNumber, false);

                                // When no location is found for the part, the default location
                                // keeps the line from having none.
                                if (FreehandEntites.ElementAt(row).Location == null) {
                                    FreehandEntites.ElementAt(row).Location = DefaultInvLocation;
                                }

                                goToRefreshData = true;
                            }
                            else {
                                goToRefreshData = false;
                            }
                        }

                        if (!goToRefreshData) {
                            // Last resort for an unknown part: the typed part number is kept, with
                            // placeholder description, quantity 1, unit EA, zero cost and price,
                            // and the default markup or margin percent. That percent feeds the
                            // price-by-date step below.
                            FreehandEntites.ElementAt(row).PartNumber = partNumber;
                            FreehandEntites.ElementAt(row).Location = DefaultInvLocation;
                            FreehandEntites.ElementAt(row).PartDesc = "DESCRIPTION";
                            FreehandEntites.ElementAt(row).Qty = 1;
                            FreehandEntites.ElementAt(row).Unit = "EA";
                            FreehandEntites.ElementAt(row).Cost = 0;
                            FreehandEntites.ElementAt(row).MarkUp = _markMargPercent;
                            FreehandEntites.ElementAt(row).Price = 0;
                            FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                            FreehandEntites.ElementAt(row).Amount = 0;
                            FreehandEntites.ElementAt(row).TotalCost = 0;
                            FreehandEntites.ElementAt(row).InvField1 = string.Empty;
                            FreehandEntites.ElementAt(row).InvField2 = string.Empty;
                            FreehandEntites.ElementAt(row).InvField3 = string.Empty;
                            FreehandEntites.ElementAt(row).InvField4 = string.Empty;
                            FreehandEntites.ElementAt(row).InvField5 = string.Empty;
                            FreehandEntites.ElementAt(row).InvField6 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField1 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField2 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField3 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField4 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField5 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField6 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField7 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField8 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField9 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField10 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField11 = string.Empty;
                            FreehandEntites.ElementAt(row).LineField12 = string.Empty;
                            FreehandEntites.ElementAt(row).Discount = 0;
                            FreehandEntites.ElementAt(row).VendName = string.Empty;
                            FreehandEntites.ElementAt(row).IsDiscountTax = false;
                            FreehandEntites.ElementAt(row).IsCurrencyDifferes = false;
                        }

                        decimal mark = 0;

                        decimal? salesPrice = null;

                        try {
                            // Any failure of the price-by-date lookup is treated the same as
                            // having no price, so pricing simply skips that step.
                            salesPrice = await GetPricebyDocDate(partNumber, Convert.ToString(DocumentDate));
                        }
                        catch {
                            salesPrice = null;
                        }

                        if (salesPrice != null && FreehandEntites.ElementAt(row).Cost == decimal.Zero) {
                            // With no cost yet, the dated price becomes the cost and the price is
                            // marked up from it. Cost 40 with MarkUp 25 gives 40 + 0.25 * 40 = 50.
                            FreehandEntites.ElementAt(row).Cost = Convert.ToDecimal(salesPrice);
                            mark = FreehandEntites.ElementAt(row).MarkUp / 100;
                            FreehandEntites.ElementAt(row).Price =FreehandEntites.ElementAt(row).Cost + (mark * FreehandEntites.ElementAt(row).Cost);
                        }
                        else if (salesPrice != null) {
                            // With a cost already set, only lines without a vendor are repriced
                            // from cost and MarkUp, and vendor lines keep their price. In margin
                            // mode the stored value then turns into a margin: 25 on cost 100 gives
                            // price 125 and margin (1 - 100/125) * 100 = 20.
                            if (string.IsNullOrEmpty(FreehandEntites.ElementAt(row).VendName) || FreehandEntites.ElementAt(row).VendName.Length == 0) {
                                mark = FreehandEntites.ElementAt(row).MarkUp / 100;
                                FreehandEntites.ElementAt(row).Price = FreehandEntites.ElementAt(row).Cost + (mark * FreehandEntites.ElementAt(row).Cost);

                                if (_isUseMarkup) {
                                    decimal markup =(FreehandEntites.ElementAt(row).Price - FreehandEntites.ElementAt(row).Cost)
                                                    /FreehandEntites.ElementAt(row).Cost * 100;

                                    markup = Math.Round(markup, 2);

                                    FreehandEntites.ElementAt(row).MarkUp = markup;
                                }
                                else {
                                    if (FreehandEntites.ElementAt(row).Price == decimal.Zero) {
                                        FreehandEntites.ElementAt(row).MarkUp = decimal.Zero;
                                    }
                                    else {
                                        decimal margin = Math.Round((decimal.One - FreehandEntites.ElementAt(row).Cost /FreehandEntites.ElementAt(row).Price) * 100, 2);

                                        FreehandEntites.ElementAt(row).MarkUp = margin;
                                    }
                                }
                            }
                        }

                        decimal amount = 0, discountAmount = 0, discPercent = 0;
                        // The customer and part discount percent replaces whatever the line held
                        // before.
                        discPercent = await _commonAccessDB.GetDiscount(CustName, partNumber);

                        if (discPercent != decimal.Zero) {
                            FreehandEntites.ElementAt(row).DiscountPercentage = discPercent;
                        }
                        else {
                            FreehandEntites.ElementAt(row).DiscountPercentage = decimal.Zero;
                        }


                        // This holds the gross value, quantity times price, rounded to cents
                        // before any discount.
                        discountAmount = Math.Round((FreehandEntites.ElementAt(row).Qty *FreehandEntites.ElementAt(row).Price), 2);

                        // Percentages are clamped to 0..100. At 100 or more the discount equals
                        // the whole gross value, so the line total comes to zero.
                        if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100) {
                            FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                            amount = discountAmount * -1;
                        }
                        else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0) {
                            FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                            amount = 0;
                        }
                        else {
                            // Discounts are stored as negative amounts. Quantity 3 at 19.99 gives
                            // a gross of 59.97, and 10% of that is 5.997, stored as -6.00.
                            amount = Math.Round(discountAmount * (FreehandEntites.ElementAt(row).DiscountPercentage / 100), 2) * -1;
                        }

                        FreehandEntites.ElementAt(row).Discount = amount;

                        decimal lineTotal =FreehandEntites.ElementAt(row).Price;
                        // The line total is price times quantity plus the negative discount: 59.97
                        // - 6.00 = 53.97.
                        lineTotal = Math.Round((lineTotal *FreehandEntites.ElementAt(row).Qty) + amount, 2);
                        FreehandEntites.ElementAt(row).Amount = lineTotal;

                        // SID 202584 - Use of Existing Tax Modules
                        if (!TaxCodes.TaxNotSetup) {
                            // A fresh exemption list is filled from the part's tax names and
                            // combined with the header tax codes and customer exemptions. The
                            // quantity branch later casts TaxObj back to clTaxLine, so it relies
                            // on this step having run for the line.
                            clTaxExemptions lineExemptions = new clTaxExemptions();

                            _taxNamesList = new List<string>(await _commonAccessDB.GetTaxInvName(FreehandEntites[row].PartNumber));
                            foreach (var item in _taxNamesList) {
                                lineExemptions.Add(item);
                            }

                            // Every new part takes the header tax code, so any tax code set
                            // earlier on the line is replaced.
                            FreehandEntites.ElementAt(row).TaxCode = _taxCode;

                            clTaxLine tsObj = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref lineExemptions) {
                                InputTaxCode = _taxCode
                            };

                            FreehandEntites[row].TaxObj = tsObj;
                            lineExemptions = null;
                        }
                        else {
                            // With tax not set up, the line has no tax code and no tax object is
                            // built.
                            FreehandEntites.ElementAt(row).TaxCode = string.Empty;
                        }

                        if (!TaxCodes.TaxNotSetup) {
                            try {
                                // SID 182768 - Tax Module Code Changes
                                clTaxLine tsObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                                // The tax object is fed the final line amount and code. Tax is
                                // updated only when the object reports the line as valid,
                                // otherwise it keeps its previous value.
                                tsObj.InputLineAmount = FreehandEntites.ElementAt(row).Amount;
                                tsObj.InputTaxCode = FreehandEntites.ElementAt(row).TaxCode;

                                if (!tsObj.LineNotValid) {
                                    FreehandEntites.ElementAt(row).Tax = tsObj.ReturnTotalTax();
                                }
                            }
                            catch (Exception ex) {
                                ErrorDialog.ShowDialog(ex);
                            }
                        }
                    }
                    catch (Exception ex) {
                        // An error in the part-number branch is shown and the method returns. This
                        // skips contract pricing and the closing call, and since the outer handler
                        // is not reached the row is not removed.
                        ErrorDialog.ShowDialog(ex);
                        return;
                    }

                    // Contract pricing runs only after the part-number branch has finished its
                    // full set of line values.
                    CalcContractPricing();
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartDesc)) == 0) {
                    string Partdesc = FreehandEntites.ElementAt(row).PartDesc;

                    // Descriptions longer than 500 characters are cut to the first 500.
                    if (FreehandEntites.ElementAt(row).PartDesc.Length > 500) {
                        FreehandEntites.ElementAt(row).PartDesc = Partdesc.Substring(0, 500);
                    }
                }
                else if (String.Compare(fieldName, EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty)) == 0) {
                    // A zero quantity is reset to one, and the record tag is cleared as in the
                    // currency warning before the message is shown.
                    if (FreehandEntites.ElementAt(row).Qty == decimal.Zero) {
                        FreehandEntites.ElementAt(row).Qty = decimal.One;

                        if (_recordTag == SystemVariables.RecordTag) {
                            _recordTag = string.Empty;
                        }
                        System.Windows.Forms.MessageBox.Show(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    }

                    // Quantity is rounded to two decimals before the totals are built. Math.Round
                    // on a decimal rounds halves to even, so 2.345 becomes 2.34.
                    FreehandEntites.ElementAt(row).Qty = Math.Round(FreehandEntites.ElementAt(row).Qty, 2);

                    decimal amount = 0, discountAmount = 0;

                    // Discount and line total follow the same rules as the part-number branch,
                    // here using the line's existing discount percent rather than a fresh lookup.
                    discountAmount = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price, 2);

                    if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100) {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                        amount = discountAmount * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0) {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                        amount = 0;
                    }
                    else {
                        amount = Math.Round(discountAmount * (FreehandEntites.ElementAt(row).DiscountPercentage / 100), 2) * -1;
                    }
                    FreehandEntites.ElementAt(row).Discount = amount;

                    decimal lineTotal = FreehandEntites.ElementAt(row).Price;
                    lineTotal = Math.Round((lineTotal * FreehandEntites.ElementAt(row).Qty) + amount, 2);
                    FreehandEntites.ElementAt(row).Amount = lineTotal;

                    // Unlike the part-number branch, this one scales the cost total by quantity: 4
                    // units at 2.50 give 10.00.
                    FreehandEntites.ElementAt(row).TotalCost = Math.Round((FreehandEntites.ElementAt(row).Qty *FreehandEntites.ElementAt(row).Cost), 2);

                    // TAX

                    if (!TaxCodes.TaxNotSetup) {
                        try {
                            // SID 182768 - Tax Module Code Changes
                            clTaxLine tsObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;

                            // SID 196522 - To Calculate the Manual Tax only when ignoreManualTax is false or Manual Tax is true.
                            if (isIgnoreManualTax && tsObj.ReturnManualTax()) {
                                // When manual tax is to be kept and the tax object holds manual
                                // tax, every detail line is given the line's current Tax before
                                // the total is read back. When manual tax is ignored but none is
                                // present, neither branch runs and Tax is left unchanged.
                                for (int cnt = 0; cnt < tsObj.Count; cnt++) {
                                    tsObj.get_DetailLine(cnt).EnterTaxAmount = FreehandEntites.ElementAt(row).Tax;
                                }

                                if (!tsObj.LineNotValid) {
                                    FreehandEntites.ElementAt(row).Tax = tsObj.ReturnTotalTax();
                                }
                            }
                            else if (!isIgnoreManualTax) {
                                // The normal path feeds the new amount and code to the tax object,
                                // the same way the part-number branch does.
                                tsObj.InputLineAmount =FreehandEntites.ElementAt(row).Amount;
                                tsObj.InputTaxCode =FreehandEntites.ElementAt(row).TaxCode;

                                if (!tsObj.LineNotValid) {
                                    FreehandEntites.ElementAt(row).Tax = tsObj.ReturnTotalTax();
                                }
                            }
                        }
                        catch (Exception ex) {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }

                    if (!_isCopyNoUpsell) {
                        try {
                            // The upsell prompt fires at most once per line. The launched flag is
                            // set only when _isUpsellItemLoad is false after the fetch, and any
                            // exception from this step is ignored so the quantity change still
                            // stands.
                            if (FreehandEntites.ElementAt(row).IsUpsellItem && !FreehandEntites.ElementAt(row).IsUpsellItemLaunched) {
                                _quantityUpsell = FreehandEntites.ElementAt(row).Qty;

                                FetchUpsellItems(FreehandEntites.ElementAt(row).PartNumber, false, row);

                                if (!_isUpsellItemLoad) {
                                    FreehandEntites.ElementAt(row).IsUpsellItemLaunched = true;
                                }
                            }
                        }
                        catch (Exception) {
                        }
                    }

                    // Contract pricing is recalculated after the quantity change, before the
                    // container check.
                    CalcContractPricing();

                    bool isContainer = false;
                    List<string> containersList;

                    //container
                    try {
                        // The full container part list is fetched on each quantity edit and the
                        // line's part is looked up in it. Any failure counts as not a container,
                        // so CheckContainer is skipped.
                        containersList = (await _freehandQuotesDB.GetPartNumbersInvContainers()).ToList();

                        if (containersList != null && containersList.Count > 0 && containersList.Count(item => item == FreehandEntites.ElementAt(row).PartNumber) > 0) {
                            isContainer = true;
                        }
                    }
                    catch (Exception) {
                        isContainer = false;
                    }

                    if (isContainer) {
                        await CheckContainer(false, true, row);
                    }
                }

                // Runs after every handled or unhandled field unless an earlier return was taken.
                GridAfterEditColumns(row, fieldName);
            }
            catch (Exception ex) {
                ErrorDialog.ShowDialog(ex);

                // Any error outside the inner handlers removes the whole line and then focuses the
                // part-number cell at the same index, which now holds the following line if there
                // is one.
                FreehandEntites.RemoveAt(row);

                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber));
            }
        }
        #endregion
    }
}
