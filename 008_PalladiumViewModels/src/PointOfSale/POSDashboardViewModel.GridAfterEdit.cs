/*
 * Finishes the edit of one cell in the point-of-sale sales grid: the col argument picks the edited
 * column, and the matching branch recalculates the SalesEntities row at index row before shared
 * totals and grid housekeeping run. A part-number entry looks the item up, decodes embedded-price
 * or serial/lot barcodes, and fills price, cost, unit, location and serial data. It then passes
 * the row through the quantity, discount and margin branches by calling GridAfterEdit again with
 * other column numbers. Quantity, price, discount and margin changes can open an authorization
 * dialog through EventOpenAuthorization, which loops until a password matches or the user cancels;
 * each approval is added to _authorizeTrackingList. Nested calls share instance state with their
 * caller, among them SaleQty, _invList, _isProcessingReturn, _isDiscountLineDiscard,
 * _authorizationViewModel and the _password flag.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using System.Transactions;
using Palladium.Common.Shared;

using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Common;
using Palladium.Report.CS;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.PointOfSale;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using System.Data;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports.Viewer.Win.Internal;
using Palladium.BusinessService;


namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        // Set while an authorisation password was refused, so the authorisation dialog opens again.
        private bool _password;

        /// <summary>
        /// Handles the column just edited: col 1 part number, 3 description, 4 quantity, 5 unit, 6
        /// price, 7 discount percentage, 8 minimum-margin check, 9 tax, 10 line amount; row is a
        /// zero-based index into SalesEntities. The optional flags let nested calls skip steps:
        /// isAuthorizationRequired and isLineDiscOveride skip the price and discount prompts,
        /// isCancelAssign skips serial reconciliation, isBypassContractPricing skips
        /// CalcContractPricing, and isBypassMarginAuth skips the margin prompt. Because the method
        /// is async void, a nested call runs synchronously only until its first await, and the
        /// caller does not wait for the rest of it.
        /// </summary>
        private async void GridAfterEdit(int col, int row, decimal OriginalQty = 0, decimal OriginalDisc = 0, bool EmbeddedBCOveride = false, Boolean isAuthorizationRequired = true, Boolean isCancelAssign = false, bool isSerialLot = false, bool isDiscountItem = false, bool isBypassContractPricing = false, Boolean isLineDiscOveride = false, string changedLocation = "", Boolean isBypassMarginAuth = false, Boolean isRecordInprogress = false)
        {
            // The search text is cleared on every edit and set again only when a typed part number
            // finds no inventory item, just before CellButtonClick opens the search for that row.
            _autoSearch = "";
            // Records whether a part-number edit produced a BOI line, so the buyout-cost step can
            // run after ValidateGridAddNewIfNeeded at the very end.
            bool newBOIAdded = false;
            try
            {
                // Part number entered. The row's entity is replaced by a new SalesEntity, so
                // nothing from an item previously on this row survives; only the typed text,
                // captured first in part, is carried into the lookup.
                if (col == 1)
                {
                    string part = SalesEntities.ElementAt(row).Number;
                    SalesEntities[row] = new SalesEntity();
                    // RowId is one-based, so row 0 gets RowId 1. _rowId is a field, so it keeps
                    // the last row edited.
                    _rowId = row + 1;
                    SalesEntities.ElementAt(row).RowId = _rowId;
                    SalesEntities[row].AllowEditing = true;

                    try
                    {
                        // Price list precedence: the POS price list when the system uses one,
                        // otherwise the customer's list; the layby list overrides both when the
                        // layby option is ticked and the layby price list option is on.
                        string priceList = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;
                        DateTime sessionDate = Convert.ToDateTime(mSysVariables.dteSessionDate);
                        if (IsLBChecked && _defaultOptions.IsLaybyPriceList)
                        {
                            priceList = _defaultOptions.ARLaybyPricelist;
                        }

                        // Stays empty unless a return against an invoice is entered on a terminal.
                        // In that case the terminal must be online, and when a terminal server
                        // configuration exists, every lookup below is made against the server it
                        // names instead.
                        string connectionString = string.Empty;
                        if (!string.IsNullOrEmpty(ReturnsInvoiceNo) && IsTerminal())
                        {
                            if (!CommonFunctions.CheckNet())
                                throw new InvalidUserOperationException(string.Format("{0} is not available in Offline Mode", "Returns Require Invoice"));

                            TerminalServerConfiguration terminalServerConfiguration = GetTerminalServerConfiguration();
                            if (terminalServerConfiguration != null)
                            {
                                connectionString = MakeConnectionString(terminalServerConfiguration.ServerName, terminalServerConfiguration.Database, terminalServerConfiguration.UserName, terminalServerConfiguration.Password);
                            }
                        }

                        // Set only when the typed text matches no part directly but is decoded by
                        // the serial/lot barcode rules. A non-empty value turns off
                        // embedded-barcode parsing, takes the line quantity from the barcode, and
                        // later triggers lot assignment and the clearing of all barcode fields.
                        _serialLotactualPartNumber = string.Empty;
                        if (BarcodeSerialLotAvailableBreakdownRules != null && BarcodeSerialLotAvailableBreakdownRules.Count > 0)
                        {
                            // The text is first tried as a plain part number; only when that
                            // lookup returns null is it decoded as a serial/lot barcode, and the
                            // decoded part number replaces part when one is found.
                            _invList = await new POSDashboardDB(connectionString).GetPOSInventoryData(part, part, priceList, ReturnsInvoiceNo, sessionDate, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP,DefaultInvLocation);
                            if (_invList == null)
                            {
                                _serialLotactualPartNumber = GetInventoryItemByEmbeddedBarcode(BarcodeSerialLotAvailableBreakdownRules, part, connectionString, sessionDate, priceList);
                                if (!string.IsNullOrEmpty(_serialLotactualPartNumber))
                                {
                                    part = _serialLotactualPartNumber;
                                }
                            }
                        }

                        // The text is treated as an embedded barcode only when embedding is on,
                        // the caller did not pass EmbeddedBCOveride, the text is at least as long
                        // as the price field end and the flag, it was not decoded as a serial/lot
                        // barcode, and it begins with _embeddedFlag.
                        bool isProcessingEmbedded = false;
                        decimal priceEmbedded = decimal.Zero;
                        decimal unitPriceEmbedded = decimal.Zero;
                        if (_isEmbeddedEnabled && !EmbeddedBCOveride && part.Length >= _embeddedPriceEnd && part.Length >= _embeddedFlag.Length && string.IsNullOrEmpty(_serialLotactualPartNumber) &&
                        String.Compare(_embeddedFlag, part.Substring(0, _embeddedFlag.Length)) == 0)
                        {
                            isProcessingEmbedded = true;
                            if (PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingQuantity || PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingBoth)
                            {
                                // Quantity is read only in the quantity and both-fields embedding
                                // modes, and only when the field start lies inside the text. The
                                // field runs from _embeddedQtyStart up to, not including,
                                // _embeddedQtyEnd; for example start 7 and end 12 take the five
                                // characters at positions 7 to 11.
                                if (_embeddedQtyStart < part.Length && (_embeddedQtyEnd - _embeddedQtyStart) < part.Length)
                                {
                                    string strQty = part.Substring(_embeddedQtyStart, _embeddedQtyEnd - _embeddedQtyStart);
                                    if (!IsNumeric(strQty))
                                        CustomMessageBoxPOS.Show(ExceptionMessage.BarcodeFormatMismatchForQuantityException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    decimal qty = Convert.ToDecimal(strQty);
                                    // Shifts the decimal point left by embeddedQtyDec digits.
                                    // Example: field "01250" with embeddedQtyDec 3 gives
                                    // 1250 / 10 / 10 / 10 = 1.250. With embeddedQtyDec 0 the
                                    // quantity is used as is, giving 1250.
                                    int i = 0;
                                    while (i < embeddedQtyDec)
                                    {
                                        qty /= 10;
                                        i++;
                                    }
                                    // SaleQty carries the decoded quantity to the step further
                                    // down that writes it into the row.
                                    // IsApplyEmbeddedTypeQuantity makes the row's quantity mask
                                    // use embeddedQtyDec places instead of _decPlaces.
                                    SaleQty = qty;
                                    SalesEntities.ElementAt(row).IsApplyEmbeddedTypeQuantity = true;
                                }
                            }
                            else
                            {
                                // In price-only mode the quantity is one, so the later SaleQty
                                // step runs only for a return.
                                SaleQty = 1;
                            }

                            // Price is read only in the price and both-fields modes, from the same
                            // kind of start/end field as the quantity.
                            if (PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingPrice || PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingBoth)
                            {
                                if (_embeddedPriceStart < part.Length && (_embeddedPriceEnd - _embeddedPriceStart) < part.Length)
                                {
                                    string strPrice = part.Substring(_embeddedPriceStart, _embeddedPriceEnd - _embeddedPriceStart);
                                    if (!IsNumeric(strPrice))
                                        CustomMessageBoxPOS.Show(ExceptionMessage.BarcodeFormatMismatchForPriceException, Application.ProductName,
                             MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    decimal price = Convert.ToDecimal(strPrice);
                                    // Same left shift as for quantity.
                                    // Example: field "00499" with _embeddedPriceDec 2 gives 4.99.
                                    int i = 0;
                                    while (i < _embeddedPriceDec)
                                    {
                                        price /= 10;
                                        i++;
                                    }
                                    priceEmbedded = price;
                                    // A decoded quantity of zero is turned into one so the
                                    // unit-price division below cannot divide by zero.
                                    if (SaleQty == decimal.Zero)
                                    {
                                        SaleQty = decimal.One;
                                    }
                                    // The barcode price is the line total, so the unit price is
                                    // total divided by quantity, rounded to 4 places. Example:
                                    // total 4.99 with quantity 1.250 gives 3.992.
                                    unitPriceEmbedded = priceEmbedded / SaleQty;
                                    unitPriceEmbedded = Math.Round(unitPriceEmbedded, 4);
                                }
                            }

                            // Only the item-number field of the barcode is kept, and it becomes
                            // the part number used for the lookup.
                            if (_embeddedBarStart < part.Length && (_embeddedBarEnd - _embeddedBarStart) < part.Length)
                            {
                                part = part.Substring(_embeddedBarStart, _embeddedBarEnd - _embeddedBarStart);
                            }
                        }

                        // An empty part, such as a cleared cell, leaves the new blank entity on
                        // the row; the method only makes sure a new entry row exists and stops.
                        if (string.IsNullOrEmpty(part))
                        {
                            ValidateGridAddNewIfNeeded();
                            return;
                        }

                        // Standard cost is fetched before the lookup and used only as the cost of
                        // BOI items further down.
                        decimal _standardCost = await _commonAccessDB.GetStandardCost(part);
                        // For a return, the lookup is limited to ReturnsInvoiceNo. When the part
                        // is not on that invoice and the grid already has rows, it is looked up
                        // again without the invoice; return mode then stays on only for the
                        // "MultiReturn" processing type. Found on the invoice, return mode is
                        // switched on. With no invoice number, _isProcessingReturn is left as it
                        // was.
                        _invList = await new POSDashboardDB(connectionString).GetPOSInventoryData(part, part, priceList, ReturnsInvoiceNo, sessionDate, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP,DefaultInvLocation);
                        if (_invList == null && !string.IsNullOrEmpty(ReturnsInvoiceNo) && SalesEntities.Count > 0)
                        {
                            _invList = await new POSDashboardDB(connectionString).GetPOSInventoryData(part, part, priceList, string.Empty, sessionDate, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP,DefaultInvLocation);
                            if (_processingReturnType == "MultiReturn")
                            {
                                _isProcessingReturn = true;
                            }
                            else
                            {
                                _isProcessingReturn = false;
                            }
                        }
                        else if(!string.IsNullOrEmpty(ReturnsInvoiceNo))
                        {
                            _isProcessingReturn = true;
                        }

                        // Item found: the row takes the item's own part number, so a decoded
                        // barcode or a matched alternative text is replaced by the real number.
                        if (_invList != null)
                        {
                            SalesEntities.ElementAt(row).Number = _invList.PartNumber;
                            part = _invList.PartNumber;
                            SalesEntities.ElementAt(row).Description = _invList.Description;
                            SalesEntities.ElementAt(row).Extended = _invList.ExtendedDesc;
                            SalesEntities.ElementAt(row).HSCode = _invList.HSCode;
                            SalesEntities.ElementAt(row).HSDesc = _invList.HSDesc;
                            SetDecimal(row);
                            
                            // Discount items skip the inactive-location check. For other items,
                            // the exception goes to the catch below, which removes the row.
                            if (!isDiscountItem)
                            {
                                if (await _posDashboardDB.IsInActiveLocation(part, DefaultInvLocation))
                                {
                                    throw new InvalidUserOperationException(string.Format("{0} is not available for this Location.", part));
                                }
                            }
                            // Serial/lot barcode: serial-type parts are always sold one per line,
                            // so both the quantity and the stored barcode quantity become 1;
                            // lot-type parts take the quantity decoded from the barcode.
                            if (!string.IsNullOrEmpty(_serialLotactualPartNumber))
                            {
                                _serialTypeData = await _posDashboardDB.GetInvSerialTypeData(SalesEntities.ElementAt(row).Number, SalesEntities.ElementAt(row).Qty, SalesEntities.ElementAt(row).IsSerialDimension);
                                if (_serialTypeData.Type == (int)PartSerialType.Serial)
                                {
                                    _bCQuantity = "1";
                                    SalesEntities.ElementAt(row).Qty = decimal.One;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Qty = Convert.ToDecimal(_bCQuantity);
                                }
                            }
                            else
                            {
                                // Otherwise the quantity passed in as OriginalQty is used when
                                // non-zero. Failing that, the item's default sale quantity is
                                // trimmed to four decimals through the "0.####" format and then
                                // rounded to _decPlaces; for example 2.5 with _decPlaces 0 rounds
                                // to 2, since decimal rounding goes to the even number.
                                SalesEntities.ElementAt(row).Qty = OriginalQty != 0 ? OriginalQty : Math.Round(Convert.ToDecimal(_invList.DefaultSaleQty.ToString("0.####")), _decPlaces);
                            }

                            // Items whose Type is 5 always show the unit "Each"; all others show
                            // their selling stock unit.
                            SalesEntities.ElementAt(row).Unit = _invList.Type == 5 ? "Each" : _invList.SellStockUnit;
                            // The decoded unit price is used only when this text was parsed as an
                            // embedded barcode, the mode includes price, and there is no override.
                            // In every other case the item's selling price rounded to 2 places is
                            // used, or zero when it has none.
                            if ((PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingPrice || PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingBoth) && !EmbeddedBCOveride)
                            {
                                if (isProcessingEmbedded)
                                {
                                    SalesEntities.ElementAt(row).Price = unitPriceEmbedded;
                                }
                                else
                                {
                                    if (_invList.Selling != decimal.Zero)
                                    {
                                        SalesEntities.ElementAt(row).Price = Math.Round(_invList.Selling, 2);
                                    }
                                    else
                                    {
                                        SalesEntities.ElementAt(row).Price = decimal.Zero;
                                    }
                                }
                            }
                            else
                            {
                                if (_invList.Selling != decimal.Zero)
                                {
                                    SalesEntities.ElementAt(row).Price = Math.Round(_invList.Selling, 2);
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Price = decimal.Zero;
                                }
                            }

                            // The item's own discount wins when positive, otherwise OriginalDisc;
                            // both go through "N2" so only two decimals are kept. This value is
                            // replaced by the customer discount lookup near the end of this
                            // branch.
                            SalesEntities.ElementAt(row).DiscountPercentage = _invList.Discount > 0 ? Convert.ToDecimal(_invList.Discount.ToString("N2")) : Convert.ToDecimal(OriginalDisc.ToString("N2"));
                            SalesEntities.ElementAt(row).Type = _invList.Type;
                            SalesEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;
                            SalesEntities.ElementAt(row).CashPrice = _invList.CashPrice;

                            // For an embedded price the line amount is the barcode total itself,
                            // so it matches the label even when unit price times quantity rounds
                            // differently. Otherwise it is price times quantity, for example 3.99
                            // x 3 = 11.97.
                            if ((PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingPrice || PL_EmbeddedType == mEntEnums.PL_POSEmbeddingType.BarcodeEmbeddingBoth) && !EmbeddedBCOveride)
                            {
                                if (isProcessingEmbedded)
                                {
                                    SalesEntities.ElementAt(row).Amount = priceEmbedded;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Amount = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Price) * Convert.ToDecimal(SalesEntities.ElementAt(row).Qty), 2);
                                }
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Amount = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Price) * Convert.ToDecimal(SalesEntities.ElementAt(row).Qty), 2);
                            }

                            SalesEntities.ElementAt(row).Inv1 = _invList.Field1;
                            SalesEntities.ElementAt(row).Inv2 = _invList.Field2;
                            SalesEntities.ElementAt(row).Inv3 = _invList.Field3;
                            SalesEntities.ElementAt(row).Inv4 = _invList.Field4;
                            SalesEntities.ElementAt(row).Inv5 = _invList.Field5;
                            SalesEntities.ElementAt(row).Inv6 = _invList.Field6;
                            // Stock quantity is the selling quantity times SellFromStock, rounded
                            // to _decPlaces; selling 2 units with SellFromStock 12 gives 24. The
                            // refund-cancel step and the discount branch both read this value
                            // back.
                            SalesEntities.ElementAt(row).StockQty = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Qty) * Convert.ToDecimal(_invList.SellFromStock), _decPlaces);
                            SalesEntities.ElementAt(row).StockUnit = _invList.StockUnit;
                            SalesEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;
                            // A missing bin id is stored as 0.
                            SalesEntities.ElementAt(row).BinId = _invList.BinId ?? 0;
                            SalesEntities.ElementAt(row).BinLocation = _invList.BinCode;
                            SalesEntities.ElementAt(row).BinCode = _invList.BinCode;

                            SalesEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;
                            
                            SalesEntities.ElementAt(row).IsMethod = _invList.IsMethod;

                            // The line location is looked up for the part; a changedLocation
                            // passed by the caller is used instead of the default.
                            if (string.IsNullOrEmpty(changedLocation))
                            {
                                SalesEntities.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber);
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber, true, changedLocation);
                            }
                            // Margin is reset here and recalculated at the end of this branch,
                            // after the customer discount is applied.
                            SalesEntities.ElementAt(row).MarginPercentage = 0;
                            SalesEntities.ElementAt(row).IsAutoBuild = _invList.AutoBuild;
                            // Cost choice: BOI items use the standard cost fetched earlier, items
                            // that are not auto-built use GPCalc, and auto-built Standard items
                            // use AutoBuildSC. Other auto-built items follow the gross-profit cost
                            // option below.
                            if (SalesEntities.ElementAt(row).Type == (int)InvType.BOI)
                            {
                                SalesEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                            }
                            else
                            {
                                decimal autoProcessing = decimal.Zero;
                                if (!_invList.AutoBuild)
                                {
                                    autoProcessing = _invList.GPCalc;
                                }
                                else
                                {
                                    if (SalesEntities.ElementAt(row).Type == (int)InvType.Standard)
                                    {
                                        autoProcessing = _invList.AutoBuildSC;
                                    }
                                    else
                                    {
                                        // For the moving-average option the cost is the larger of
                                        // the last receipt cost and the moving average for the
                                        // configured inventory level. Example: last receipt 12.50
                                        // against average 11.80 gives 12.50. When the two are
                                        // equal, that same value is used.
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            case (int)GPCalcLPP.LastReceiptCost:
                                                autoProcessing = _invList.AutoBuildLRC;
                                                break;
                                            case (int)GPCalcLPP.LandingCost:
                                                autoProcessing = _invList.AutoBuildSC;
                                                break;
                                            case (int)GPCalcLPP.MovingAverage:
                                                {
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        // Managed by location: the location-default average
                                                        // is used when the auto-build location differs, and
                                                        // the location's own average when it is the same.
                                                        case (int)GPCalcInvLevel.ManageByLocation:
                                                            {
                                                                if (!_invList.IsAutoBuildSameLoc)
                                                                {
                                                                    if (_invList.AutoBuildLRC > _invList.AutoBuildMALocDef)
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (_invList.AutoBuildLRC < _invList.AutoBuildMALocDef)
                                                                        {
                                                                            autoProcessing = _invList.AutoBuildMALocDef;
                                                                        }
                                                                        else
                                                                        {
                                                                            if (_invList.AutoBuildMALocDef == decimal.Zero)
                                                                            {
                                                                                autoProcessing = _invList.AutoBuildLRC;
                                                                            }
                                                                            else
                                                                            {
                                                                                autoProcessing = _invList.AutoBuildMALocDef;
                                                                            }
                                                                        }
                                                                    }
                                                                }
                                                                else
                                                                {
                                                                    if (_invList.AutoBuildLRC > _invList.AutoBuildMALocation)
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (_invList.AutoBuildLRC < _invList.AutoBuildMALocation)
                                                                        {
                                                                            autoProcessing = _invList.AutoBuildMALocation;
                                                                        }
                                                                        else
                                                                        {
                                                                            if (_invList.AutoBuildMALocation == decimal.Zero)
                                                                            {
                                                                                autoProcessing = _invList.AutoBuildLRC;
                                                                            }
                                                                            else
                                                                            {
                                                                                autoProcessing = _invList.AutoBuildMALocation;
                                                                            }
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                            break;
                                                        case (int)GPCalcInvLevel.ManageByMainOnly:
                                                            {
                                                                if (_invList.AutoBuildLRC > _invList.AutoBuildMAMain)
                                                                {
                                                                    autoProcessing = _invList.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    if (_invList.AutoBuildLRC < _invList.AutoBuildMAMain)
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildMAMain;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (_invList.AutoBuildMAMain == decimal.Zero)
                                                                        {
                                                                            autoProcessing = _invList.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                        {
                                                                            autoProcessing = _invList.AutoBuildMAMain;
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                            break;
                                                        // Any other inventory level uses the last receipt
                                                        // cost.
                                                        default:
                                                            autoProcessing = _invList.AutoBuildLRC;
                                                            break;
                                                    }
                                                }
                                                break;
                                            // For the last-five-receipts option the level's
                                            // average is used without comparison, falling back to
                                            // the last receipt cost only when that average is
                                            // zero.
                                            case (int)GPCalcLPP.Last5AvgReceiptCost:
                                                {
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case (int)GPCalcInvLevel.ManageByLocation:
                                                            {
                                                                if (!_invList.IsAutoBuildSameLoc)
                                                                {
                                                                    if (_invList.AutoBuildMALocDef == decimal.Zero)
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildMALocDef;
                                                                    }
                                                                }
                                                                else
                                                                {
                                                                    if (_invList.AutoBuildMALocation == decimal.Zero)
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        autoProcessing = _invList.AutoBuildMALocation;
                                                                    }
                                                                }
                                                            }
                                                            break;
                                                        case (int)GPCalcInvLevel.ManageByMainOnly:
                                                            {
                                                                if (_invList.AutoBuildMAMain == decimal.Zero)
                                                                {
                                                                    autoProcessing = _invList.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    autoProcessing = _invList.AutoBuildMAMain;
                                                                }
                                                            }
                                                            break;
                                                        default:
                                                            autoProcessing = _invList.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                }
                                            // Any other cost option uses the last receipt cost.
                                            default:
                                                autoProcessing = _invList.AutoBuildLRC;
                                                break;
                                        }
                                    }
                                }
                                SalesEntities.ElementAt(row).Cost = autoProcessing;
                            }

                            // Serial-tracked items start as "Unassigned" until serial or lot
                            // numbers are attached.
                            if (_invList.IsSerialType)
                            {
                                SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                SalesEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).IsInventorySerial = false;
                            }

                            // The serial/lot control state follows SelectedSalesItem, which is
                            // only pointed at this row further down.
                            if (SelectedSalesItem != null && !string.IsNullOrWhiteSpace(SelectedSalesItem.Number) && IsSerialOrLotVisible)
                            {
                                IsSerialLotEnabled = SelectedSalesItem.IsInventorySerial;
                            }
                            else
                            {
                                IsSerialLotEnabled = false;
                            }

                            CheckQuantityAvailable(row);
                        }
                        else
                        {
                            // Item not found: on a credit invoice a warning is shown and no search
                            // text is passed on; otherwise the typed text seeds the search.
                            // CellButtonClick opens the search for this cell, and the return skips
                            // the totals and new-row steps at the end of the method.
                            if (_isCreditInvoice)
                            {
                                CustomMessageBoxPOS.Show(ExceptionMessage.CreditInvoiceException, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                _autoSearch = "";
                            }
                            else
                            {
                                _autoSearch = part;
                            }

                            CellButtonClick(row, col);
                            return;
                        }

                        // Return of a serial-tracked item: the serial and lot lines of the
                        // original invoice are loaded and turned into the row's serial list.
                        if (!string.IsNullOrEmpty(ReturnsInvoiceNo))
                        {
                            if (SalesEntities.ElementAt(row).IsInventorySerial)
                            {
                                List<InvoiceOrderDocDTSerialEntity> invoiceOrderDocDTSerials = new List<InvoiceOrderDocDTSerialEntity>(await new POSDashboardDB(connectionString).GetInvoiceDocDTSerialData(ReturnsInvoiceNo, SalesEntities[row].Number));
                                _serialNumbers = new List<SerialNumberEntity>();
                                if (invoiceOrderDocDTSerials != null)
                                {
                                    foreach (InvoiceOrderDocDTSerialEntity invoiceOrderDocDTSerial in invoiceOrderDocDTSerials)
                                    {
                                        _serialNumber = new SerialNumberEntity();
                                        string Status = string.Empty;
                                        int _status = 0;
                                        // Status is read only for SerialLotType 0. Its first
                                        // character is the status digit, characters two and three
                                        // become LastDoc, and everything after the first character
                                        // is compared as the document number. Example: "205123"
                                        // gives status 2, LastDoc "05" and document number
                                        // "05123".
                                        if (invoiceOrderDocDTSerial.SerialLotType == 0 && invoiceOrderDocDTSerial.Status.Length > 0)
                                        {
                                            Status = invoiceOrderDocDTSerial.Status.Substring(0, 3);
                                        }

                                        string documentNo = string.IsNullOrEmpty(invoiceOrderDocDTSerial.Status) ? string.Empty : invoiceOrderDocDTSerial.Status.Substring(1);
                                        _status = Status.Length > 0 ? Convert.ToInt16(Status.Substring(0, 1)) : 0;

                                        if (Status.Length > 0)
                                        {
                                            int docTypeInt;
                                            // The comparison document type is Invoice when the
                                            // credit button is selected or the line quantity is
                                            // negative, and CreditMemo otherwise. LastDoc is
                                            // filled only when the serial's status or document
                                            // differs from the current document.
                                            if (_isCreditBtnSelected || SalesEntities.ElementAt(row).Qty < decimal.Zero)
                                            {
                                                docTypeInt = (int)InventoryDocTypeEnum.Invoice;

                                            }
                                            else
                                            {
                                                docTypeInt = (int)InventoryDocTypeEnum.CreditMemo;
                                            }

                                            if (_status != docTypeInt || string.Compare(DocNumber, documentNo) != 0)
                                            {
                                                _serialNumber.LastDoc = Status.Substring(1, 2);
                                            }
                                        }

                                        _serialNumber.LastStatus = _status;
                                        // Serial line numbers are one-based, matching RowId.
                                        _serialNumber.LineNumber = row + 1;
                                        _serialNumber.SerialNumber = invoiceOrderDocDTSerial.SerialNumber;
                                        _serialNumber.Location = SalesEntities.ElementAt(row).Location;                                        
                                        _serialNumber.Quantity = invoiceOrderDocDTSerial.Qty;
                                        _serialNumber.Unit = invoiceOrderDocDTSerial.Unit;
                                        _serialNumber.IsExpiryDateExists = invoiceOrderDocDTSerial.IsExpiryDate;
                                        if (invoiceOrderDocDTSerial.IsExpiryDate)
                                        {
                                            _serialNumber.ExpiryDate = Convert.ToDateTime(invoiceOrderDocDTSerial.ExpiryDate);
                                        }
                                        _serialNumber.SerialLotType = invoiceOrderDocDTSerial.SerialLotType;
                                        _serialNumber.IsDimensionExists = invoiceOrderDocDTSerial.IsDimensionExist;
                                        _serialNumber.Dimension = invoiceOrderDocDTSerial.Dimension;
                                        _serialNumber.BinId = Convert.ToInt64(invoiceOrderDocDTSerial.BinID);
                                        _serialNumber.Bin = invoiceOrderDocDTSerial.BinCode;
                                        _serialNumber.SerailNumberBinId = Convert.ToInt64(invoiceOrderDocDTSerial.BinID);
                                        _serialNumbers.Add(_serialNumber);
                                    }
                                }
                                // The row's serial list is replaced only when the original invoice
                                // supplied at least one serial line.
                                if (_serialNumbers.Count > 0)
                                {
                                    SalesEntities.ElementAt(row).UserData = _serialNumbers;
                                    SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                }
                            }
                        }
                        SetDecimal(row);
                        // Quantity decimals come from the barcode setting for embedded quantities
                        // and from _decPlaces otherwise, and are stored as text in QtyMask and on
                        // the row; for example 3 becomes "3".
                        int decimalPlace = (SalesEntities.ElementAt(row).IsApplyEmbeddedTypeQuantity) ? embeddedQtyDec : _decPlaces;

                        QtyMask = Convert.ToString(decimalPlace);
                        SalesEntities.ElementAt(row).SalesDecimalQty = QtyMask;

                        // The connection and sales tax codes set up here are kept in oTaxCodes,
                        // which the quantity, price, discount and amount branches later pass on or
                        // read.
                        GetConnection();
                        var _taxExemptions = new clTaxExemptions();
                        oTaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.TX_Sales, ref connect);
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.PartNumber, SalesEntities.ElementAt(row), _taxCode, oTaxCodes, CustomerExemptions, _taxExemptions);


                        // Applies a barcode quantity other than one, or any return quantity. In
                        // return mode the quantity is negated, so one returned unit becomes -1. It
                        // is then rounded to the row's decimals, and the row goes through the
                        // quantity branch with isCancelAssign set, which leaves the serial
                        // reconciliation out.
                        if (SaleQty != decimal.One || IsReturnVisible || _isProcessingReturn)
                        {
                            if (IsReturnVisible || _isProcessingReturn)
                                SaleQty = SaleQty * -1;
                            SalesEntities.ElementAt(row).Qty = Math.Round(SaleQty, decimalPlace);
                            // Cleared first so that only a cancelled refund authorization inside
                            // the nested quantity edit can mark this line for removal.
                            _isDiscountLineDiscard = false;
                            GridAfterEdit(4, row, 0, 0, false, true, true);
                            if (_isDiscountLineDiscard)
                            {
                                SalesEntities.Remove(SalesEntities.ElementAt(row));
                            }
                            // Reset so the next scanned item starts again from a quantity of one.
                            SaleQty = decimal.One;
                        }

                        if (_isUpsell)
                        {
                            FetchUpsellItems(SalesEntities.ElementAt(row).Number, false);
                        }

                        // For the "SingleReturn" processing type, return mode ends after this one
                        // line, unless upsell items are being loaded.
                        if(!_isUpsellItemLoad && _processingReturnType == "SingleReturn")
                        {
                            _isProcessingReturn = false;
                        }

                        SelectedSalesItem = SalesEntities.ElementAt(row);
                        LoadBOM(row, true);

                        // After a serial/lot barcode the decoded lot and quantity are assigned,
                        // and all barcode fields are cleared so the next scan starts empty.
                        if (!string.IsNullOrEmpty(_serialLotactualPartNumber))
                        {
                            AssignSerailLotNumbersWithSerailLotNumberAndQty(_bCLotNumber, _bCQuantity);
                            _bCPrefix = string.Empty;
                            _bCItemNumber = string.Empty;
                            _bCLotNumber = string.Empty;
                            _bCQuantity = string.Empty;
                            _bCUnit = string.Empty;
                            _bCExpiryDate = string.Empty;
                            _serialLotactualPartNumber = string.Empty;
                        }

                        // The customer/part discount replaces the discount set from the item.
                        // OrigDiscountPercent gets the same value, so the discount branch sees no
                        // change and asks for no authorization. It then recomputes the discount
                        // and amount before the margin and contract pricing are refreshed.
                        decimal PartDiscount = await _commonAccessDB.GetDiscount(Customer, part);

                        SalesEntities.ElementAt(row).DiscountPercentage = PartDiscount;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = PartDiscount;
                        GridAfterEdit(7, row);
                        SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                        if (!isBypassContractPricing)
                        {
                            CalcContractPricing();
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any failure while adding the item shows the error and removes the row.
                        // The return skips the totals, the new-row step and the BOI handling at
                        // the end of the method.
                        ErrorDialog.ShowDialog(ex);
                        if (SalesEntities.ElementAt(row) != null)
                            SalesEntities.Remove(SalesEntities.ElementAt(row));
                        return;
                    }
                }
                // Descriptions are cut to 500 characters and units (column 5) to 8.
                if (col == 3 && SalesEntities.ElementAt(row).Description.Length > 500)
                {
                    SalesEntities.ElementAt(row).Description = SalesEntities.ElementAt(row).Description.Substring(0, 500);
                }
                if (col == 4)
                {
                    // A zero quantity is replaced by one and a warning is shown; other values,
                    // including negatives, are kept.
                    if (SalesEntities.ElementAt(row).Qty == decimal.Zero)
                    {
                        SalesEntities.ElementAt(row).Qty = decimal.One;
                        CustomMessageBoxPOS.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    bool _isAuthNeed = false;
                    // Refund authorization is needed only while the return option is shown and the
                    // current user is neither an admin nor allowed to authorise refunds. The
                    // prompt opens only for a negative quantity on an editable row.
                    if (IsReturnVisible && !CommonProperties.PL_oCurrentUser.POSAuthoriseRefunds && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        _isAuthNeed = true;
                    }
                    if (SalesEntities.ElementAt(row).Qty < decimal.Zero && SalesEntities.ElementAt(row).AllowEditing && _isAuthNeed)
                    {
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Default, true);
                        _authorizationViewModel.WindowTitle = "Refund " + _authorizationViewModel.WindowTitle;
                        // Approvers are users who may authorise refunds or are admins, with
                        // locked-out users then removed from the list.
                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.POSAuthoriseRefunds || a.IsAdmin));

                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(_authorizationViewModel.UserList).Where(s => !s.IsLockedOut));
                        // The dialog reopens until the chosen user's password matches; a wrong
                        // password clears the entered password and shows a warning. Closing the
                        // dialog without confirming leaves the loop through the cancel path.
                        do
                        {
                            _password = false;
                            Boolean res = false;
                            if (EventOpenAuthorization != null)
                            {
                                res = EventOpenAuthorization(_authorizationViewModel);
                            }

                            // Cancelling puts back the previous selling quantity derived from
                            // StockQty, and flags the line to be discarded by a caller that checks
                            // _isDiscountLineDiscard.
                            if (!res)
                            {
                                // Example: StockQty 24 with SellFromStock 12 restores a quantity
                                // of 2. With SellFromStock zero, the stock quantity rounded to a
                                // whole number is used.
                                SalesEntities.ElementAt(row).Qty = Convert.ToDecimal(SalesEntities.ElementAt(row).SellFromStock) != decimal.Zero ? SalesEntities.ElementAt(row).StockQty / Convert.ToDecimal(SalesEntities.ElementAt(row).SellFromStock) : Math.Round(SalesEntities.ElementAt(row).StockQty, 0);
                                _isDiscountLineDiscard = true;
                                return;
                            }

                            if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                _authorizationViewModel.Password = null;
                                _password = true;
                            }
                        } while (_password);

                        // An approved refund is logged with document type 2, the approver, the
                        // current user, the part and any selected reason; the list is kept on the
                        // view model.
                        AuthorizeTrackingEntity _authorizeTracking = new AuthorizeTrackingEntity();
                        _authorizeTracking.DocType = 2;
                        _authorizeTracking.IsAdjust = false;
                        _authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        _authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        _authorizeTracking.ChangeType = (int)ARAuthorizationActionType.ReturnExceedsLimits;
                        _authorizeTracking.PartNumber = SalesEntities.ElementAt(row).Number;
                        if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                        {
                            _authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                        }
                        _authorizeTrackingList.Add(_authorizeTracking);
                    }
                    SetDecimal(row);
                    decimal decimalPlace = (SalesEntities.ElementAt(row).IsApplyEmbeddedTypeQuantity) ? embeddedQtyDec : _decPlaces;

                    QtyMask = Convert.ToString(decimalPlace);
                    SalesEntities.ElementAt(row).SalesDecimalQty = QtyMask;
                    // Stock quantity follows the new selling quantity, rounded to _decPlaces.
                    SalesEntities.ElementAt(row).StockQty = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Qty) * Convert.ToDecimal(SalesEntities.ElementAt(row).SellFromStock), _decPlaces);
                    // Amount is price times quantity, rounded to 2 places. A percentage above 100
                    // is capped at 100, so the discount cancels the whole amount, and a negative
                    // percentage becomes zero. Otherwise the discount is minus the rounded
                    // percentage share. Example: 10.00 x 3 at 15% gives -4.50 and an amount of
                    // 25.50.
                    decimal _lineAmountBeforeDiscount = Convert.ToDecimal(SalesEntities.ElementAt(row).Price);
                    _lineAmountBeforeDiscount = Math.Round((_lineAmountBeforeDiscount * Convert.ToDecimal(SalesEntities.ElementAt(row).Qty)), 2);
                    decimal _lineDiscount = decimal.Zero;
                    decimal _fullAmount = _lineAmountBeforeDiscount;
                    if (SalesEntities.ElementAt(row).DiscountPercentage > 100)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                        _lineDiscount = _fullAmount * -1;
                    }
                    else if (SalesEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = decimal.Zero;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = decimal.Zero;
                        _lineDiscount = decimal.Zero;
                    }
                    else
                    {
                        _lineDiscount = (Math.Round(_fullAmount * (Convert.ToDecimal(SalesEntities.ElementAt(row).DiscountPercentage) / 100), 2) * -1);
                    }
                    SalesEntities.ElementAt(row).Discount = _lineDiscount;
                    _lineAmountBeforeDiscount = Math.Round(_lineAmountBeforeDiscount + _lineDiscount, 2);
                    SalesEntities.ElementAt(row).Amount = _lineAmountBeforeDiscount;
                    // Tax is recalculated for the quantity change, with the return invoice number
                    // passed along.
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Quantity, SalesEntities.ElementAt(row), _taxCode, oTaxCodes, CustomerExemptions, null, ReturnsInvoiceNo);

                    // The nested discount edit recomputes discount and amount again, this time
                    // with the quantity basis that depends on the item type.
                    GridAfterEdit(7, row);

                    // The bill of materials is not reloaded while the document is being loaded or
                    // converted.
                    if (!IsLoadingOrConverting)
                    {
                        LoadBOM(row, true);
                    }
                    // Serial reconciliation runs only on invoices and orders for serial-tracked
                    // items, and not when the caller passed isCancelAssign. On an order or layby
                    // with a negative quantity, any assigned serials are dropped.
                    _isSerialNumberAssigned = false;
                    if (!isCancelAssign)
                    {
                        if (IsInvoiceChecked || IsOrderChecked)
                        {
                            if (SalesEntities.ElementAt(row).IsInventorySerial)
                            {
                                if ((IsOrderChecked || IsLBChecked) && SalesEntities.ElementAt(row).Qty < decimal.Zero)
                                {
                                    SalesEntities.ElementAt(row).UserData = null;
                                    SalesEntities.ElementAt(row).SerialOrLot = string.Empty;
                                }
                                else
                                {
                                    List<SerialNumberEntity> _add = new List<SerialNumberEntity>();
                                    _add = SalesEntities.ElementAt(row).UserData;
                                    if (_add != null)
                                    {
                                        // Assigned serial quantities are summed and rounded to
                                        // _decPlaces before comparing; for example 0.333 three
                                        // times gives 0.999, which becomes 1 with no decimals.
                                        decimal _totQty = _add.Sum(s => s.Quantity);
                                        _totQty = Math.Round(_totQty, _decPlaces);
                                        if (!isSerialLot)
                                        {
                                            if (_totQty > decimal.Zero)
                                            {
                                                // When serials are already "Assigned", a quantity
                                                // above the assigned total, or a stock quantity
                                                // below it, shows a warning. The increased and
                                                // decreased wording swaps for credits and negative
                                                // stock quantities.
                                                if (SalesEntities.ElementAt(row).Qty > _totQty && SalesEntities.ElementAt(row).SerialOrLot == "Assigned")
                                                {
                                                    if (_isCreditBtnSelected || SalesEntities.ElementAt(row).StockQty < decimal.Zero)
                                                    {
                                                        CustomMessageBoxPOS.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                    }
                                                    else
                                                    {
                                                        CustomMessageBoxPOS.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                    }
                                                }
                                                else if (SalesEntities.ElementAt(row).StockQty < _totQty && SalesEntities.ElementAt(row).SerialOrLot == "Assigned")
                                                {
                                                    if (_isCreditBtnSelected || SalesEntities.ElementAt(row).StockQty < decimal.Zero)
                                                    {
                                                        CustomMessageBoxPOS.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                    }
                                                    else
                                                    {
                                                        CustomMessageBoxPOS.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                                    }
                                                }
                                                CalcTotals();
                                                CheckQuantityAvailable(row);
                                                RefreshSerialNumbers(row);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // With no serial list yet, totals, availability and serial
                                        // numbers are refreshed directly.
                                        CalcTotals();
                                        CheckQuantityAvailable(row);
                                        RefreshSerialNumbers(row);
                                    }
                                }
                            }
                        }
                    }
                    CheckQuantityAvailable(row);
                    if (!isBypassContractPricing)
                    {
                        CalcContractPricing();
                    }
                    // The source document number used for the margin comes first from a sales
                    // order, then a quote, then the last document kind checked here, and is empty
                    // when the line came from none of them.
                    string soNumber = string.Empty;
                    if(SalesEntities.ElementAt(row).IsSOToSI)
                    {
                        soNumber = SalesEntities.ElementAt(row).SODocNum;
                    }
                    else if (SalesEntities.ElementAt(row).IsSQToSI)
                    {
                        soNumber = SalesEntities.ElementAt(row).SQDocNum;
                    }
                    else if (SalesEntities.ElementAt(row).IsDAToSI)
                    {
                        soNumber = SalesEntities.ElementAt(row).DADocNum;
                    }
                    else
                    {
                        soNumber = "";
                    }
                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row, soNumber, -1);
                    // The margin branch runs with isBypassMarginAuth set, so after a quantity
                    // change it loads the margin settings but shows no prompt.
                    GridAfterEdit(8, row, 0, 0, false, true, false, false, false, isBypassContractPricing, false, "",true);
                }

                if (col == 5 && SalesEntities.ElementAt(row).Unit.Length > 8)
                {
                    SalesEntities.ElementAt(row).Unit = SalesEntities.ElementAt(row).Unit.Substring(0, 8);
                }

                // Price edited: a negative price is made positive, so a credit's sign stays in the
                // quantity.
                if (col == 6)
                {
                    if (SalesEntities.ElementAt(row).Price < decimal.Zero)
                    {
                        SalesEntities.ElementAt(row).Price = Convert.ToDecimal(SalesEntities.ElementAt(row).Price) * -1;
                    }

                    // Price authorization applies unless the price option is None. Admins are
                    // exempt under the admin option, drawer users under the drawer option, and
                    // layby price updates always; callers can also skip it with
                    // isAuthorizationRequired.
                    if (PL_POSPriceOptions != mEntEnums.PL_POSPriceOpts.None)
                    {
                        bool _isAuthNeed = true;
                        if (PL_POSPriceOptions == mEntEnums.PL_POSPriceOpts.POSAdmin && CommonProperties.PL_oCurrentUser.IsAdmin)
                        {
                            _isAuthNeed = false;
                        }

                        if (PL_POSPriceOptions == mEntEnums.PL_POSPriceOpts.POSDrawer && CommonProperties.PL_oCurrentUser.POSDrawers)
                        {
                            _isAuthNeed = false;
                        }

                        if (_updateLaybyPrice)
                        {
                            _isAuthNeed = false;
                        }

                        if (_isAuthNeed && isAuthorizationRequired)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Default, true);
                            _authorizationViewModel.WindowTitle = "Price " + _authorizationViewModel.WindowTitle;
                            // Approvers are admins, or admins and drawer users under the drawer
                            // option, in which case the user list is fetched a second time to
                            // replace the first.
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin));

                            if (PL_POSPriceOptions == mEntEnums.PL_POSPriceOpts.POSDrawer)
                            {
                                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || a.POSDrawers));
                            }

                            do
                            {
                                _password = false;
                                Boolean res = false;
                                if (EventOpenAuthorization != null)
                                {
                                    res = EventOpenAuthorization(_authorizationViewModel);
                                }

                                // Cancelling puts back OrigPrice, flags the line through
                                // _isDiscountLineDiscard, and stops before the amount is
                                // recalculated.
                                if (!res)
                                {
                                    _isDiscountLineDiscard = true;
                                    SalesEntities.ElementAt(row).Price = SalesEntities.ElementAt(row).OrigPrice;
                                    return;
                                }
                                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                    _password = true;
                                }

                            } while (_password);

                            // An approved price change is logged like a refund, with the
                            // PriceOverridden change type.
                            AuthorizeTrackingEntity _authorizeTracking = new AuthorizeTrackingEntity();
                            _authorizeTracking.DocType = 2;
                            _authorizeTracking.IsAdjust = false;
                            _authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                            _authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            _authorizeTracking.ChangeType = (int)ARAuthorizationActionType.PriceOverridden;
                            _authorizeTracking.PartNumber = SalesEntities.ElementAt(row).Number;
                            if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                            {
                                _authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            _authorizeTrackingList.Add(_authorizeTracking);
                        }
                    }

                    // Amount is first set to quantity times price before discount; the nested
                    // discount edit below replaces it with the discounted amount.
                    SalesEntities.ElementAt(row).Amount = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Qty) * Convert.ToDecimal(SalesEntities.ElementAt(row).Price), 2);
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Price, SalesEntities.ElementAt(row), _taxCode, oTaxCodes, CustomerExemptions);

                    //supply excise/levy tax if applicable for item
                    ZambiaTaxHelper.HandleInsuranceLevyTaxForZambia(SalesEntities.ElementAt(row), _taxCode, oTaxCodes, CustomerExemptions);
                    
                    // do not tax Rounding on POS
                    if (SalesEntities.ElementAt(row).Description == "Rounding")
                    {
                        SalesEntities.ElementAt(row).TaxObject = null;
                        SalesEntities.ElementAt(row).Tax = decimal.Zero;
                    }

                    SetDecimal(row);
                    // The price is rounded to 2 places only after the amount and tax have used the
                    // entered value.
                    SalesEntities.ElementAt(row).Price = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Price), 2);
                    GridAfterEdit(7, row);
                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    // Clearing the override lets the margin branch prompt again for the new price.
                    SalesEntities.ElementAt(row).IsMarginOverride = false;
                    GridAfterEdit(8, row);
                }

                // Discount percentage edited. Authorization applies only when the percentage
                // differs from OrigDiscountPercent outside a layby price update, for users who are
                // neither admins nor allowed to change prices, and when the caller did not pass
                // isAuthorizationRequired false or isLineDiscOveride.
                if (col == 7)
                {
                    if (SalesEntities.ElementAt(row).DiscountPercentage != SalesEntities.ElementAt(row).OrigDiscountPercent && !_updateLaybyPrice)
                    {
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && isAuthorizationRequired && !isLineDiscOveride)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Default, true);
                            _authorizationViewModel.WindowTitle = "Price " + _authorizationViewModel.WindowTitle;
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || a.ARPriceChangeAllowed));

                            do
                            {
                                _password = false;
                                Boolean res = false;
                                if (EventOpenAuthorization != null)
                                {
                                    res = EventOpenAuthorization(_authorizationViewModel);
                                }

                                if (!res)
                                {
                                    // Cancelling puts back the original percentage and reruns this
                                    // branch. The percentage now equals OrigDiscountPercent, so no
                                    // second prompt appears and the discount and amount are
                                    // recomputed.
                                    SalesEntities.ElementAt(row).DiscountPercentage = SalesEntities.ElementAt(row).OrigDiscountPercent;
                                    GridAfterEdit(7, row);
                                    return;
                                }

                                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                    _password = true;
                                }

                            } while (_password);

                            // An approved discount is logged with the DiscountApplied change type.
                            AuthorizeTrackingEntity _authorizeTracking = new AuthorizeTrackingEntity();
                            _authorizeTracking.DocType = 2;
                            _authorizeTracking.IsAdjust = false;
                            _authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                            _authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            _authorizeTracking.ChangeType = (int)ARAuthorizationActionType.DiscountApplied;
                            _authorizeTracking.PartNumber = SalesEntities.ElementAt(row).Number;
                            if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                            {
                                _authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            _authorizeTracking.PartNumber = SalesEntities.ElementAt(row).Number;
                            _authorizeTrackingList.Add(_authorizeTracking);
                        }
                    }

                    // Typical and BOI lines apply price to the selling quantity; all other types
                    // apply it to the stock quantity. Example: price 1.50, quantity 2 and StockQty
                    // 24 give a full amount of 3.00 for a Typical line and 36.00 for other types.
                    decimal _quantity = (SalesEntities.ElementAt(row).Type == (int)InvType.Typical || SalesEntities.ElementAt(row).Type == (int)InvType.BOI) ? Convert.ToDecimal(SalesEntities.ElementAt(row).Qty) : Convert.ToDecimal(SalesEntities.ElementAt(row).StockQty);
                    decimal _lineAmountBeforeDiscount = Convert.ToDecimal(SalesEntities.ElementAt(row).Price);
                    decimal _lineDiscount = decimal.Zero;
                    decimal _fullAmount = Math.Round(_lineAmountBeforeDiscount * _quantity, 2);
                    // Here 100% or more caps at 100 and removes the full amount, while a negative
                    // percentage becomes zero with no discount.
                    if (SalesEntities.ElementAt(row).DiscountPercentage >= 100)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                        _lineDiscount = _fullAmount * -1;
                    }
                    else if( SalesEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 0;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                        _lineDiscount = 0;
                    }
                    else
                    {
                        _lineDiscount = (Math.Round(_fullAmount * (Convert.ToDecimal(SalesEntities.ElementAt(row).DiscountPercentage) / 100), 2) * -1);
                    }
                    
                    SalesEntities.ElementAt(row).Discount = _lineDiscount;
                    // The amount adds the discount to the unrounded product. Example: 1.333 x 3 =
                    // 3.999 gives a full amount of 4.00 and a 10% discount of -0.40, so the amount
                    // is 3.60.
                    _lineAmountBeforeDiscount = Math.Round((_lineAmountBeforeDiscount * _quantity) + Convert.ToDecimal(_lineDiscount), 2);
                    SalesEntities.ElementAt(row).Amount = _lineAmountBeforeDiscount;
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Discount, SalesEntities.ElementAt(row), _taxCode, oTaxCodes, CustomerExemptions);

                    SetDecimal(row);
                    // The percentage is rounded for display after it was used unrounded; 12.345
                    // becomes 12.34, since decimal rounding goes to the even digit.
                    SalesEntities.ElementAt(row).DiscountPercentage = Math.Round((SalesEntities.ElementAt(row).DiscountPercentage), 2);
                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    SalesEntities.ElementAt(row).IsMarginOverride = false;
                    // Line Discount is stored negative, so this margin check runs when a
                    // discount is applied.
                    if (SalesEntities.ElementAt(row).Discount < 0)
                    {
                        GridAfterEdit(8, row);
                    }                    
                }

                // Minimum-margin check. It does nothing for users who may not see margin
                // percentages, or for lines with a negative quantity. In this branch
                // isProcessingEmbedded holds whether the item uses a minimum margin, and
                // _standardCost holds that minimum percentage.
                if (col == 8)
                {
                    try
                    {
                        SalesDB _salesDB = new SalesDB();
                        bool isProcessingEmbedded = false;
                        decimal _standardCost = decimal.Zero;

                        if (!CommonProperties.PL_oCurrentUser.ARViewMarginPercentage)
                        {
                            return;
                        }

                        if (SalesEntities.ElementAt(row).Qty < decimal.Zero)
                        {
                            return;
                        }

                        string part = SalesEntities.ElementAt(row).Number;
                        InvCatEntity _invCats = new InvCatEntity();
                        // Prompt is the alert type used when no settings are found for the part.
                        InvAlertOnMinMarginPercEnum invAlertOnMinMarginPerc = InvAlertOnMinMarginPercEnum.Prompt;
                        // When the shared settings cache is unused and a record is in progress,
                        // settings for every part in the grid are fetched in one call, using their
                        // numbers joined with commas, for example "A100,B200". Only parts not
                        // already cached are added, and the cache is then marked used.
                        if(!InteropHelper.IsUsedInvSettings && isRecordInprogress)
                        {
                            string items = string.Empty;
                            foreach (SalesEntity entity in SalesEntities)
                            {
                                if (!string.IsNullOrEmpty(entity.Number))
                                {
                                    items +=entity.Number + ",";
                                }
                            }
                            items = items.Substring(0, items.Length - 1);
                            List<InvCatEntity> lstInvCats = new List<InvCatEntity>(await _salesDB.GetPartNumberList(items));
                            
                            foreach (InvCatEntity invCat in lstInvCats)
                            {
                                if(!InteropHelper.InvSettings.ContainsKey(invCat.PartNumber))
                                {
                                    InvSettingsEntity tempInvSettingEntiy = new InvSettingsEntity();
                                    tempInvSettingEntiy.IsUseMarginPerc = invCat.IsUseMinMarginPerc;
                                    tempInvSettingEntiy.MinMarginPerc = invCat.MinMarginPerc;
                                    tempInvSettingEntiy.InvAlertOnMinMarginPerc = invCat.AlertOnMinMarginPerc;
                                    InteropHelper.InvSettings.Add(invCat.PartNumber, tempInvSettingEntiy);
                                }                               
                            }
                            InteropHelper.IsUsedInvSettings = true;

                        }
                        // Cached settings are used when present; otherwise the part's margin
                        // settings are read from the database on each check.
                        if (InteropHelper.IsUsedInvSettings && InteropHelper.InvSettings.ContainsKey(part))
                        {
                            InvSettingsEntity tempInvSettingEntiy = InteropHelper.InvSettings[part];
                            isProcessingEmbedded = tempInvSettingEntiy.IsUseMarginPerc;
                            _standardCost = tempInvSettingEntiy.MinMarginPerc;
                            invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)tempInvSettingEntiy.InvAlertOnMinMarginPerc;
                            
                        }
                        else
                        {
                            _invCats = await _salesDB.GetMarginPercentage(part);
                            if (_invCats != null)
                            {
                                isProcessingEmbedded = _invCats.IsUseMinMarginPerc;
                                _standardCost = _invCats.MinMarginPerc;
                                invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)_invCats.AlertOnMinMarginPerc;
                            }
                        }
                        // The check fires only when the item uses a minimum margin, the caller did
                        // not bypass it, the line margin is below the minimum, and the line has
                        // not already been overridden.
                        if (isProcessingEmbedded && !(isBypassMarginAuth) && (SalesEntities.ElementAt(row).MarginPercentage < _standardCost) && !SalesEntities.ElementAt(row).IsMarginOverride)
                        {
                            if (invAlertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.Prompt)
                            {
                                // The question names the one-based line and the minimum formatted
                                // with two decimals, for example 5 shown as "5.00".
                                if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.ItemBelowMargin, ((row + 1).ToString()), _standardCost.ToString("##0.00")), System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                                System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                                {
                                    // Answering No marks the margin check as failed through
                                    // _isMinMarginPercFailed and leaves the line as it is;
                                    // answering Yes marks the line as overridden so it is not
                                    // asked about again.
                                    isRecordInprogress = false;
                                    _isMinMarginPercFailed = true;
                                    if (SalesEntities.ElementAt(row).Discount > decimal.Zero)
                                    {
                                        SalesEntities.ElementAt(row).Discount = decimal.Zero;
                                        SalesEntities.ElementAt(row).IsMarginOverride = false;
                                        GridAfterEdit(7, row, 0, 0, false, true, false, false, false, false, false, "", true);

                                    }
                                    return;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).IsMarginOverride = true;
                                }
                            }
                            else if (invAlertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.Auth && !CommonProperties.PL_oCurrentUser.IsAdmin)
                            {
                                try
                                {
                                    if (EventOpenAuthorization != null)
                                    {
                                        // Under the authorization alert, only non-admin users are
                                        // asked; approvers are admins and users with margin
                                        // approval. Admins, and any other alert type, pass without
                                        // a prompt.
                                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.OpenMarginPercentage, false);
                                        _authorizationViewModel.WindowTitle = "Margin % " + _authorizationViewModel.WindowTitle;
                                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || a.InvCatMarginApproval));
                                        // The dialog reopens until the password matches;
                                        // cancelling marks the check as failed and leaves the
                                        // line.
                                        do
                                        {
                                            bool res = EventOpenAuthorization(_authorizationViewModel);
                                            if (!res)
                                            {
                                                isRecordInprogress = false;
                                                _isMinMarginPercFailed = true;
                                                if (SalesEntities.ElementAt(row).Discount > decimal.Zero)
                                                {
                                                    SalesEntities.ElementAt(row).Discount = decimal.Zero;
                                                    SalesEntities.ElementAt(row).IsMarginOverride = false;
                                                    GridAfterEdit(7, row, 0, 0, false, true, false, false, false, false, false, "", true);
                                                }
                                                return;
                                            }

                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                break;

                                            CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                            _authorizationViewModel.Password = null;
                                        } while (true);

                                        // An approved margin override is logged with the Invoice
                                        // document type and the MarginOverridden change type, and
                                        // the line is marked as overridden.
                                        AuthorizeTrackingEntity _authorizeTracking = new AuthorizeTrackingEntity();
                                        _authorizeTracking.DocType = (int)InventoryDocTypeEnum.Invoice;
                                        _authorizeTracking.IsAdjust = false;
                                        _authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                        _authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                        _authorizeTracking.ChangeType = (int)ARAuthorizationActionType.MarginOverridden;
                                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                        {
                                            _authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                        }
                                        _authorizeTracking.PartNumber = SalesEntities.ElementAt(row).Number;

                                        _authorizeTrackingList.Add(_authorizeTracking);
                                        SalesEntities.ElementAt(row).IsMarginOverride = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    isRecordInprogress = false;
                                    _isMinMarginPercFailed = true;
                                    ErrorDialog.ShowDialog(ex, false);
                                    return;
                                }
                                
                            }                            
                        }
                    }
                    catch (Exception ex)
                    {
                        // Errors are shown without ending the sale and mark the margin check as
                        // failed.
                        ErrorDialog.ShowDialog(ex, false);
                        _isMinMarginPercFailed = true;
                        return;
                    }
                }

                // Tax edited: rounded to 2 decimal places.
                if (col == 9)
                {
                    SetDecimal(row);
                    SalesEntities.ElementAt(row).Tax = Math.Round(SalesEntities.ElementAt(row).Tax, 2);
                    // After a tax edit, contract pricing, the margin and the margin check are
                    // refreshed in that order.
                    if (!isBypassContractPricing)
                    {
                        CalcContractPricing();
                    }
                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(8, row);
                }

                // Amount edited: its sign is made to match the quantity, so quantity 2 with amount
                // -20 gives 20, and quantity -2 with amount 20 gives -20.
                if (col == 10)
                {
                    if (SalesEntities.ElementAt(row).Qty > decimal.Zero && SalesEntities.ElementAt(row).Amount < decimal.Zero)
                    {
                        SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Amount * -1;
                    }
                    else if (SalesEntities.ElementAt(row).Qty < decimal.Zero && SalesEntities.ElementAt(row).Amount > decimal.Zero)
                    {
                        SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Amount * -1;
                    }
                    // The unit price is worked back from the amount and rounded to 2 places; for
                    // example an amount of 20 over quantity 3 gives 6.67.
                    decimal _price = SalesEntities.ElementAt(row).Amount / SalesEntities.ElementAt(row).Qty;
                    SalesEntities.ElementAt(row).Price = Math.Round(_price, 2);
                    // When the line has a tax object and tax codes are set up, tax is recalculated
                    // from the new amount and tax code. An invalid tax line keeps the old tax, and
                    // an error is shown without stopping the edit.
                    if(SalesEntities.ElementAt(row).TaxObject != null && !oTaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            var tl = (clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                            tl.InputLineAmount = SalesEntities.ElementAt(row).Amount;
                            tl.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;
                            if (!tl.LineNotValid)
                            {
                                SalesEntities.ElementAt(row).Tax = tl.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }

                    SetDecimal(row);

                    // The amount is rounded only after the price and tax have used the entered
                    // value.
                    SalesEntities.ElementAt(row).Amount = Math.Round(Convert.ToDecimal(SalesEntities.ElementAt(row).Amount), 2);                    
                }
                // The index check is needed because the part branch can remove the row.
                if (col == 1 && row < SalesEntities.Count() && Convert.ToInt32(SalesEntities.ElementAt(row).Type) == (int)InvType.BOI)
                {
                    newBOIAdded = true;
                   
                }
                // Every branch that does not return early ends here, updating the return state and
                // item totals.
                CheckForReturns();
                UpdateTotalItems();
            }
            catch (Exception ex)
            {
                // Any error outside the inner handlers is shown, and the new-row and buyout-cost
                // steps are skipped.
                ErrorDialog.ShowDialog(ex);
                return;
            }

            ValidateGridAddNewIfNeeded();

            // A newly added BOI line, with the PL_POSAIBC option on, enables buyout-cost editing
            // and opens the buyout-cost entry.
            if (newBOIAdded && PL_POSAIBC)
            {
                IsEditBuyoutCostEnabled = true;
                BuyoutCost();
            }
        }
    }
}
