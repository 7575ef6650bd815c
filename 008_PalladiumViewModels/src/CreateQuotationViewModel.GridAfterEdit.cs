/*
 * Reacts to a finished cell edit on one line of ProcessDocDTEntities by comparing fieldName with
 * the description of a SalesFieldName value and running the matching branch. Entering an item
 * number rebuilds the line from inventory, price and cost lookups, then moves focus according to
 * ReferenceProcessDocsSales. Quantity, price, discount and amount edits recompute Discount and
 * Amount from price times quantity. Several branches then call GridAfterEdit again for
 * DiscountPercentage and MarginPercentage, so one edit cascades through the dependent columns.
 * Branches share the view model's flags (_isDTLinesChanged, IsGridEntered, _isMinMarginPercFailed,
 * taxCodeBeforeChange, AutoSearch), and ValidateGridAddNewIfNeeded runs after every call.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common.Tax;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Event

        /// <summary>
        /// Because the method is async void, callers cannot await it. A nested GridAfterEdit call
        /// runs only until its first incomplete await, and then the calling branch carries on.
        /// isBypassMarginAuth suppresses the minimum-margin prompt, and isBypassContractPricing
        /// skips CalcContractPricing. isCancelAssign and isSerialLot go to UsedQtyChanged,
        /// isCancelAssign and isBypassDimensionInvoke go to CalculateTotals, and isIgnoreManualTax
        /// goes to InvoicedQtyChanged. The remaining flags are not read in the branches shown here.
        /// </summary>
        public async void GridAfterEdit(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false, bool isLineDiscOveride = false, bool isIgnoreManualTax = false, bool isBypassDimensionInvoke = false, bool isBypassMarginAuth = false, bool isBypassContractPricing = false, bool isIgnoreSOItemAvail = false, bool isAllowoMsgDisplayQtyZer = true)
        {
            // Becomes true only when the item-number branch fills a line of BUYOUT type. It is
            // read after the try block to decide whether BuyoutCost runs. An early return skips
            // that check.
            var isNewBOIAdded = false;
            try
            {
                #region Line Item Entered From Grid

                // Cleared on every edit. Only the "item not found" path puts the typed text back,
                // so it can pre-fill the inventory picker.
                AutoSearch = string.Empty;
                // The typed part number is captured before any branch runs. Later it feeds
                // CalculateTotals and the customer discount lookup, even after the row has been
                // replaced by an empty entity.
                var part = ProcessDocDTEntities.ElementAt(row).Number;

                // The fields form a single else-if chain, so each call runs exactly one branch.
                // string.Compare here is case-sensitive, so fieldName must match the description
                // attribute exactly.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                {
                    #region Number

                    // Marks the document lines as modified. Every branch that changes values or
                    // amounts sets this flag.
                    _isDTLinesChanged = true;

                    part = ProcessDocDTEntities.ElementAt(row).Number;
                    // The line is replaced with a new SalesEntity so that no price, cost,
                    // discount, serial or tax values from a previously chosen item remain. RowId
                    // is restored as a 1-based position, so row 0 gets RowId 1.
                    ProcessDocDTEntities[row] = new SalesEntity();
                    //add row id after clear the grid
                    ProcessDocDTEntities.ElementAt(row).RowId = row + 1;

                    // A cleared number cell leaves a blank line. Returning from inside the try
                    // still runs the outer finally, but it skips the buyout and focus code that
                    // follows the try block.
                    if (string.IsNullOrEmpty(part)) //user deleted the item number
                    {
                        ValidateGridAddNewIfNeeded(false);
                        return;
                    }

                    try
                    {
                        // The standard cost is kept in _standardCost. It is used only when the
                        // item turns out to be of BUYOUT type.
                        var standardCost = await _commonAccessDB.GetStandardCost(part); //get standard cost from stock database

                        _standardCost = standardCost;

                        // The inventory lookup is scoped by the customer's price list, the GP
                        // calculation options, the default location, the current user and the BP
                        // tools mode. A null result means the part was not found and sends control
                        // to the picker branch below.
                        _invList = await _commonAccessDB.GetInventoryData(part, RetrieveCustomerSetting.Pricelist, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation, Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsModes); //get inventory items stored in stock database

                        // Starts at zero. If the date-based price lookup throws, the empty catch
                        // leaves it at zero, and the inventory selling price then stands
                        // unchanged.
                        decimal? salesPrice = default(decimal);

                        try
                        {
                            salesPrice = await GetPricebyDocDate(part, System.Convert.ToString(DocumentDate), RetrieveCustomerSetting.Pricelist); //get price by document date

                        }
                        catch
                        {

                        }

                        #region Fill Details from Inventory Database

                        #region rowindex < count

                        // The part was found, so every column of the fresh entity is filled from
                        // the inventory record. The sequence is quantity, unit, sell-from-stock
                        // factor, price, cost, salesperson, weights and stock quantity.
                        if (_invList != null)
                        {
                            // _isNewLine stays true only while this block fills the row. It is
                            // reset to false once the stock quantity has been set.
                            _isNewLine = true;
                            ProcessDocDTEntities.ElementAt(row).LineNumber = row + 1;
                            ProcessDocDTEntities.ElementAt(row).Number = _invList.PartNumber;
                            ProcessDocDTEntities.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber);
                            ProcessDocDTEntities.ElementAt(row).Description = _invList.Desc;

                            ProcessDocDTEntities.ElementAt(row).HSCode = _invList.HSCode;
                            ProcessDocDTEntities.ElementAt(row).HSDesc = _invList.HSDesc;

                            // The document type decides which quantity column receives the item's
                            // default sale quantity, rounded to _decPlaces with Math.Round's
                            // default to-even rule. For example, 2.345 with two places becomes
                            // 2.34. Orders and invoices also start UsedQty at zero and show a
                            // tooltip on that column.
                            switch (_transactionType)
                            {
                                case WSTransactionType.SalesQuotation:
                                    ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                    break;
                                case WSTransactionType.SalesOrder:
                                    ProcessDocDTEntities.ElementAt(row).JobQty = Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                    ProcessDocDTEntities.ElementAt(row).UsedQty = decimal.Zero;
                                    ProcessDocDTEntities.ElementAt(row).IsVisibleUsedQtyTooltip = true;
                                    ProcessDocDTEntities.ElementAt(row).UsedQtyColumnTooltip = "Update Quantities used through the Issue Work function.";
                                    break;
                                case WSTransactionType.SalesInvoice:
                                    ProcessDocDTEntities.ElementAt(row).InvoicedQty = Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                    ProcessDocDTEntities.ElementAt(row).UsedQty = decimal.Zero;
                                    ProcessDocDTEntities.ElementAt(row).OldQty = decimal.Zero;
                                    ProcessDocDTEntities.ElementAt(row).IsVisibleUsedQtyTooltip = true;
                                    ProcessDocDTEntities.ElementAt(row).UsedQtyColumnTooltip = "System Setting is set to Manage Used Quantites through Inventory Issues only.";
                                    break;
                                default:
                                    ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                    break;
                            }

                            // A line keyed in by hand is never linked to a requisition, so this
                            // quantity is reset to zero.
                            ProcessDocDTEntities.ElementAt(row).QtyFromReqvisition = 0;


                            // NONSTOCK items always sell in "Each", whatever unit the inventory
                            // record holds. The stock unit is still copied from the record on the
                            // next statement.
                            if (_invList.Type == (int)NorreLio.Palladium.Common.Settings.mEntEnums.PL_PosTypeEnum.NONSTOCK)
                            {
                                ProcessDocDTEntities.ElementAt(row).Unit = "Each";
                            }
                            else
                            {
                                ProcessDocDTEntities.ElementAt(row).Unit = _invList.SellUnit;
                            }

                            ProcessDocDTEntities.ElementAt(row).StockUnit = _invList.SellStockUnit;

                            // Any type other than STOCK gets a sell-from-stock factor of 1, so one
                            // selling unit equals one stock unit. Only STOCK items use the factor
                            // from inventory.
                            if (_invList.Type != (int)NorreLio.Palladium.Common.Settings.mEntEnums.PL_PosTypeEnum.STOCK)
                            {
                                ProcessDocDTEntities.ElementAt(row).SellFromStock = 1;

                                if (_invList.Type == (int)NorreLio.Palladium.Common.Settings.mEntEnums.PL_PosTypeEnum.BUYOUT)
                                {
                                    // A BUYOUT line raises the buyout counter, marks this call so
                                    // BuyoutCost can run at the end, and refreshes the buyout-cost
                                    // button.
                                    _isBuyoutItemSelected = true;
                                    _buyoutItemSelected++;
                                    isNewBOIAdded = true;
                                    EnableDisableBOCostBtn();
                                }
                            }
                            else
                            {
                                ProcessDocDTEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;
                            }

                            // A zero exchange value is replaced by 1, so that later currency
                            // conversions neither divide by zero nor yield zero.
                            if (ExchangeValue == Decimal.Zero)
                            {
                                ExchangeValue = 1;
                            }

                            // Price and OrigPrice come from the inventory selling price. They are
                            // forced to zero when the item is set to show a zero price and the
                            // summed availability is zero or less, and also when it has no selling
                            // price at all.
                            if (_invList.Selling != Decimal.Zero)
                            {
                                if (_invList.ShowZeroSellingPrice == true && _invList.SumAvail <= 0)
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
                            // A non-zero price for the document date overrides Price but not
                            // OrigPrice. For example, a selling price of 50 and a dated price of
                            // 45 give Price 45 and OrigPrice 50.
                            if (salesPrice != 0)
                            {
                                ProcessDocDTEntities.ElementAt(row).Price = salesPrice.Value;
                            }
                            ProcessDocDTEntities.ElementAt(row).Type = _invList.Type;

                            ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(_invList.Type);

                            ProcessDocDTEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;
                            // Amount starts as the unit price. The real line amount (price ×
                            // quantity less discount) is produced later by CalculateTotals and by
                            // the DiscountPercentage re-entry.
                            ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Price;
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = Decimal.Zero;
                            ProcessDocDTEntities.ElementAt(row).Discount = Decimal.Zero;
                            ProcessDocDTEntities.ElementAt(row).IsDiscountTAX = false;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;

                            // A serial item is marked "Unassigned" on invoices, and on orders only
                            // when the item is also a serial dimension. In every other case the
                            // line is not treated as an inventory serial.
                            if ((_invList.IsSerialType == true) && ((_transactionType == WSTransactionType.SalesInvoice) || ((_transactionType == WSTransactionType.SalesOrder) && (_invList.IsSerialDimension == true))))
                            {
                                ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                ProcessDocDTEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                            }
                            else
                            {
                                ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                            }

                            ProcessDocDTEntities.ElementAt(row).MarginPercentage = 0;

                            // BUYOUT lines take the standard cost fetched earlier. Every other
                            // type goes through the cost selection tree below.
                            if (ProcessDocDTEntities.ElementAt(row).Type == (int)NorreLio.Palladium.Common.Settings.mEntEnums.PL_PosTypeEnum.BUYOUT)
                            {
                                ProcessDocDTEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                            }
                            else
                            {
                                decimal calculatedCost = 0;

                                // Items that are not auto-built use GPCalc directly. Auto-built
                                // SERVICE items use AutoBuildSC. Other auto-built items pick their
                                // cost from GPCalcLPP, and for options 2 and 3 also from
                                // GPCalcInvLevel.
                                if (!_invList.AutoBuild)
                                {
                                    calculatedCost = _invList.GPCalc;
                                }
                                else if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.SERVICE)
                                {
                                    calculatedCost = _invList.AutoBuildSC;
                                }
                                else
                                {
                                    // Option 0 takes AutoBuildLRC and option 1 takes AutoBuildSC.
                                    // Option 2 takes the larger of AutoBuildLRC and the
                                    // AutoBuildMA value for the chosen level. Option 3 takes that
                                    // AutoBuildMA value, falling back to AutoBuildLRC when it is
                                    // zero. Any other option falls back to AutoBuildLRC.
                                    switch (_defaultOptions.GPCalcLPP)
                                    {
                                        case 0: //lrc
                                            calculatedCost = _invList.AutoBuildLRC;
                                            break;
                                        case 1: //sc
                                            calculatedCost = _invList.AutoBuildSC;
                                            break;
                                        case 2: //Most Expensive of All
                                            // Level 0 compares against a location-based value and
                                            // level 1 against the main value. For example, with
                                            // AutoBuildLRC 12 and AutoBuildMAMain 10, level 1
                                            // returns 12. When the two values are equal, either
                                            // one yields the same cost.
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0: //Based On Location

                                                    // IsAutoBuildSameLoc chooses which location-based
                                                    // value is compared: AutoBuildMALocation when it is
                                                    // set, otherwise AutoBuildMALocDef.
                                                    if (!_invList.IsAutoBuildSameLoc)
                                                    {
                                                        if (_invList.AutoBuildLRC > _invList.AutoBuildMALocDef)
                                                        {
                                                            calculatedCost = _invList.AutoBuildLRC;
                                                        }
                                                        else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocDef)
                                                        {
                                                            calculatedCost = _invList.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            calculatedCost = _invList.AutoBuildMALocDef == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMALocDef;
                                                        }
                                                    }
                                                    else
                                                    {
                                                        if (_invList.AutoBuildLRC > _invList.AutoBuildMALocation)
                                                        {
                                                            calculatedCost = _invList.AutoBuildLRC;
                                                        }
                                                        else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocation)
                                                        {
                                                            calculatedCost = _invList.AutoBuildMALocation;
                                                        }
                                                        else
                                                        {
                                                            calculatedCost = _invList.AutoBuildMALocation == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMALocation;
                                                        }
                                                    }
                                                    break;
                                                case 1: //Based On Main

                                                    if (_invList.AutoBuildLRC > _invList.AutoBuildMAMain)
                                                    {
                                                        calculatedCost = _invList.AutoBuildLRC;
                                                    }
                                                    else if (_invList.AutoBuildLRC < _invList.AutoBuildMAMain)
                                                    {
                                                        calculatedCost = _invList.AutoBuildMAMain;
                                                    }
                                                    else
                                                    {
                                                        calculatedCost = _invList.AutoBuildMAMain == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMAMain;
                                                    }

                                                    break;
                                                default:
                                                    calculatedCost = _invList.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        case 3: //Based On Inventory Level Selection
                                            // No comparison is made under option 3; the level's
                                            // value wins outright. For example, AutoBuildMAMain 0
                                            // with AutoBuildLRC 8 gives 8 on level 1, while
                                            // AutoBuildMAMain 9 gives 9.
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0: //Based On Location
                                                    if (!_invList.IsAutoBuildSameLoc)
                                                    {
                                                        calculatedCost = _invList.AutoBuildMALocDef == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        calculatedCost = _invList.AutoBuildMALocation == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMALocation;
                                                    }

                                                    break;
                                                case 1: //Based On Main
                                                    calculatedCost = _invList.AutoBuildMAMain == 0 ? _invList.AutoBuildLRC : _invList.AutoBuildMAMain;



                                                    break;
                                                default:
                                                    calculatedCost = _invList.AutoBuildLRC;
                                                    break;
                                            }
                                            break;

                                        default:
                                            calculatedCost = _invList.AutoBuildLRC;
                                            break;
                                    }
                                }

                                ProcessDocDTEntities.ElementAt(row).Cost = calculatedCost; //get cost
                            }

                            // With salespeople kept per line and none chosen on the header, a new
                            // line copies the salesperson of the line above it. On the first row
                            // it takes SelectedSalesPerson, which is null in this case.
                            if (_isSPLineLevel == true && SelectedSalesPerson == null)
                            {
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
                            ProcessDocDTEntities.ElementAt(row).SOQty = Decimal.Zero;
                            ProcessDocDTEntities.ElementAt(row).SOQtyRemain = Decimal.Zero;
                            ProcessDocDTEntities.ElementAt(row).Extended = _invList.ExtendedDesc;
                            ProcessDocDTEntities.ElementAt(row).IsSOToSI = false;
                            ProcessDocDTEntities.ElementAt(row).IsSQToSI = false;
                            ProcessDocDTEntities.ElementAt(row).SODocNum = string.Empty;
                            ProcessDocDTEntities.ElementAt(row).SQDocNum = string.Empty;
                            // Line weights are scaled by the sell-from-stock factor. For example,
                            // a mass of 0.5 with a factor of 12 gives an ItemWeight of 6.
                            ProcessDocDTEntities.ElementAt(row).ItemWeight = _invList.Mass * _invList.SellFromStock;
                            ProcessDocDTEntities.ElementAt(row).VolumetricWeight = _invList.VolumetricWeight * _invList.SellFromStock;
                            ProcessDocDTEntities.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;
                            ProcessDocDTEntities.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;
                            ProcessDocDTEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;

                            // When processing documents are active, the document's running Weight
                            // and Volumetric totals grow by this item, using the absolute factor
                            // so a negative factor still adds weight. Otherwise both totals are
                            // held at zero.
                            if (_defaultOptions.ActivateProcessingDocument)
                            {
                                //Update ManageMode' Weight regarding on scanned item
                                Weight = Weight + (_invList.Mass * Math.Abs(_invList.SellFromStock));
                                Volumetric = Volumetric + (_invList.VolumetricWeight * Math.Abs(_invList.SellFromStock));
                            }
                            else
                            {
                                Volumetric = Weight = decimal.Zero;
                            }

                            // Only lines that are not serial dimensions receive a new transaction
                            // GUID at this point.
                            if (ProcessDocDTEntities.ElementAt(row).IsSerialDimension == false)
                            {
                                ProcessDocDTEntities.ElementAt(row).TransactionFieldGUID = Guid.NewGuid();
                            }

                            #region Set StockQty and Qty accordingly

                            // For STOCK and BUYOUT, StockQty is the document's quantity column
                            // times SellFromStock, rounded to 4 places. For example, Qty 3 with a
                            // factor of 6 gives a StockQty of 18.
                            if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                            {
                                switch (_transactionType)
                                {
                                    case WSTransactionType.SalesQuotation:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(ProcessDocDTEntities.ElementAt(row).Qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                        break;

                                    case WSTransactionType.SalesOrder:
                                        // Stays zero if the availability lookup throws. In that
                                        // case any positive StockQty counts as a shortfall below.
                                        var stockAvail = decimal.Zero;

                                        try
                                        {
                                            stockAvail = await _commonAccessDB.GetAvailFromInvExt(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location);

                                        }
                                        catch (Exception)
                                        {

                                        }

                                        ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(ProcessDocDTEntities.ElementAt(row).JobQty * ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);


                                        // A shortfall means available stock plus the stock
                                        // originally held by this order is below the new StockQty.
                                        // For example, 5 available, 0 held and 8 needed gives -3.
                                        if (((stockAvail + ProcessDocDTEntities.ElementAt(row).OrigSOQtyStock - ProcessDocDTEntities.ElementAt(row).StockQty) < 0))
                                        {
                                            // When the setting allows unavailable stock, the user
                                            // confirms. Yes cuts StockQty to the available amount,
                                            // or to 1 if none is available. No removes the line
                                            // and returns with IsGridEntered false, so the finally
                                            // below does not move focus.
                                            if (SOUnavailableOnHand == mEntEnums.PL_SOUnavailable.AllowSalesOrderStockUnavailable)
                                            {
                                                if (MessageBox.Show("There is No Stock Available for Item (" + ProcessDocDTEntities.ElementAt(row).Number + ")." + Environment.NewLine + "Available Stock: " + stockAvail.ToString() + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                                {
                                                    if (stockAvail <= 0)
                                                        ProcessDocDTEntities.ElementAt(row).StockQty = 1;
                                                    else
                                                        ProcessDocDTEntities.ElementAt(row).StockQty = stockAvail;
                                                }
                                                else
                                                {
                                                    ProcessDocDTEntities.RemoveAt(row);
                                                    IsGridEntered = false;
                                                    return;
                                                }
                                            }
                                            else if (SOUnavailableOnHand == mEntEnums.PL_SOUnavailable.NotAllowSalesOrderStockUnavailable)
                                            {
                                                throw new InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." + Environment.NewLine + "Item (" + ProcessDocDTEntities.ElementAt(row).Number + ")");
                                            }
                                        }
                                        break;

                                    case WSTransactionType.SalesInvoice:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(ProcessDocDTEntities.ElementAt(row).InvoicedQty * ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                        break;

                                    default:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(ProcessDocDTEntities.ElementAt(row).Qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                        break;
                                }
                            }
                            else if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.SERVICE)
                            {
                                switch (_transactionType)
                                {
                                    case WSTransactionType.SalesQuotation:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                        break;

                                    case WSTransactionType.SalesOrder:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                        break;

                                    case WSTransactionType.SalesInvoice:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                        break;

                                    default:
                                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                        break;
                                }
                            }
                            else
                            {
                                _processDocDTEntities.ElementAt(row).Qty = 1;
                                _processDocDTEntities.ElementAt(row).StockQty = 1;
                                _processDocDTEntities.ElementAt(row).Unit = "Each";
                                _processDocDTEntities.ElementAt(row).StockUnit = "Each";
                            }

                            #endregion

                            // Tells the finally block below that a line was filled, so focus
                            // should advance according to the processing mode. The flag is cleared
                            // again once the block has run.
                            IsGridEntered = true;
                            _isNewLine = false;
                        }

                        #endregion

                        #region rowindex > count
                        else
                        {
                            ProcessDocDTEntities[row] = new SalesEntity();

                            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));

                            if (!_isDiscountLine)
                            {
                                AutoSearch = part;
                                PickInventoryItem(row, fieldName, AutoSearch);
                            }

                            return;
                        }

                        #endregion

                        #endregion

                        // These run only after a successful fill, in this order: clear the price
                        // for internal assets, normalise decimal places, then let CalculateTotals
                        // build totals from the part and flags.
                        ClearPriceWhenInternalAsset();

                        #region Decimal Validation
                        SetDecimal(row, string.Empty);
                        #endregion

                        CalculateTotals(row, part, isCancelAssign, isBypassDimensionInvoke, fieldName);

                        // The customer-specific discount for this part becomes both the current
                        // and the original percentage. Re-entering with DiscountPercentage then
                        // recomputes Discount and Amount from it.
                        var decLineDisc = await _commonAccessDB.GetDiscount(CustomerName, part);
                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = decLineDisc;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = decLineDisc;
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row, false, false, false, false, false, false, false, false);
                        // Contract pricing runs after the discount, so a contract price can
                        // replace the discounted figures, unless the caller asked to bypass it.
                        if (!isBypassContractPricing)
                            CalcContractPricing();

                        FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                    }
                    catch (Exception ex)
                    {
                        ProcessDocDTEntities[row] = new SalesEntity();

                        FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));

                        ErrorDialog.ShowDialog(ex, false);

                        return;
                    }
                    finally
                    {
                        // The focus move depends on the user's processing mode and happens only
                        // when a line was actually filled. It uses the position of the grid's
                        // selected entity, not necessarily row.
                        if (IsGridEntered)
                        {
                            switch (ReferenceProcessDocsSales)
                            {
                                // In manual mode focus stays on the selected line's quantity
                                // column. JobQty and InvoicedQty are addressed by enum name, while
                                // Qty is addressed by its description attribute.
                                case ProcessingEnum.ActivateProcessingDocument_Manual:
                                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
                                        break;

                                    switch (_transactionType)
                                    {
                                        case WSTransactionType.SalesQuotation:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                            break;

                                        case WSTransactionType.SalesOrder:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity), SalesFieldName.JobQty.ToString());
                                            break;

                                        case WSTransactionType.SalesInvoice:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity), SalesFieldName.InvoicedQty.ToString());
                                            break;
                                    }
                                    break;

                                // When the selected line is the last one, a new line is added if
                                // needed and its number cell is focused; otherwise focus moves to
                                // the next row's number cell. AutoSearch is cleared so the next
                                // entry starts empty.
                                case ProcessingEnum.AutoSwitchToNextLineForFaster:

                                    if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                                    {
                                        ValidateGridAddNewIfNeeded(false);
                                        FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    else
                                    {
                                        if (row == ProcessDocDTEntities.Count - 1)
                                        {
                                            ValidateGridAddNewIfNeeded(false);
                                        }
                                        FocusedGridCell(row + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }

                                    AutoSearch = string.Empty;
                                    break;

                                // Focus moves to the quantity column of the row after the selected
                                // one, provided the current line holds an item.
                                case ProcessingEnum.JumpToNextLine:
                                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
                                        break;

                                    switch (_transactionType)
                                    {
                                        case WSTransactionType.SalesQuotation:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity) + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                            break;

                                        case WSTransactionType.SalesOrder:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity) + 1, SalesFieldName.JobQty.ToString());
                                            break;

                                        case WSTransactionType.SalesInvoice:
                                            FocusedGridCell(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity) + 1, SalesFieldName.InvoicedQty.ToString());
                                            break;
                                    }
                                    break;

                                // Focus always moves to the number cell of a following line,
                                // adding one at the end if needed, and the picker opens there with
                                // an empty search.
                                case ProcessingEnum.AlwaysInsertNewLine:

                                    #region Trigger Avail Ext

                                    IsGridInvExists = true;

                                    var index = 0;

                                    if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1)) //need to add new row
                                    {
                                        ValidateGridAddNewIfNeeded(false);
                                        index = ProcessDocDTEntities.Count - 1;

                                        FocusedGridCell(index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    else
                                    {
                                        index = ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity) + 1;

                                        FocusedGridCell(index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }

                                    AutoSearch = string.Empty;
                                    PickInventoryItem(index, fieldName, string.Empty);

                                    #endregion

                                    break;

                                default: break;
                            }
                        }
                    }

                    // Cleared here so later edits do not trigger the focus routing again.
                    IsGridEntered = false;

                    // A new line is fully open: OpenQty starts equal to the document's quantity
                    // column.
                    switch (_transactionType)
                    {
                        case WSTransactionType.SalesQuotation:
                            ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;

                        case WSTransactionType.SalesOrder:
                            ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                            break;

                        case WSTransactionType.SalesInvoice:
                            ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                            break;

                        default:
                            ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;
                    }

                    // The margin is worked out last, after price, cost, discount and contract
                    // pricing are final.
                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

                    #endregion

                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) == 0)
                {
                    #region Description

                    // Descriptions are cut to 500 characters. A null description stays null.
                    if (ProcessDocDTEntities.ElementAt(row).Description?.Length > 500)
                    {
                        ProcessDocDTEntities.ElementAt(row).Description = ProcessDocDTEntities.ElementAt(row).Description?.Substring(0, 500);
                    }

                    #endregion

                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                {
                    // Location changes matter only on invoices. Lines other than NONSTOCK reload
                    // their bin items for the new location, and every line re-checks availability.
                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        if (ProcessDocDTEntities.ElementAt(row).Type != (int)mEntEnums.PL_PosTypeEnum.NONSTOCK)
                        {
                            GetAllBinItems(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location, ProcessDocDTEntities.ElementAt(row).RowId, DocNumber);
                        }

                        CheckQuantityAvailable(row);
                    }
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
                {
                    #region Qty
                    // Handles an edited Qty. Values are normalised, zero or negative input is
                    // rejected, StockQty is derived, and then discount and amount are recomputed
                    // before the focus and margin cascade.
                    _isDTLinesChanged = true;
                    SetDecimal(row, string.Empty);

                    var qty = ProcessDocDTEntities.ElementAt(row).Qty;

                    // A quantity of zero or less is reset to 1 and a message is shown. A pending
                    // _recordTag equal to SystemVariables.RecordTag is cleared first, and the
                    // return skips every later recalculation.
                    if (qty <= 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).Qty = 1;


                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }

                        MessageBox.Show(string.Format(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));

                        return;
                    }

                    ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(qty, _decPlaces);

                    // StockQty uses the unrounded qty for types other than STOCK and for BUYOUT.
                    // STOCK lines multiply by SellFromStock and round to _decPlaces. For example,
                    // qty 2 with a factor of 12 gives 24.
                    if (ProcessDocDTEntities.ElementAt(row).Type != (int)mEntEnums.PL_PosTypeEnum.STOCK && ProcessDocDTEntities.ElementAt(row).Type != (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                        ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                    else
                    {
                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, _decPlaces);
                        }
                    }

                    // StockQty is forced to carry the same sign as qty. Since qty is positive
                    // here, a negative SellFromStock result is flipped, so -24 becomes 24.
                    if (qty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * (-1);
                    }
                    else if (qty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * (-1);
                    }

                    decimal _qty;

                    // STOCK and BUYOUT lines price on the entered quantity. Other types price on
                    // StockQty.
                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                    {
                        _qty = qty;
                    }
                    else
                    {
                        _qty = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    decimal _price = ProcessDocDTEntities.ElementAt(row).Price;
                    decimal _discount = 0;
                    decimal _tempDiscount = 0;

                    // The gross is price × quantity rounded to 2 places. For example, price 10,
                    // qty 3 and 15% give gross 30, discount -4.50 and Amount 25.50.
                    _tempDiscount = Math.Round((_price * _qty), 2);

                    if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                    {
                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    }
                    else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        _discount = 0;
                    }
                    else
                    {
                        decimal convertPercentToText = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;

                        _discount = (Math.Round((_tempDiscount * convertPercentToText), 2)) * -1;
                    }

                    ProcessDocDTEntities.ElementAt(row).Discount = _discount;

                    _price = Math.Round((_price * _qty) + _discount, 2);

                    ProcessDocDTEntities.ElementAt(row).Amount = _price;

                    // Minimum tax value is recalculated only while no record is being processed.
                    // The quantity passed in is the line's Qty.
                    if (!_isRecordInProgress)
                    {
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Qty, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, string.Empty, true, ProcessDocDTEntities.ElementAt(row).Qty);
                    }

                    if (!isBypassContractPricing)
                        CalcContractPricing();

                    // Re-entering with DiscountPercentage recomputes Discount and Amount from the
                    // stored percentage and quantity. That path also runs the margin check.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row, false, false, false, false, false, false, false, false);


                    if (IsGridEntered)
                    {
                        switch (ReferenceProcessDocsSales)
                        {
                            case ProcessingEnum.ActivateProcessingDocument_Manual:
                                if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false);
                                    FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    FocusedGridCell(ProcessDocDTEntities.Count + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                break;

                            case ProcessingEnum.JumpToNextLine:
                                var index = 0L;
                                IsGridInvExists = true;

                                if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false);
                                    index = ProcessDocDTEntities.Count - 1;

                                    FocusedGridCell((int)index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    index = ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity);

                                    FocusedGridCell((int)index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                }
                                AutoSearch = string.Empty;

                                PickInventoryItem((int)index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true), string.Empty);
                                break;
                        }
                        IsGridEntered = false;
                    }

                    // The margin is refreshed after the quantity change. The re-entry passes
                    // isBypassMarginAuth as true, so a quantity edit never raises the
                    // minimum-margin prompt.
                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, true, isBypassContractPricing, false);
                    #endregion

                }
                else if (string.Compare(fieldName, "JobQty") == 0)
                {
                    #region JobQty
                    _isDTLinesChanged = true;
                    SetDecimal(row, string.Empty);

                    var qty = ProcessDocDTEntities.ElementAt(row).JobQty;

                    if (qty <= 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).JobQty = 1;


                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }

                        MessageBox.Show(string.Format(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));

                        return;
                    }

                    ProcessDocDTEntities.ElementAt(row).JobQty = Math.Round(qty, _decPlaces);

                    if (ProcessDocDTEntities.ElementAt(row).Type != (int)mEntEnums.PL_PosTypeEnum.STOCK && ProcessDocDTEntities.ElementAt(row).Type != (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                        ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                    else
                    {
                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, _decPlaces);
                        }
                    }

                    if (qty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * (-1);
                    }
                    else if (qty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * (-1);
                    }

                    decimal _qty;

                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                    {
                        _qty = qty;
                    }
                    else
                    {
                        _qty = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    decimal _price = ProcessDocDTEntities.ElementAt(row).Price;
                    decimal _discount = 0;
                    decimal _tempDiscount = 0;

                    _tempDiscount = Math.Round((_price * _qty), 2);

                    if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                    {
                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    }
                    else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        _discount = 0;
                    }
                    else
                    {
                        decimal convertPercentToText = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;

                        _discount = (Math.Round((_tempDiscount * convertPercentToText), 2)) * -1;
                    }

                    ProcessDocDTEntities.ElementAt(row).Discount = _discount;

                    _price = Math.Round((_price * _qty) + _discount, 2);

                    ProcessDocDTEntities.ElementAt(row).Amount = _price;

                    if (!_isRecordInProgress)
                    {
                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Qty, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, string.Empty, true, ProcessDocDTEntities.ElementAt(row).JobQty);
                    }

                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row, false, false, false, false, false, false, false, false);


                    if (IsGridEntered)
                    {
                        switch (ReferenceProcessDocsSales)
                        {
                            case ProcessingEnum.ActivateProcessingDocument_Manual:
                                if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false);
                                    FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    FocusedGridCell(ProcessDocDTEntities.Count + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                break;

                            case ProcessingEnum.JumpToNextLine:
                                var index = 0L;
                                IsGridInvExists = true;

                                if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false);
                                    index = ProcessDocDTEntities.Count - 1;

                                    FocusedGridCell((int)index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    index = ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity);

                                    FocusedGridCell((int)index, SalesFieldName.JobQty.ToString());
                                }
                                AutoSearch = string.Empty;

                                PickInventoryItem((int)index, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true), string.Empty);
                                break;
                        }
                        IsGridEntered = false;
                    }

                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, true, isBypassContractPricing, false);
                    #endregion

                }
                else if (string.Compare(fieldName, SalesFieldName.UsedQty.ToString()) == 0)
                {
                    // On invoices, availability is checked before the used quantity is processed.
                    // UsedQtyChanged is awaited, so this call finishes it before the final focus
                    // step.
                    _isDTLinesChanged = true;

                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        CheckQuantityAvailable(row);
                    }

                    await UsedQtyChanged(row, isCancelAssign, isSerialLot);
                }
                else if (string.Compare(fieldName, SalesFieldName.InvoicedQty.ToString()) == 0)
                {
                    _isDTLinesChanged = true;

                    // Invoiced quantity handling belongs to InvoicedQtyChanged, which receives the
                    // manual tax and contract pricing flags.
                    InvoicedQtyChanged(row, isIgnoreManualTax, isBypassContractPricing);
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Unit, true))
                {
                    #region Unit

                    // Units are cut to 15 characters. A null unit stays null.
                    if (ProcessDocDTEntities.ElementAt(row).Unit?.Length > 15)
                    {
                        ProcessDocDTEntities.ElementAt(row).Unit = ProcessDocDTEntities.ElementAt(row).Unit?.Substring(0, 15);
                    }
                    #endregion

                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true))
                {
                    // Handles an edited Price. The sign is normalised, Discount and Amount are
                    // recomputed, tax is updated, and then the discount and margin cascade runs.
                    _isDTLinesChanged = true;

                    // A negative price becomes positive unless the line is a discount tax line,
                    // which keeps its negative price.
                    if (ProcessDocDTEntities.ElementAt(row).Price < 0 && !ProcessDocDTEntities.ElementAt(row).IsDiscountTAX)
                    {
                        ProcessDocDTEntities.ElementAt(row).Price = ProcessDocDTEntities.ElementAt(row).Price * (-1);
                    }

                    decimal _qty;
                    decimal _discount;
                    decimal _tempDiscount;
                    decimal _lineDiscount = ProcessDocDTEntities.ElementAt(row).DiscountPercentage; //get line discount  

                    #region StockQty

                    // STOCK and BUYOUT lines price on the document's quantity column. Other types
                    // price on StockQty.
                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.SalesQuotation:
                                _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;

                            case WSTransactionType.SalesOrder:
                                _qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;

                            case WSTransactionType.SalesInvoice:
                                _qty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;

                            default:
                                _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        _qty = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    #endregion

                    #region Line Amount

                    var price = ProcessDocDTEntities.ElementAt(row).Price; //get Price
                    _tempDiscount = Math.Round((price * _qty), 2);


                    // At 100% or more the discount equals the whole gross and OrigDiscountPercent
                    // is set to 100, but DiscountPercentage on the line is not rewritten. For
                    // example, price 20, qty 4 and 25% give gross 80, discount -20 and Amount 60.
                    if (_lineDiscount >= 100)
                    {
                        _lineDiscount = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                        _discount = _tempDiscount * (-1);
                    }
                    else if (_lineDiscount < 0)
                    {
                        _lineDiscount = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        _discount = 0;
                    }
                    else
                    {
                        _discount = (Math.Round((_tempDiscount * (_lineDiscount / 100)), 2)) * -1;
                    }

                    ProcessDocDTEntities.ElementAt(row).Discount = _discount;

                    price = Math.Round((price * _qty) + _discount, 2);

                    ProcessDocDTEntities.ElementAt(row).Amount = price; //set line amout

                    #endregion                    

                    // Minimum tax value always receives the document's quantity column, even for
                    // types that were priced on StockQty.
                    decimal tempQty = 0;
                    switch (_transactionType)
                    {
                        case WSTransactionType.SalesQuotation:
                            tempQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;

                        case WSTransactionType.SalesOrder:
                            tempQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                            break;

                        case WSTransactionType.SalesInvoice:
                            tempQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                            break;

                        default:
                            tempQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;
                    }                   

                    if (!_isRecordInProgress)
                    {
                        Palladium.ViewModels.HelperClasses.MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Price, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, string.Empty, true, tempQty);

                        // ZambiaTaxHelper is for zambia special logic custom only
                        ZambiaTaxHelper.HandleInsuranceLevyTaxForZambia(ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions);
                    }

                    // Re-applies the stored discount percentage so that Discount, Amount and
                    // minimum tax agree with the new price.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row, false, false, false, false, false, false, false, false);

                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    ProcessDocDTEntities.ElementAt(row).IsMarginOverride = false; //Reset the margin to be calculate if one is found below the minimal margin percentage

                    // _isMinMarginPercFailed is set when the margin branch zeroed the price and
                    // re-entered here. Skipping the margin re-entry once, and clearing the flag,
                    // stops the loop margin → price → margin.
                    if (!_isMinMarginPercFailed)
                        GridAfterEdit(CommonFunctions.GetDescription(SalesFieldName.MarginPercentage), row, false, false, false, false, false, false, false, false);
                    else
                        _isMinMarginPercFailed = false;

                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        // On invoices the used quantity is reprocessed for the new price. This
                        // call is not awaited.
                        UsedQtyChanged(row);
                    }




                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true))
                {
                    // Handles an edited DiscountPercentage. Discount and Amount are rebuilt from
                    // price × quantity, minimum tax is refreshed, and then the margin check runs.
                    // Several other branches re-enter here to recompute their amounts.
                    _isDTLinesChanged = true;

                    decimal _qty;
                    decimal _discount;

                    #region StockQty

                    var lineDiscount = ProcessDocDTEntities.ElementAt(row).DiscountPercentage; //get line discount

                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.SalesQuotation:
                                _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;

                            case WSTransactionType.SalesOrder:
                                _qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;

                            case WSTransactionType.SalesInvoice:
                                _qty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;

                            default:
                                _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        _qty = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    #endregion

                    #region Line Amount

                    var price = ProcessDocDTEntities.ElementAt(row).Price; //get default PriceList
                    var tempDiscount = Math.Round((price * _qty), 2);

                    // Only values above 100 are clamped here; exactly 100 falls into the last case
                    // and gives the same full discount. A negative value yields no discount, and
                    // in neither case is DiscountPercentage on the line rewritten.
                    if (lineDiscount > 100)
                    {
                        lineDiscount = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                        _discount = tempDiscount * (-1);
                    }
                    else if (lineDiscount < 0)
                    {
                        lineDiscount = decimal.Zero;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        _discount = decimal.Zero;
                    }
                    else
                    {
                        _discount = (Math.Round((tempDiscount * (lineDiscount / 100)), 2)) * -1;
                    }

                    ProcessDocDTEntities.ElementAt(row).Discount = _discount;

                    // For example, price 10, quantity 3 and 10% give a discount of -3.00 and an
                    // Amount of 27.00.
                    price = Math.Round((price * _qty) + _discount, 2);

                    ProcessDocDTEntities.ElementAt(row).Amount = price; //set line amout

                    #endregion

                    decimal _tempQty = 0;

                    switch (_transactionType)
                    {
                        case WSTransactionType.SalesQuotation:
                            _tempQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;

                        case WSTransactionType.SalesOrder:
                            _tempQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                            break;

                        case WSTransactionType.SalesInvoice:
                            _tempQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                            break;

                        default:
                            _tempQty = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;
                    }

                    if (!_isRecordInProgress)
                        Palladium.ViewModels.HelperClasses.MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.DiscountPercentage, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, string.Empty, true, _tempQty);

                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    // A changed discount changes the margin, so the minimum-margin check runs with
                    // all bypass flags off.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);


                    // On a line whose cost price is the default, any percentage that differs from
                    // CostPriceValue marks the line as overridden. Nothing in this method resets
                    // that flag.
                    if (ProcessDocDTEntities.ElementAt(row).IsCostPriceDefault && (!ProcessDocDTEntities.ElementAt(row).IsCostPriceOverride && ProcessDocDTEntities.ElementAt(row).DiscountPercentage != ProcessDocDTEntities.ElementAt(row).CostPriceValue))
                        ProcessDocDTEntities.ElementAt(row).IsCostPriceOverride = true;

                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        UsedQtyChanged(row);
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true))
                {
                    // Checks the line's margin against the item's minimum. The user may keep the
                    // margin, or have the price zeroed and recalculated.
                    try
                    {
                        var minMargin = decimal.Zero;
                        bool isUseMarginPerc = false;

                        // Users who cannot view margin percentages never see the check. Lines
                        // whose Type is negative are skipped as well.
                        if (!CommonProperties.PL_oCurrentUser.WSViewMarginPercentage)
                            return;

                        //Skip Item 
                        if (ProcessDocDTEntities.ElementAt(row).Type < 0)
                            return;

                        string partNumber = ProcessDocDTEntities.ElementAt(row).Number;

                        var invCatObj = new InvCatEntity();
                        InvAlertOnMinMarginPercEnum invAlertOnMinMarginPerc = default(InvAlertOnMinMarginPercEnum);


                        // On the first check for a record, the minimum-margin settings of every
                        // grid line are fetched in one call, keyed by part number, and cached in
                        // InteropHelper.InvSettings. For example, lines A and B give "A,B,"
                        // trimmed to "A,B". Existing keys are not overwritten.
                        if (!InteropHelper.IsUsedInvSettings && _recordTag == SystemVariables.RecordTag)
                        {
                            var itemNums = string.Empty;

                            foreach (var eachGridLine in ProcessDocDTEntities)
                            {
                                itemNums = itemNums + eachGridLine.Number + ",";
                            }

                            itemNums = itemNums.Substring(0, itemNums.Length - 1);

                            var invCatList = new List<InvCatEntity>(await _salesDB.GetPartNumberList(itemNums));

                            foreach (var invCat in invCatList)
                            {
                                if (!InteropHelper.InvSettings.ContainsKey(invCat.PartNumber))
                                {
                                    var invSettingsObj = new InvSettingsEntity();
                                    invSettingsObj.IsUseMarginPerc = invCat.IsUseMinMarginPerc;
                                    invSettingsObj.MinMarginPerc = invCat.MinMarginPerc;
                                    invSettingsObj.InvAlertOnMinMarginPerc = invCat.AlertOnMinMarginPerc;
                                    InteropHelper.InvSettings.Add(invCat.PartNumber, invSettingsObj);
                                }
                            }
                            InteropHelper.IsUsedInvSettings = true;
                        }

                        // Cached settings are used when present. Otherwise the settings for this
                        // part alone are fetched, and a null result leaves the check switched off.
                        if (InteropHelper.IsUsedInvSettings && InteropHelper.InvSettings.ContainsKey(partNumber))
                        {
                            var invSettingsObjValue = InteropHelper.InvSettings[partNumber];
                            isUseMarginPerc = invSettingsObjValue.IsUseMarginPerc;
                            minMargin = invSettingsObjValue.MinMarginPerc;
                            invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invSettingsObjValue.InvAlertOnMinMarginPerc;
                        }
                        else
                        {
                            invCatObj = await _salesDB.GetMarginPercentage(partNumber);
                            if (invCatObj != null)
                            {
                                isUseMarginPerc = invCatObj.IsUseMinMarginPerc;
                                minMargin = invCatObj.MinMarginPerc;
                                invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invCatObj.AlertOnMinMarginPerc;
                            }
                        }

                        //If Min Margin Perc needs to be used and the Current value of Margin Perc is less than the minimum required then throw an error message and revert the value back

                        if (isUseMarginPerc && !isBypassMarginAuth && ProcessDocDTEntities.ElementAt(row).MarginPercentage < minMargin && !ProcessDocDTEntities.ElementAt(row).IsMarginOverride && invAlertOnMinMarginPerc == default(InvAlertOnMinMarginPercEnum))
                        {
                            if (MessageBox.Show(string.Format(SystemVariables.ItemBelowMargin, row, minMargin.ToString("##0.00")), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                            {

                                // Answering Yes zeroes the price and re-enters the Price branch
                                // with the failure flag set, so that branch skips its own margin
                                // re-entry.
                                ProcessDocDTEntities.ElementAt(row).Price = Decimal.Zero;
                                _isMinMarginPercFailed = true;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row, false, false, false, false, false, false, false, false);
                                return;
                            }
                            else
                            {
                                // Answering No keeps the price and marks the line overridden,
                                // which silences further prompts until the next price edit clears
                                // the mark.
                                ProcessDocDTEntities.ElementAt(row).IsMarginOverride = true;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failed lookup sets the failure flag, so the next Price branch run
                        // skips its margin re-entry once.
                        ErrorDialog.ShowDialog(ex, false);
                        _isMinMarginPercFailed = true;
                        return;
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
                {
                    // Handles an edited TaxCode. A known code recalculates minimum tax using the
                    // document's quantity column. An unknown code is replaced by the last accepted
                    // code, taxCodeBeforeChange.
                    _isDTLinesChanged = true;

                    if (!TaxCodes.TaxNotSetup)
                    {
                        if (TaxCodes.CodeExists(ProcessDocDTEntities.ElementAt(row).TaxCode)) //verify tax code
                        {
                            decimal _qty = 0;

                            switch (_transactionType)
                            {
                                case WSTransactionType.SalesQuotation:
                                    _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                    break;

                                case WSTransactionType.SalesOrder:
                                    _qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                    break;

                                case WSTransactionType.SalesInvoice:
                                    _qty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                    break;

                                default:
                                    _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                    break;
                            }

                            if (!_isRecordInProgress)
                            {
                                Palladium.ViewModels.HelperClasses.MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.TaxCode, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, string.Empty, true, _qty);
                            }

                        }
                        else
                        {
                            // If no code was accepted yet, the current entry is taken as the one
                            // to restore, so the line's code stays as typed.
                            if (string.IsNullOrEmpty(taxCodeBeforeChange))
                            {
                                taxCodeBeforeChange = ProcessDocDTEntities.ElementAt(row).TaxCode;
                            }

                            ProcessDocDTEntities.ElementAt(row).TaxCode = taxCodeBeforeChange;
                        }
                    }

                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
                    // Records the line's code after this edit. A later invalid entry on any line
                    // is then reverted to it.
                    taxCodeBeforeChange = ProcessDocDTEntities.ElementAt(row).TaxCode;

                    if (!isBypassContractPricing)
                        CalcContractPricing();
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount, true))
                {
                    // Handles an edited Amount. The price is worked backwards from the amount, the
                    // discount is cleared, and tax is recomputed directly from the tax object.
                    _isDTLinesChanged = true;

                    decimal _qty;

                    // Stock and buyout lines divide by the quantity column of the document type.
                    // Other types divide by StockQty.
                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.STOCK || ProcessDocDTEntities.ElementAt(row).Type == (int)mEntEnums.PL_PosTypeEnum.BUYOUT)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.SalesOrder:
                                _qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;

                            case WSTransactionType.SalesInvoice:
                                _qty = ProcessDocDTEntities.ElementAt(row).InvoicedQty; //get InvoiceQty
                                break;

                            default:
                                _qty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        _qty = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    // The amount is given the same sign as the quantity, matching how the quantity
                    // branches align StockQty.
                    if (_qty > 0 && ProcessDocDTEntities.ElementAt(row).Amount < 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Amount * (-1);
                    }
                    else if (_qty < 0 && ProcessDocDTEntities.ElementAt(row).Amount > 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Amount * (-1);
                    }


                    // Price becomes Amount divided by quantity, rounded to 4 places. For example,
                    // 100 over 3 gives 33.3333. A zero quantity makes the division throw
                    // DivideByZeroException, which the outer catch reports.
                    var calc = Math.Round((ProcessDocDTEntities.ElementAt(row).Amount / _qty), 4);

                    ProcessDocDTEntities.ElementAt(row).Price = Math.Round(calc, 4);
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = Decimal.Zero;
                    ProcessDocDTEntities.ElementAt(row).Discount = Decimal.Zero;

                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            // The line's tax object is fed the new net amount and tax code, and
                            // Tax is updated only if the tax line reports itself valid. A failed
                            // cast or calculation is shown, but the other changes to the line
                            // stay.
                            var taxLine = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;
                            taxLine.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount; //retrieve linenet value
                            taxLine.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode; //get taxcode                         


                            if (!taxLine.LineNotValid)
                            {
                                ProcessDocDTEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax(); //get tax amount
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any unhandled failure clears a pending _recordTag equal to
                // SystemVariables.RecordTag before the error dialog, so the record is not treated
                // as still in progress.
                _recordTag = _recordTag == SystemVariables.RecordTag ? string.Empty : _recordTag;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs after every branch, including early returns and failures, so the grid
                // always gets a chance to add its trailing empty line.
                ValidateGridAddNewIfNeeded(false);
            }

            #endregion


            // The buyout cost step runs only when this call added a BUYOUT line and PL_POSAIBC is
            // set. Early returns in the branches skip it.
            if (isNewBOIAdded && SystemVariables.PL_POSAIBC)
                BuyoutCost();


            // Final focus for every call that gets this far, nested calls included. In manual and
            // jump modes focus goes to the edited row's quantity column, provided it holds an
            // item. Other modes move to the next row's number cell.
            if (ReferenceProcessDocsSales == ProcessingEnum.ActivateProcessingDocument_Manual || ReferenceProcessDocsSales == ProcessingEnum.JumpToNextLine)
            {
                if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
                    return;

                switch (_transactionType)
                {
                    case WSTransactionType.SalesQuotation:
                        FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                        break;

                    case WSTransactionType.SalesOrder:
                        FocusedGridCell(row, SalesFieldName.JobQty.ToString());
                        break;

                    case WSTransactionType.SalesInvoice:
                        FocusedGridCell(row, SalesFieldName.InvoicedQty.ToString());
                        break;
                }
            }
            else
            {
                FocusedGridCell(row + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
            }
        }
        #endregion    
    }
}
