/*
 * Recalculates one row of a sales document grid after a cell in it is edited. GridAfterEdit takes
 * the edited column's description text and the row index, picks the matching branch, and rewrites
 * the dependent fields of that SalesEntity in place. Entering a part number rebuilds the whole
 * line from inventory data, the price book, cost settings and the document type. Quantity, price,
 * discount, amount and stock quantity edits recompute discount, amount and tax through the row's
 * clTaxLine object. Price, discount, amount, margin and salesperson changes can require another
 * user's password through EventOpenAuthorization, and each approval is appended to
 * _authorizeTrackingList. Several branches call GridAfterEdit again for the price or margin
 * column, so one edit can run a chain of checks that share flags such as _isMinMarginPercFailed,
 * _isNewLine, IsGridEntered and _recordTag.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Ink;
using System.Windows.Shapes;
using System.Windows.Forms;
using System.Threading.Tasks;
using System.Resources;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;

using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System.Transactions;
using System.ServiceModel;
using System.ServiceModel.Channels;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using System.Data.SqlClient;

using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;

using Palladium.CustomControls;
using NorreLio.Palladium.Common.Tax;
using System.Data.Odbc;

using MessageBox = System.Windows.Forms.MessageBox;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private Methods
        #region GridAfterEdit
        /// <summary>
        /// Dispatches on fieldName, which is compared with EnumHelper.GetDescriptionAttribute of
        /// SalesFieldName values, so callers must pass the description text rather than the enum
        /// name. The optional flags let nested and programmatic calls skip parts of the work:
        /// prompts (isBypassMarginAuth, isLineDiscOveride), serial reconciliation (isCancelAssign,
        /// isSerialLot), stock availability and back-order checks, and contract pricing together
        /// with the closing grid validation. A field name that matches no branch runs only the
        /// closing steps.
        /// </summary>
        private async Task GridAfterEdit(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false, bool isLineDiscOveride = false, bool isIgnoreManualTax = false, bool isBypassDimensionInvoke = false, bool isBypassMarginAuth = false, bool isBypassContractPricing = false, bool isIgnoreSOItemAvail = false, bool isSkipBOCheck = false)
        {
            // Set only when an entered part has inventory Type 11. After all branches it triggers
            // the buyout cost step when SystemVariables.PL_POSAIBC is on.
            bool isBuyoutItemAdded = false;

            // Read before the try block, so a row index outside SalesEntities throws straight to
            // the caller instead of reaching the error dialog. The Number branch reads it again
            // and keeps using this local after the row object is replaced.
            string partNumber = SalesEntities.ElementAt(row).Number;

            // Cleared on every edit so a search text from an earlier lookup is not reused. The
            // not-found path below sets it again before it opens the picker.
            AutoSearch = string.Empty;

            // While totals calculation is suspended, nothing is recalculated for the row, and the
            // closing ValidateGridAddNewIfNeeded and buyout steps are skipped as well.
            if (_isDontCalcTotals)
                return;

            // Any exception that escapes a branch lands in the catch at the end, which clears the
            // record tag and shows the error. The closing grid validation and buyout steps still
            // run after it.
            try
            {
                #region Number
                // Part number entry rebuilds the row from scratch for the new part. Every value
                // typed on the line before (price, discount, tax object, serials, sales order
                // links) is discarded.
                if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Number))
                {
                    _isDTLinesChanged = true;

                    // Re-read so the value typed into the cell is captured before the next line
                    // replaces the entity.
                    partNumber = SalesEntities.ElementAt(row).Number;

                    // The new SalesEntity replaces the whole row object and every fill below
                    // writes into this fresh instance. The typed part number survives only in the
                    // local.
                    SalesEntities[row] = new SalesEntity();

                    // A cleared part number leaves the empty entity in place and calls
                    // ValidateGridAddNewIfNeeded. The return comes before the inner try, so
                    // neither the finally navigation nor the closing steps at the end of the
                    // method run.
                    if (string.IsNullOrEmpty(partNumber))
                    {
                        ValidateGridAddNewIfNeeded(false, false, false);

                        return;
                    }

                    try
                    {
                        // Fetched up front for every entered part, but in this method it is read
                        // only when the part turns out to have the Buyout group type.
                        _standardCost = await _commonAccessDB.GetStandardCost(partNumber);

                        // The lookup takes the customer's price list, the cost calculation level
                        // and method, the default location, the current user and the BP tools
                        // mode. A null result sends control to the picker path below.
                        _invList = await _commonAccessDB.GetInventoryData(partNumber, RetrieveCustomerSetting.Pricelist, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation, CommonProperties.PL_oCurrentUser.UserName, _isBPToolsModes);

                        // Zero stands for no price book entry. Any exception from the date-based
                        // lookup is ignored and leaves the value at zero, so a failed lookup falls
                        // back to the inventory selling price.
                        decimal? priceInvPriceBook = (decimal?)0;

                        try
                        {
                            priceInvPriceBook = await GetPricebyDocDate(partNumber, Convert.ToString(this.DocumentDate), RetrieveCustomerSetting.Pricelist);
                        }
                        catch (Exception)
                        {
                        }

                        if (_invList != null)
                        {
                            #region Fill Process Selection
                            #region Fill Stage 1
                            // Kept true while the line is filled so the Price branch, which
                            // requires _isNewLine to be false before it asks for authorization,
                            // does not prompt for prices set here. It is cleared again at the end
                            // of Fill Stage 2.
                            _isNewLine = true;

                            // LineNumber takes the zero-based row index, so the first line gets 0.
                            // The SalesPerson branch treats LineNumber <= 0 as exempt from
                            // authorization.
                            SalesEntities.ElementAt(row).LineNumber = row;

                            SalesEntities.ElementAt(row).Number = _invList.PartNumber;

                            SalesEntities.ElementAt(row).Description = _invList.Desc;

                            // Return and receive-credit documents start with a negated default
                            // quantity so the line reduces the document. For example, a default
                            // sale quantity of 2 becomes -2.
                            if (_transactionType == ARSalesType.ReceiveReturn || _transactionType == ARSalesType.ReceiveCredit)
                                SalesEntities.ElementAt(row).Qty = _invList.DefaultSaleQty * -1;
                            else
                                SalesEntities.ElementAt(row).Qty = _invList.DefaultSaleQty;

                            if (_invList.Type == 5)
                                SalesEntities.ElementAt(row).Unit = "Each";
                            else
                                SalesEntities.ElementAt(row).Unit = _invList.SellUnit;

                            SalesEntities.ElementAt(row).StockUnit = _invList.SellStockUnit;

                            // Only Type 1 keeps the inventory sell-from-stock factor; every other
                            // type gets 1, which makes StockQty equal Qty in Stage 2. Weight and
                            // volumetric weight below still use the inventory factor, not this row
                            // value.
                            if (_invList.Type != 1)
                                SalesEntities.ElementAt(row).SellFromStock = 1;
                            else
                                SalesEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;

                            // Counts buyout lines on the document and refreshes the buyout cost
                            // button. isBuyoutItemAdded defers the cost entry until the end of the
                            // method.
                            if (_invList.Type == 11)
                            {
                                _isBuyoutItemSelected = true;
                                _buyoutItemSelected += 1;
                                isBuyoutItemAdded = true;
                                EnableDisableBOCostBtn();
                            }

                            #region ExchangeValue
                            // A zero exchange rate is replaced by 1 whenever a part is entered.
                            if (ExchangeValue == 0)
                                ExchangeValue = 1;
                            #endregion

                            #region Price
                            // A non-zero selling price is used unless the item is flagged to show
                            // a zero price when nothing is available. Selling 15 with SumAvail 0
                            // and ShowZeroSellingPrice set gives Price 0 and OrigPrice 0; the same
                            // item with SumAvail 3 gets 15.
                            if (_invList.Selling != 0)
                            {
                                if (_invList.ShowZeroSellingPrice && _invList.SumAvail <= 0)
                                {
                                    SalesEntities.ElementAt(row).Price = 0;

                                    SalesEntities.ElementAt(row).OrigPrice = 0;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Price = _invList.Selling; 

                                    SalesEntities.ElementAt(row).OrigPrice = _invList.Selling;
                                }
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Price = 0;
                                
                                SalesEntities.ElementAt(row).OrigPrice = 0;
                            }

                            // A non-zero price book price replaces Price but not OrigPrice, even
                            // after the zero-price rule has applied. With selling 10 and book 9,
                            // Price is 9 and OrigPrice is 10, so a later Price edit is compared
                            // against 10.
                            if (priceInvPriceBook != 0)
                            {
                                SalesEntities.ElementAt(row).Price = (decimal)priceInvPriceBook;
                            }
                            #endregion

                            SalesEntities.ElementAt(row).Type = _invList.Type;

                            SalesEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;

                            // Amount starts as one unit's price, negated for return and
                            // receive-credit documents. Quantity, discount and tax are not applied
                            // here; SetDecimal and CalculateTotals run after the fill.
                            if (_transactionType == ARSalesType.ReceiveReturn || _transactionType == ARSalesType.ReceiveCredit)
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price * -1;
                            else
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price;

                            // Inv1 to Inv6 copy Field1 to Field6 from the inventory record, while
                            // Line1 to Line12 below are cleared because the row is new.
                            SalesEntities.ElementAt(row).Inv1 = _invList.Field1;

                            SalesEntities.ElementAt(row).Inv2 = _invList.Field2;

                            SalesEntities.ElementAt(row).Inv3 = _invList.Field3;

                            SalesEntities.ElementAt(row).Inv4 = _invList.Field4;

                            SalesEntities.ElementAt(row).Inv5 = _invList.Field5;
                            
                            SalesEntities.ElementAt(row).Inv6 = _invList.Field6;

                            SalesEntities.ElementAt(row).Line1 = String.Empty;

                            SalesEntities.ElementAt(row).Line2 = String.Empty;

                            SalesEntities.ElementAt(row).Line3 = String.Empty;

                            SalesEntities.ElementAt(row).Line4 = String.Empty;

                            SalesEntities.ElementAt(row).Line5 = String.Empty;

                            SalesEntities.ElementAt(row).Line6 = String.Empty;

                            SalesEntities.ElementAt(row).Line7 = String.Empty;

                            SalesEntities.ElementAt(row).Line8 = String.Empty;

                            SalesEntities.ElementAt(row).Line9 = String.Empty;

                            SalesEntities.ElementAt(row).Line10 = String.Empty;

                            SalesEntities.ElementAt(row).Line11 = String.Empty;

                            SalesEntities.ElementAt(row).Line12 = String.Empty;

                            // Discount values start at zero, including OrigDiscountPercent, so the
                            // first discount edit on this line is compared against 0 when deciding
                            // whether authorization is needed.
                            SalesEntities.ElementAt(row).DiscountPercentage = 0;

                            SalesEntities.ElementAt(row).Discount = 0;

                            SalesEntities.ElementAt(row).IsDiscountTAX = false;

                            SalesEntities.ElementAt(row).OrigDiscountPercent = 0;

                            // Lines start as "Unassigned" for serial capture in two cases:
                            // serial-type parts on credit notes or receive returns, and invoices
                            // for parts with a serial dimension. IsInventorySerial follows the
                            // part's serial type in those cases and is false otherwise. That flag
                            // later decides whether the Qty branch reconciles serial numbers.
                            if ((_invList.IsSerialType && (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.ReceiveReturn)) ||
                                (_transactionType == ARSalesType.Invoice && _invList.IsSerialDimension))
                            {
                                SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                SalesEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).IsInventorySerial = false;
                            }

                            // Zeroed here and recomputed by GetLineMarginPercentage after the fill
                            // completes.
                            SalesEntities.ElementAt(row).MarginPercentage = 0;

                            #region Cost
                            // Buyout lines are costed at the standard cost read above. Other lines
                            // use GPCalc unless the part is auto-built; then the cost comes from
                            // the auto-build figures chosen by the GP calculation method and
                            // inventory level options.
                            if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                                SalesEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                            else
                            {
                                decimal selectedCost = 0;

                                // No Multi Auto Build
                                if (!_invList.AutoBuild)
                                    selectedCost = _invList.GPCalc;
                                // Multi Auto Build
                                else
                                {
                                    // Service
                                    if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Service)
                                        selectedCost = _invList.AutoBuildSC;
                                    else
                                    {
                                        // GPCalcLPP picks the costing method. Any value outside 0
                                        // to 3 falls back to the auto-build last receipt cost.
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            // Last Receipt Cost
                                            case 0:
                                                selectedCost = _invList.AutoBuildLRC;
                                                break;

                                            // Standard Cost
                                            case 1:
                                                selectedCost = _invList.AutoBuildSC;
                                                break;

                                            // Weighted Average Cost
                                            case 2:
                                                // GPCalcInvLevel chooses between the location and
                                                // main moving averages. Any other value falls back
                                                // to last receipt cost.
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    // Location
                                                    case 0:
                                                        // When IsAutoBuildSameLoc is false the
                                                        // AutoBuildMALocDef average is compared, otherwise
                                                        // AutoBuildMALocation. Each ladder yields the larger
                                                        // of last receipt cost and that average: LRC 5 with
                                                        // average 4 gives 5, LRC 3 with average 4 gives 4,
                                                        // and equal values give the same figure either way.
                                                        if (!_invList.IsAutoBuildSameLoc)
                                                        {
                                                            if (_invList.AutoBuildLRC > _invList.AutoBuildMALocDef)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocDef)
                                                                selectedCost = _invList.AutoBuildMALocDef;
                                                            else if (_invList.AutoBuildMALocDef == 0)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else
                                                                selectedCost = _invList.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            if (_invList.AutoBuildLRC > _invList.AutoBuildMALocation)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocation)
                                                                selectedCost = _invList.AutoBuildMALocation;
                                                            else if (_invList.AutoBuildMALocation == 0)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else
                                                                selectedCost = _invList.AutoBuildMALocation;
                                                        }

                                                        break;

                                                    // Main
                                                    case 1:
                                                        // The main-level ladder works the same way against
                                                        // AutoBuildMAMain: LRC 2.10 with a main average of
                                                        // 2.40 gives 2.40.
                                                        if (_invList.AutoBuildLRC > _invList.AutoBuildMAMain)
                                                            selectedCost = _invList.AutoBuildLRC;
                                                        else if (_invList.AutoBuildLRC < _invList.AutoBuildMAMain)
                                                            selectedCost = _invList.AutoBuildMAMain;
                                                        else if (_invList.AutoBuildMAMain == 0)
                                                            selectedCost = _invList.AutoBuildLRC;
                                                        else
                                                            selectedCost = _invList.AutoBuildMAMain;

                                                        break;

                                                    default:
                                                        selectedCost = _invList.AutoBuildLRC;
                                                        break;
                                                }

                                                break;

                                            // Default Inventory
                                            case 3:
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    // Location
                                                    case 0:
                                                        // This method takes the relevant moving average as
                                                        // it stands and falls back to last receipt cost only
                                                        // when that average is zero. An average of 0 with
                                                        // LRC 7 gives 7; an average of 6 gives 6.
                                                        if (!_invList.IsAutoBuildSameLoc)
                                                        {
                                                            if (_invList.AutoBuildMALocDef == 0)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else selectedCost = _invList.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            if (_invList.AutoBuildMALocation == 0)
                                                                selectedCost = _invList.AutoBuildLRC;
                                                            else
                                                                selectedCost = _invList.AutoBuildMALocation;
                                                        }

                                                        break;

                                                    // Main
                                                    case 1:
                                                        if (_invList.AutoBuildMAMain == 0)
                                                            selectedCost = _invList.AutoBuildLRC;
                                                        else
                                                            selectedCost = _invList.AutoBuildMAMain;

                                                        break;

                                                    default:
                                                        selectedCost = _invList.AutoBuildLRC;
                                                        break;
                                                }

                                                break;

                                            default:
                                                selectedCost = _invList.AutoBuildLRC;
                                                break;
                                        }
                                    }
                                }

                                // The chosen cost is stored on the line. GetLineMarginPercentage
                                // later derives the margin from it.
                                SalesEntities.ElementAt(row).Cost = selectedCost;
                            }
                            #endregion

                            // When _isSPLineLevel is set and no document salesperson is selected,
                            // a new line inherits the salesperson of the row above. Row 0 gets
                            // SelectedSalesPerson, which is null in this branch.
                            // PreviousSalesperson is set too, so a cancelled salesperson
                            // authorization can restore it.
                            if (_isSPLineLevel && SelectedSalesPerson == null)
                            {
                                if (this.SalesEntities.Count > 0 && row > 0)
                                {
                                    SalesEntities.ElementAt(row).SalesPerson = SalesEntities.ElementAt(row - 1).SalesPerson;
                                    SalesEntities.ElementAt(row).PreviousSalesperson = SalesEntities.ElementAt(row - 1).SalesPerson;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).SalesPerson = SelectedSalesPerson;
                                    SalesEntities.ElementAt(row).PreviousSalesperson = SelectedSalesPerson;
                                }
                            }

                            SalesEntities.ElementAt(row).IsVoucherEnabled = _invList.IsVoucherEnabled;

                            SalesEntities.ElementAt(row).VoucherCode = _invList.VoucherCode;

                            SalesEntities.ElementAt(row).DimensionProfile = _invList.DimProCode;

                            // Sales order and quote links are reset because a line entered by part
                            // number is not copied from another document. The Qty branch reads
                            // IsSOToSI to decide whether OrigQtyRemain is updated.
                            SalesEntities.ElementAt(row).SOQty = 0;

                            SalesEntities.ElementAt(row).SOQtyRemain = 0;

                            SalesEntities.ElementAt(row).Extended = _invList.ExtendedDesc;

                            SalesEntities.ElementAt(row).IsSOToSI = false;

                            SalesEntities.ElementAt(row).IsSQToSI = false;

                            SalesEntities.ElementAt(row).SODocNum = String.Empty;

                            SalesEntities.ElementAt(row).SQDocNum = String.Empty;

                            // Weights are scaled by the inventory sell-from-stock factor: a mass
                            // of 0.5 with a factor of 12 gives an ItemWeight of 6.
                            SalesEntities.ElementAt(row).ItemWeight = _invList.Mass * _invList.SellFromStock;

                            SalesEntities.ElementAt(row).VolumetricWeight = _invList.VolumetricWeight * _invList.SellFromStock;

                            SalesEntities.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;

                            SalesEntities.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;

                            SalesEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;

                            // The document weight and volumetric totals grow with each entered
                            // part only while processing documents are active. The absolute factor
                            // is used so a negative factor still adds. Otherwise both totals are
                            // reset to zero.
                            if (_defaultOptions.ActivateProcessingDocument)
                            {
                                Weight += _invList.Mass * Math.Abs(_invList.SellFromStock);
                                Volumetric += _invList.VolumetricWeight * Math.Abs(_invList.SellFromStock);
                            }
                            else
                            {
                                Weight = Volumetric = 0;
                            }

                            // The stock location is fetched after the row fields are set. The Qty
                            // branch's stock availability check reads it.
                            SalesEntities.ElementAt(row).Location = await this.FetchInvLocation(_invList.PartNumber, false, "");
                            #endregion

                            #region Fill Stage 2
                            // Return-like documents are receive returns, receive credits, credit
                            // notes numbered from "CN" and invoices numbered from "CR". Inventory
                            // lines convert Qty to stock units rounded to 4 places (Qty -2 with a
                            // factor of 6 gives -12), service lines copy Qty, and every other type
                            // becomes one negative unit of "Each".
                            if (_transactionType == ARSalesType.ReceiveReturn || (_transactionType == ARSalesType.CreditNote && DocNumber.StartsWith("CN")) || _transactionType == ARSalesType.ReceiveCredit || (_transactionType == ARSalesType.Invoice && DocNumber.StartsWith("CR")))
                            {
                                if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Inventory)
                                {
                                    SalesEntities.ElementAt(row).StockQty = Math.Round(SalesEntities.ElementAt(row).Qty * SalesEntities.ElementAt(row).SellFromStock, 4);
                                }
                                else if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Service)
                                {
                                    SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).Qty;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Qty = -1;

                                    SalesEntities.ElementAt(row).StockQty = -1;

                                    SalesEntities.ElementAt(row).Unit = "Each";

                                    SalesEntities.ElementAt(row).StockUnit = "Each";
                                }
                            }
                            else
                            {
                                // For other documents, Inventory and Buyout lines convert by the
                                // sell-from-stock factor (2 × 12 gives 24), service lines copy
                                // Qty, and every other type becomes one positive unit of "Each".
                                if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Inventory || SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                                {
                                    SalesEntities.ElementAt(row).StockQty = Math.Round(SalesEntities.ElementAt(row).Qty * SalesEntities.ElementAt(row).SellFromStock, 4);
                                }
                                else if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Service)
                                {
                                    SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).Qty;
                                }
                                else
                                {
                                    _salesEntities.ElementAt(row).Qty = 1;

                                    _salesEntities.ElementAt(row).StockQty = 1;

                                    _salesEntities.ElementAt(row).Unit = "Each";

                                    _salesEntities.ElementAt(row).StockUnit = "Each";
                                }
                            }

                            // IsGridEntered tells the finally block below that a part was loaded
                            // and focus should move on. It is reset to false right after the
                            // finally.
                            this.IsGridEntered = true;
                            this._isNewLine = false;
                            #endregion
                            #endregion
                        }
                        else
                        {                   
                            // Part not found: the row is blanked again and focus returns to the
                            // Number cell. Unless a discount line is being processed, the
                            // inventory picker opens pre-filled with the typed text.
                            SalesEntities[row] = new SalesEntity();

                            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));

                            if (!_isDiscountLine)
                            {
                                AutoSearch = partNumber;

                                PickInventoryItem(row, fieldName, AutoSearch);
                            }
                        }                

                        // Both the found and not-found paths reach these calls. CalculateTotals
                        // receives the typed part number and the cancel and dimension bypass flags
                        // from the caller.
                        SetDecimal(row);

                        CalculateTotals(row, partNumber, isCancelAssign, isBypassDimensionInvoke, fieldName);
                    }
                    catch (Exception exception)
                    {
                        // Any failure while loading the part clears the record tag, blanks the
                        // row, refocuses the Number cell and shows the error. The finally block
                        // still runs before the return, and the closing steps at the end of the
                        // method are skipped.
                        if (_recordTag == SystemVariables.RecordTag)
                            _recordTag = string.Empty;

                        SalesEntities[row] = new SalesEntity();

                        FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));

                        ErrorDialog.ShowDialog(exception);

                        return;
                    }
                    finally
                    {
                        // Focus moves according to ReferenceProcessDocsSales only after a
                        // successful load, and never for sales cycle billing. The finally also
                        // runs on the not-found and error paths, where IsGridEntered decides
                        // whether anything happens.
                        if (this.IsGridEntered == true)
                        {
                            if (!this.IsSalesCycleBilling)
                            {
                                switch (this.ReferenceProcessDocsSales)
                                {
                                    // Stays on the same line and moves to its Qty cell, provided
                                    // the line kept a part number.
                                    case ProcessingEnum.EnterNextRecord:
                                        if (!string.IsNullOrEmpty(this.SalesEntities.ElementAt(row).Number))
                                            this.FocusedGridCell(this.SalesEntities.IndexOf(this.SelectedSalesItem), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty));

                                        break;

                                    // When the selected item is the last line,
                                    // ValidateGridAddNewIfNeeded runs and the last line's Number
                                    // cell is focused. When only the edited row is last,
                                    // ValidateGridAddNewIfNeeded runs too. Focus then moves to the
                                    // Number cell of the row below the edited one.
                                    case ProcessingEnum.EnterNewLineItem:
                                        if (this.SelectedSalesItem == this.SalesEntities.ElementAt(this.SalesEntities.Count - 1))
                                        {
                                            this.ValidateGridAddNewIfNeeded(false, false, false);
                                            this.FocusedGridCell(this.SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                        }
                                        else if (row == this.SalesEntities.Count - 1)
                                        {
                                            this.ValidateGridAddNewIfNeeded(false, false, false);
                                        }

                                        this.FocusedGridCell(row + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));

                                        break;

                                    // Like EnterNextRecord, this moves to the Qty cell of the
                                    // selected item and does nothing when the line has no part
                                    // number.
                                    case ProcessingEnum.CreateNewDocument:
                                        if (string.IsNullOrEmpty(this.SalesEntities.ElementAt(row).Number))
                                            break;

                                        this.FocusedGridCell(this.SalesEntities.IndexOf(this.SelectedSalesItem), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty));

                                        break;

                                    // Marks the grid as holding inventory and moves to the Number
                                    // cell of the next line, calling ValidateGridAddNewIfNeeded
                                    // first when the selected item is last. It then reopens the
                                    // inventory picker with an empty search for the next entry.
                                    case ProcessingEnum.SaveCloseDocument:
                                        this.IsGridInvExists = true;

                                        if (this.SelectedSalesItem ==
                                            this.SalesEntities.ElementAt(this.SalesEntities.Count - 1))
                                        {
                                            this.ValidateGridAddNewIfNeeded(false, false, false);

                                            int index = this.SalesEntities.Count - 1;
                                            this.FocusedGridCell(
                                                index,
                                                EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                        }
                                        else
                                        {
                                            int index = this.SalesEntities.IndexOf(this.SelectedSalesItem) + 1;
                                            this.FocusedGridCell(
                                                index,
                                                EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                        }

                                        this.AutoSearch = string.Empty;
                                        this.PickInventoryItem(row, fieldName, "");
                                        break;

                                    default:                                
                                        break;
                                }
                            }
                        }
                    }

                    // Cleared here so the Qty branch navigation, which also depends on
                    // IsGridEntered, is not set off by this load in a later edit.
                    this.IsGridEntered = false;

                    // The open quantity starts as the full loaded quantity. Margin and then
                    // contract pricing are recomputed, contract pricing only when the caller does
                    // not bypass it.
                    SalesEntities.ElementAt(row).OpenQty = SalesEntities.ElementAt(row).Qty;

                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

                    if (isBypassContractPricing == false)
                        CalcContractPricing();
                }
                #endregion

                #region Description
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Description))
                {
                    // Descriptions longer than 500 characters are cut to their first 500; a
                    // 520-character paste keeps characters 0 to 499.
                    string originalString = SalesEntities.ElementAt(row).Description;
                    if (SalesEntities.ElementAt(row).Description.Length > 500)
                    {
                        SalesEntities.ElementAt(row).Description = originalString.Substring(0, 500);
                    }
                }
                #endregion

                #region Qty
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty))
                {
                    // Quantity edit. SetDecimal runs first, then the quantity goes through the
                    // zero, sign and rounding rules. After that come StockQty, Amount, tax, sell
                    // and open quantities, back orders, serials, stock availability and upsells,
                    // in that order.
                    SetDecimal(row);

                    _isDTLinesChanged = true;

                    // This local keeps the quantity as entered. The zero, sign and rounding
                    // corrections below write to the row but not to qty, and later steps such as
                    // StockQty, Amount and OpenQty read this local.
                    decimal qty = SalesEntities.ElementAt(row).Qty;

                    #region Qty is zero
                    // A zero quantity is replaced by one unit, -1 for return and receive-credit
                    // documents and 1 otherwise, and the zero-quantity message is shown.
                    if (qty == 0)
                    {
                        SalesEntities.ElementAt(row).Qty = (_transactionType == ARSalesType.ReceiveReturn || _transactionType == ARSalesType.ReceiveCredit) ? -1 : 1;
                        if (_recordTag == SystemVariables.RecordTag)
                            _recordTag = string.Empty;
                        MessageBox.Show(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }
                    #endregion

                    #region CR with return allowed
                    else if (_transactionType == ARSalesType.CreditNote && SystemVariables.PL_ARCreateReturn == 1 && SalesEntities.ElementAt(row).Qty < 0 && !SalesEntities.ElementAt(row).IsDiscountTAX)
                    {
                        // When SystemVariables.PL_ARCreateReturn is 1, a negative quantity on a
                        // credit note line without IsDiscountTAX is rounded and made positive, so
                        // -3 becomes 3. The CreditNotesCapturedNegativeQuantities message is then
                        // shown.
                        SalesEntities.ElementAt(row).Qty = Math.Round(qty, _decPlaces) * -1;
                        if (_recordTag == SystemVariables.RecordTag)
                            _recordTag = string.Empty;
                        MessageBox.Show(SystemVariables.CreditNotesCapturedNegativeQuantities, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }
                    #endregion

                    // The stored quantity is rounded to the document's decimal places; with 2
                    // places, 2.3456 becomes 2.35.
                    SalesEntities.ElementAt(row).Qty = Math.Round(SalesEntities.ElementAt(row).Qty, _decPlaces);

                    #region Inv is not CR, IN or RI
                    // On sales orders, and on invoices when credit requests are inactive, negative
                    // quantities are reversed for Type 1 and Buyout lines, each with its own
                    // warning. Other types, and invoices with credit requests active, keep the
                    // negative value.
                    if ((_transactionType != ARSalesType.CreditNote && _transactionType != ARSalesType.ReceiveReturn) && qty < 0)
                    {
                        if ((!_defaultOptions.CreditRequestActive && _transactionType == ARSalesType.Invoice) || _transactionType == ARSalesType.SalesOrder) // Not CN
                        {
                            if (SalesEntities.ElementAt(row).Type == 1)
                            {
                                SalesEntities.ElementAt(row).Qty = qty * -1;

                                if (_recordTag == SystemVariables.RecordTag)
                                    _recordTag = string.Empty;
                                MessageBox.Show(SystemVariables.QuantityNotNegativeForInventoryItems,
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation);
                            }
                            else if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                            {
                                if (_recordTag == SystemVariables.RecordTag)
                                    _recordTag = string.Empty;
                                SalesEntities.ElementAt(row).Qty = qty * -1;
                                MessageBox.Show(SystemVariables.QuantityNotNegativeForBuyout,
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation);
                            }
                        }
                    }
                    #endregion

                    // Unless the document or the line comes from a sales order, the
                    // remaining-quantity baseline follows the entered quantity.
                    if (!IsSoToInvoice && SalesEntities.ElementAt(row).IsSOToSI == false) // from SO
                    {
                        SalesEntities.ElementAt(row).OrigQtyRemain = qty;
                    }

                    #region Stock Qty
                    // Every type other than Inventory, Buyout included, takes the quantity as its
                    // stock quantity. Inventory converts with the sell-from-stock factor and
                    // rounds, so 3 × 6 gives 18.
                    if (SalesEntities.ElementAt(row).Type != (int)InvGlGrpType.Inventory && SalesEntities.ElementAt(row).Type != (int)InvGlGrpType.Buyout)
                    {
                        SalesEntities.ElementAt(row).StockQty = qty;
                    }
                    else if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                    {
                        SalesEntities.ElementAt(row).StockQty = qty;
                    }
                    else
                    {
                        SalesEntities.ElementAt(row).StockQty = Math.Round(qty * SalesEntities.ElementAt(row).SellFromStock, _decPlaces);
                    }

                    // StockQty is forced to carry the same sign as the entered quantity, so a
                    // negative factor cannot turn a positive sale into a negative stock movement.
                    if (qty > 0 && SalesEntities.ElementAt(row).StockQty < 0)
                    {
                        SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).StockQty * -1;
                    }
                    else if (qty < 0 && SalesEntities.ElementAt(row).StockQty > 0)
                    {
                        SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).StockQty * -1;
                    }
                    #endregion

                    #region Calc Amount
                    // Type 1 and Buyout lines price per selling unit and use the entered quantity.
                    // Every other type prices per stock quantity.
                    decimal amountAmount;

                    if (SalesEntities.ElementAt(row).Type == 1 || SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                        amountAmount = qty;
                    else
                        amountAmount = SalesEntities.ElementAt(row).StockQty;

                    var oneo = SalesEntities.ElementAt(row).Price;

                    // Worked example: price 12.50 and quantity 3 give an extended price of 37.50.
                    // A 10% discount then gives a discount of -3.75 and an Amount of 33.75.
                    decimal one = 0m; // this is the extended price
                    decimal two;
                    decimal three = 0m; // This is the discount amount  that needs to be subtracted off one

                    one = Math.Round(oneo * amountAmount, 2);

                    // Discounts of 100% or more are clamped to 100 and remove the whole extended
                    // price; negative discounts are clamped to 0. OrigDiscountPercent is moved
                    // along with them, so the two stay equal after the clamp.
                    if (SalesEntities.ElementAt(row).DiscountPercentage >= 100)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                        three = one * -1;
                    }
                    else if (SalesEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 0;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                        three = 0;
                    }
                    else
                    {
                        two = SalesEntities.ElementAt(row).DiscountPercentage / 100;
                        three = Math.Round(one * two, 2) * -1;
                    }

                    SalesEntities.ElementAt(row).Discount = three;

                    oneo = Math.Round((oneo * amountAmount) + three, 2);

                    SalesEntities.ElementAt(row).Amount = oneo;
                    #endregion

                    #region CalcTax
                    // Tax is skipped when tax codes are not set up. Otherwise the row's TaxObject,
                    // cast to clTaxLine, computes the tax, and Tax is overwritten only when the
                    // tax line reports itself valid.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxLine taxLine =
                                (clTaxLine)SalesEntities.ElementAt(row).TaxObject;

                            // With isIgnoreManualTax set and a manually entered tax on the line,
                            // the row's current Tax is pushed into every detail line as the
                            // entered amount and the total is read back. The quantity change
                            // therefore does not recalculate a manual tax. With the flag set and
                            // no manual tax, Tax is left unchanged.
                            if (isIgnoreManualTax && taxLine.ReturnManualTax())
                            {
                                for (var i = 0; i < taxLine.Count; i++)
                                {
                                    taxLine.get_DetailLine(i).EnterTaxAmount =
                                        SalesEntities.ElementAt(row).Tax;
                                }

                                if (!taxLine.LineNotValid)
                                    SalesEntities.ElementAt(row).Tax =
                                        taxLine.ReturnTotalTax();
                            }
                            else if (!isIgnoreManualTax)
                            {
                                // The normal path feeds the new Amount and the line's tax code
                                // into the tax line, which recalculates its total.
                                taxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;

                                taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                                if (!taxLine.LineNotValid)
                                    SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                            }
                        }
                        catch (Exception exception)
                        {
                            // Tax failures are rethrown to the method's outer catch, which shows
                            // the error and abandons the remaining quantity steps.
                            throw exception;
                        }
                    }
                    #endregion

                    #region Update Sell Qty and Open Qty
                    // For invoice lines that have a sell quantity, a quantity change moves OpenQty
                    // by the same difference. With SellQty 5 and OpenQty 2, a new quantity of 4
                    // gives a difference of -1, so OpenQty becomes 1 and SellQty 4. A new quantity
                    // of 2 would make OpenQty -1, so the warning is shown and Qty returns to 5.
                    if ((_transactionType == ARSalesType.Invoice) &&
                        SalesEntities.ElementAt(row).SellQty > 0 &&
                        qty != SalesEntities.ElementAt(row).SellQty)
                    {
                        decimal difference = qty - SalesEntities.ElementAt(row).SellQty;

                        if (SalesEntities.ElementAt(row).OpenQty + difference < 0)
                        {
                            if (_recordTag == SystemVariables.RecordTag)
                                _recordTag = string.Empty;
                            string transDoc = "Sales Order";
                            if (_transactionType == ARSalesType.LayBy)
                                transDoc = "Lay-By";

                            MessageBox.Show(
                                string.Format(
                                    SystemVariables.SalesOrderLessQuantity,
                                    transDoc),
                                SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation);
                            SalesEntities.ElementAt(row).Qty =
                                Math.Round(SalesEntities.ElementAt(row).SellQty, _decPlaces);
                        }
                        else
                        {
                            SalesEntities.ElementAt(row).SellQty = qty;

                            SalesEntities.ElementAt(row).OpenQty += difference;
                        }
                    }
                    #endregion

                    // Back-order handling for the row runs unless the caller asks to skip it.
                    if (!isSkipBOCheck)
                        BackOrderRequest(row);

                    // Serial reconciliation runs on serial-tracked lines of credit notes, receive
                    // returns and invoices, unless the caller is cancelling an assignment. A
                    // negative invoice quantity drops the captured serials and their label.
                    if (!isCancelAssign)
                    {
                        if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.ReceiveReturn ||
                            _transactionType == ARSalesType.Invoice)
                        {
                            if (SalesEntities.ElementAt(row).IsInventorySerial)
                            {
                                if ((_transactionType == ARSalesType.Invoice) && (SalesEntities.ElementAt(row).Qty < 0))
                                {
                                    SalesEntities.ElementAt(row).UserData = null;
                                    SalesEntities.ElementAt(row).SerialOrLot = string.Empty;
                                }
                                else
                                {
                                    // The captured serial quantities are summed and compared with
                                    // the absolute StockQty. With 3 serials captured and a new
                                    // quantity of 5, the quantity-increased warning is shown, or
                                    // the decreased warning when _isCreditBtnSelected is set or
                                    // StockQty is negative. The serial list is then refreshed.
                                    // Nothing happens when isSerialLot is set or no serial
                                    // quantity has been captured.
                                    List<SerialNumberEntity> serialLotEntities =
                                        new List<SerialNumberEntity>();
                                    serialLotEntities = SalesEntities.ElementAt(row).UserData;
                                    if (serialLotEntities != null)
                                    {
                                        decimal quantity = serialLotEntities.Sum(s => s.Quantity);
                                        quantity = Math.Round(quantity, _decPlaces);

                                        if (!isSerialLot && quantity > 0)
                                        {
                                            if (
                                                    (SalesEntities.ElementAt(row).StockQty < 0
                                                        ? SalesEntities.ElementAt(row).StockQty * -1
                                                        : SalesEntities.ElementAt(row).StockQty) !=
                                                    quantity)
                                            {
                                                if (qty > quantity)
                                                {
                                                    if (_isCreditBtnSelected ||
                                                        SalesEntities.ElementAt(row).StockQty < 0)
                                                    {
                                                        if (_recordTag == SystemVariables.RecordTag)
                                                            _recordTag = string.Empty;
                                                        MessageBox.Show(
                                                            SystemVariables.SellQuantityDecreased,
                                                            SystemVariables.ApplicationProductName,
                                                            MessageBoxButtons.OK,
                                                            MessageBoxIcon.Exclamation);

                                                    }
                                                    else
                                                    {
                                                        if (_recordTag == SystemVariables.RecordTag)
                                                            _recordTag = string.Empty;
                                                        MessageBox.Show(
                                                            SystemVariables
                                                                .SellQuantityIncreased,
                                                            SystemVariables.ApplicationProductName,
                                                            MessageBoxButtons.OK,
                                                            MessageBoxIcon.Exclamation);
                                                    }
                                                }
                                                else if
                                                (SalesEntities.ElementAt(row).StockQty < quantity)
                                                {
                                                    if (_isCreditBtnSelected ||
                                                        SalesEntities.ElementAt(row).StockQty < 0)
                                                    {
                                                        if (_recordTag == SystemVariables.RecordTag)
                                                            _recordTag = string.Empty;
                                                        MessageBox.Show(
                                                            SystemVariables
                                                                .SellQuantityIncreased,
                                                            SystemVariables.ApplicationProductName,
                                                            MessageBoxButtons.OK,
                                                            MessageBoxIcon.Exclamation);
                                                    }
                                                    else
                                                    {
                                                        if (_recordTag == SystemVariables.RecordTag)
                                                            _recordTag = string.Empty;
                                                        MessageBox.Show(
                                                            SystemVariables.SellQuantityDecreased,
                                                            SystemVariables.ApplicationProductName,
                                                            MessageBoxButtons.OK,
                                                            MessageBoxIcon.Exclamation);
                                                    }
                                                }

                                                RefreshSerialNumbers(row);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // A serial-tracked line with no captured serials yet gets
                                        // its serial list refreshed directly.
                                        RefreshSerialNumbers(row);
                                    }
                                }
                            }
                        }
                    }

                    // On invoices where the unavailable-on-hand option is not NoCheck, Type 1
                    // lines are checked against the stock available at their location, unless the
                    // caller skips it. With 4 available and a StockQty of 6 the result is -2,
                    // which triggers the option's warning or block.
                    if (_transactionType == ARSalesType.Invoice && _soUnavailableOnHand != SOUnavailableEnum.NoCheck &&
                        SalesEntities.ElementAt(row).Type == 1 && !isIgnoreSOItemAvail)
                    {
                        decimal stockAvail = 0;
                        try
                        {
                            string invNumber = SalesEntities.ElementAt(row).Number;
                            string invLocation = SalesEntities.ElementAt(row).Location;
                            stockAvail = await _salesDB.GetStockAvail(invNumber, invLocation, false);
                        }
                        catch (Exception)
                        {
                            // A failed availability lookup counts as zero stock, so any positive
                            // StockQty then fails the check.
                            stockAvail = 0;
                        }

                        if (stockAvail - SalesEntities.ElementAt(row).StockQty < 0)
                        {
                            // With ShowWarning the user may continue. Answering No clears the
                            // record tag and resets the quantity to one unit.
                            if (_soUnavailableOnHand == SOUnavailableEnum.ShowWarning)
                            {
                                if (
                                    MessageBox.Show(
                                            string.Format(
                                                ExceptionMessage.StockNotAvailableMessage,
                                                SalesEntities.ElementAt(row).Number + System.Environment.NewLine +
                                                System.Environment.NewLine +
                                                SystemVariables.PL_MessageDisplay),
                                            SystemVariables
                                                .ApplicationProductName,
                                            MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question) ==
                                    DialogResult.No)
                                {
                                    if (_recordTag == SystemVariables.RecordTag)
                                        _recordTag = string.Empty;
                                    SalesEntities.ElementAt(row).Qty = (_transactionType == ARSalesType.ReceiveReturn || _transactionType == ARSalesType.ReceiveCredit) ? -1 : 1;
                                }
                            }
                            else if (_soUnavailableOnHand == SOUnavailableEnum.PreventInvoicing)
                            {
                                // With PreventInvoicing the check throws
                                // InvalidUserOperationException. The outer catch shows it, and the
                                // upsell, navigation, open quantity, pricing and container steps
                                // of this branch do not run.
                                if (_transactionType == ARSalesType.LayBy)
                                    throw new InvalidUserOperationException(
                                        string.Format(
                                            ExceptionMessage.SystemAdminDeterminedStockAvailable,
                                            SalesEntities.ElementAt(row).Number, "Lay-By"));

                                throw new InvalidUserOperationException(
                                    string.Format(
                                        ExceptionMessage.SystemAdminDeterminedStockAvailable,
                                        SalesEntities.ElementAt(row).Number, "Sales Order"));
                            }
                        }
                    }

                    // Upsell suggestions are offered only when _isCopyNoUpsell is false, the
                    // document is not a return or receive credit, and it is not a credit note with
                    // a negative total. IsUpsellItemLaunched limits this to once per line, and any
                    // failure is ignored.
                    if (_isCopyNoUpsell == false && _transactionType != ARSalesType.ReceiveReturn && _transactionType != ARSalesType.ReceiveCredit && (_transactionType != ARSalesType.CreditNote || Total >= 0))
                    {
                        if (isCancelAssign == false)
                        {
                            try
                            {
                                if (SalesEntities.ElementAt(row).IsUpsellItem && SalesEntities.ElementAt(row).IsUpsellItemLaunched == false)
                                {
                                    // The entered quantity is stored for the upsell step before
                                    // the suggestions for this part are fetched.
                                    _quantityUpsell = qty;
                                    FetchUpsellItems(SalesEntities.ElementAt(row).Number, false);
                                    SalesEntities.ElementAt(row).IsUpsellItemLaunched = true;
                                }
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }

                    // Navigation here runs only when IsGridEntered is already true on reaching
                    // this step. The Number branch resets it after its own navigation, so a part
                    // load does not set this block off. The flag is cleared afterwards either way.
                    if (this.IsGridEntered)
                    {
                        switch (this.ReferenceProcessDocsSales)
                        {
                            case ProcessingEnum.EnterNextRecord:
                                if (this.SelectedSalesItem ==
                                    this.SalesEntities.ElementAt(this.SalesEntities.Count - 1))
                                {
                                    this.ValidateGridAddNewIfNeeded(false, false, false);
                                    this.FocusedGridCell(
                                        this.SalesEntities.Count - 1,
                                        EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                }
                                else
                                {
                                    this.FocusedGridCell(
                                        this.SalesEntities.Count + 1,
                                        EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                }

                                break;

                            // Calls ValidateGridAddNewIfNeeded or moves to the next Number cell,
                            // as SaveCloseDocument does in the Number branch, then reopens the
                            // inventory picker with an empty search.
                            case ProcessingEnum.CreateNewDocument:
                                long index = 0;

                                this.IsGridInvExists = true;

                                if (this.SelectedSalesItem ==
                                    this.SalesEntities.ElementAt(this.SalesEntities.Count - 1))
                                {
                                    this.ValidateGridAddNewIfNeeded(false, false, false);
                                    index = this.SalesEntities.Count - 1;
                                    this.FocusedGridCell(
                                        (int) index,
                                        EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                }
                                else
                                {
                                    index = this.SalesEntities.IndexOf(this.SelectedSalesItem) + 1;
                                    this.FocusedGridCell(
                                        (int) index,
                                        EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                                }

                                this.AutoSearch = string.Empty;
                                this.PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), "");

                                break;
                        }

                        this.IsGridEntered = false;
                    }

                    // OpenQty follows the entered quantity unless the document is being adjusted.
                    // While adjusting, only lines with a negative LineNumber are updated.
                    if (IsAdjusting == false)
                    {
                        SalesEntities.ElementAt(row).OpenQty = qty;
                    }
                    else if (SalesEntities.ElementAt(row).LineNumber < 0)
                    {
                        SalesEntities.ElementAt(row).OpenQty = qty;
                    }

                    // Contract pricing runs before the margin is recomputed, so the margin
                    // reflects any contract price. The nested margin check passes
                    // isBypassMarginAuth as true, so a quantity change loads the minimum margin
                    // settings but never prompts. isBypassContractPricing is passed through, so
                    // the nested call's closing grid validation follows the same rule.
                    if (!isBypassContractPricing)
                        CalcContractPricing();

                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage), row, false, false, false, false, false, true, isBypassContractPricing, false);

                    if (!isCancelAssign && !IsSalesCycleBilling)
                    {
                        #region Serial/Container
                        // Container handling runs only when the part appears in the list of
                        // container part numbers; a failed lookup counts as not a container. It is
                        // skipped when cancelling an assignment or in sales cycle billing.
                        bool ok = false;

                        try
                        {
                            var containerItems = await _salesDB.GetPartNumberInvContainers();

                            var PartConts = new List<string>(containerItems).ToList();

                            if (PartConts != null && PartConts.Count > 0 && PartConts.Where(item =>item.Equals(SalesEntities.ElementAt(row).Number)).Count() > 0)
                                ok = true;
                        }
                        catch (Exception)
                        {
                            ok = false;
                        }

                        if (ok)
                        {
                            await CheckContainer(false, true, row); // Container
                        }
                        #endregion
                    }
                }
                #endregion               
                
                #region Unit
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Unit))
                {
                    // Units longer than 15 characters are cut to 15.
                    if (SalesEntities.ElementAt(row).Unit.Length > 15)
                    {
                        SalesEntities.ElementAt(row).Unit = SalesEntities.ElementAt(row).Unit.Substring(0, 15);
                    }
                }
                #endregion

                #region Price
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price))
                {
                    // Price edit. A negative price is made positive unless the line is
                    // IsDiscountTAX, so -5 becomes 5 while discount lines can stay negative.
                    _isDTLinesChanged = true;

                    if (SalesEntities.ElementAt(row).Price < 0 && !SalesEntities.ElementAt(row).IsDiscountTAX)
                    {
                        SalesEntities.ElementAt(row).Price = SalesEntities.ElementAt(row).Price * -1;
                    }

                    #region Invoice Return and Paste
                    // Authorization is needed when the price differs from OrigPrice, the line is
                    // not being filled by a part entry, and the user is neither admin nor allowed
                    // to change AR prices. With no EventOpenAuthorization handler the change is
                    // accepted without a prompt and OrigPrice stays as it was.
                    if ((SalesEntities.ElementAt(row).Price != SalesEntities.ElementAt(row).OrigPrice &&
                            _isNewLine != true) && (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed))
                    {
                        try
                        {
                            if (EventOpenAuthorization != null)
                            {
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AP);
                                _authorizationViewModel.WindowTitle = "Price " + _authorizationViewModel.WindowTitle;
                                // Only admins and users allowed to change AR prices are listed as
                                // approvers.
                                _authorizationViewModel.UserList =
                                    new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers())
                                        .Where(a => a.IsAdmin == true || a.ARPriceChangeAllowed == true));

                                // The dialog reopens after each wrong password until the password
                                // matches or the dialog returns false.
                                while (true)
                                {
                                    // Cancelling puts back OrigPrice and re-runs this branch,
                                    // which now sees no change and only recalculates. The return
                                    // leaves the rest of this call, including its closing steps,
                                    // to that nested call.
                                    if (EventOpenAuthorization(_authorizationViewModel) == false)
                                    {
                                        SalesEntities.ElementAt(row).Price = SalesEntities.ElementAt(row).OrigPrice;

                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), row);

                                        return;
                                    }

                                    // A match ends the loop. A mismatch shows the failure message
                                    // and clears the typed password before the dialog reopens.
                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                        break;
                                    MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                }

                                // Each approval is recorded with the approver, the current user,
                                // the change type and the part number, plus a reason code when one
                                // was chosen.
                                AuthorizeTrackingEntity authorizeTrackingEntity =
                                    new AuthorizeTrackingEntity();
                                authorizeTrackingEntity.DocType = (int) AuthDocTypeEnum.AP;
                                authorizeTrackingEntity.IsAdjust = false;
                                authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                authorizeTrackingEntity.ChangeType = (int)AuthChangeType.Price;
                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                authorizeTrackingEntity.PartNumber = SalesEntities.ElementAt(row).Number;
                                _authorizeTrackingList.Add(authorizeTrackingEntity);

                                // The approved price becomes the new OrigPrice, so re-editing to
                                // the same value does not ask again.
                                SalesEntities.ElementAt(row).OrigPrice = SalesEntities.ElementAt(row).Price;
                            }
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }
                    #endregion
                    
                    // The discount percentage is clamped in this local for the calculation. The
                    // clamp also moves OrigDiscountPercent, while the row's DiscountPercentage
                    // keeps its stored value. Qty is used for Inventory and Buyout lines, StockQty
                    // for the rest.
                    var whole = SalesEntities.ElementAt(row).DiscountPercentage;
                    decimal qty;

                    if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Inventory || SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                        qty = SalesEntities.ElementAt(row).Qty;
                    else
                        qty = SalesEntities.ElementAt(row).StockQty;

                    decimal total = SalesEntities.ElementAt(row).Price;
                    // Worked example: price 20, quantity 4 and a 25% discount give an extended
                    // 80.00, a discount of -20.00 and an Amount of 60.00.
                    decimal thedog = Math.Round(total * qty, 2);

                    decimal two;
                    decimal three;

                    if (whole >= 100)
                    {
                        whole = 100;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                        three = thedog * -1;
                    }
                    else if (whole < 0)
                    {
                        whole = 0;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                        three = 0;
                    }
                    else
                    {
                        two = whole / 100;
                        three = (Math.Round(thedog * two, 2) * -1);
                    }

                    SalesEntities.ElementAt(row).Discount = three;
                    total = Math.Round((total * qty) + three, 2);

                    SalesEntities.ElementAt(row).Amount = total;

                    // Tax is recalculated from the new Amount except on IsDiscountTAX lines.
                    // Failures are shown but do not stop the margin steps.
                    if (!TaxCodes.TaxNotSetup && !SalesEntities.ElementAt(row).IsDiscountTAX) 
                    {
                        try
                        {
                            clTaxLine taxLine =
                                (clTaxLine)SalesEntities.ElementAt(row).TaxObject;

                            taxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;

                            taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                            if (!taxLine.LineNotValid)
                                SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }

                    // Unlike the other branches, contract pricing here runs whatever
                    // isBypassContractPricing says.
                    CalcContractPricing();

                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    // Clearing the override lets the minimum margin check prompt again for the new
                    // price.
                    SalesEntities.ElementAt(row).IsMarginOverride = false;

                    // _isMinMarginPercFailed is set when the margin check has just zeroed the
                    // price and re-entered this branch. In that case the check is not repeated, so
                    // a price of 0 does not prompt again, and the flag is reset for the next edit.
                    if (!_isMinMarginPercFailed)
                        GridAfterEdit(CommonFunctions.GetDescription(SalesFieldName.MarginPercentage), row);
                    else
                        _isMinMarginPercFailed = false;
                }
                #endregion

                #region Discount %
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage))
                {
                    // Discount percentage edit. Authorization is needed when the percentage
                    // differs from OrigDiscountPercent and the user is neither admin nor allowed
                    // to change AR prices, unless the caller passes isLineDiscOveride.
                    _isDTLinesChanged = true;

                    if ((SalesEntities.ElementAt(row).DiscountPercentage != SalesEntities.ElementAt(row).OrigDiscountPercent) && 
                        (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && isLineDiscOveride == false))
                    {
                        try
                        {
                            if (EventOpenAuthorization != null)
                            {
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AP);
                                _authorizationViewModel.WindowTitle = "Line Discount " + _authorizationViewModel.WindowTitle;
                                // Approvers are limited to admins and users allowed to change AR
                                // prices. The loop, cancel and tracking steps mirror the Price
                                // branch, with the LineDiscount change type.
                                _authorizationViewModel.UserList =
                                    new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers())
                                        .Where(a => a.IsAdmin == true || a.ARPriceChangeAllowed == true));

                                while (true)
                                {
                                    if (EventOpenAuthorization(_authorizationViewModel) == false)
                                    {
                                        // Cancelling restores OrigDiscountPercent and re-runs this
                                        // branch, which then finds no change and only
                                        // recalculates.
                                        SalesEntities.ElementAt(row).DiscountPercentage = SalesEntities.ElementAt(row).OrigDiscountPercent;

                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), row);

                                        return;
                                    }

                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                        break;
                                    MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                }
                                AuthorizeTrackingEntity authorizeTrackingEntity =
                                    new AuthorizeTrackingEntity();
                                authorizeTrackingEntity.DocType = (int) AuthDocTypeEnum.AP;
                                authorizeTrackingEntity.IsAdjust = false;
                                authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                authorizeTrackingEntity.ChangeType = (int)AuthChangeType.LineDiscount;
                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                authorizeTrackingEntity.PartNumber = SalesEntities.ElementAt(row).Number;
                                _authorizeTrackingList.Add(authorizeTrackingEntity);

                                // The approved percentage becomes the new baseline for later
                                // discount edits.
                                SalesEntities.ElementAt(row).OrigDiscountPercent = SalesEntities.ElementAt(row).DiscountPercentage;
                            }
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }

                    var whole = SalesEntities.ElementAt(row).DiscountPercentage; // this is the new percentage

                    decimal qty;

                    if (SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Inventory || SalesEntities.ElementAt(row).Type == (int)InvGlGrpType.Buyout)
                        qty = SalesEntities.ElementAt(row).Qty;
                    else
                        qty = SalesEntities.ElementAt(row).StockQty;
                    
                    decimal total = SalesEntities.ElementAt(row).Price;
                    
                    decimal thedog = Math.Round(total * qty, 2);

                    decimal api;
                    decimal apiman;

                    // Percentages above 100 are stored as 100 and remove the whole extended price,
                    // so 150 becomes 100; exactly 100 takes the normal path and gives the same
                    // result. Negative percentages become 0 with no discount. For example, price
                    // 8, quantity 5 and 12.5% give 40.00 and a discount of -5.00, so Amount is
                    // 35.00.
                    if (whole > 100)
                    {
                        whole = 100;
                        SalesEntities.ElementAt(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                        apiman = thedog * -1;
                    }
                    else if (whole < 0)
                    {
                        whole = 0;
                        SalesEntities.ElementAt(row).DiscountPercentage = 0;
                        SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                        apiman = 0;
                    }
                    else
                    {
                        api = whole / 100;
                        apiman = Math.Round(thedog * api, 2) * -1;
                    }

                    SalesEntities.ElementAt(row).Discount = apiman;
                    total = Math.Round((total * qty) + apiman, 2);

                    SalesEntities.ElementAt(row).Amount = total;

                    // Tax follows the discounted Amount. Unlike the Price branch, IsDiscountTAX
                    // lines are recalculated too.
                    if (!TaxCodes.TaxNotSetup) 
                    {
                        try
                        {
                            clTaxLine taxLine =
                                (clTaxLine)SalesEntities.ElementAt(row).TaxObject;

                            taxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;

                            taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                            if (!taxLine.LineNotValid)
                                SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }

                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

                    // The margin check runs with default flags, so a discount that pushes the
                    // margin below the part's minimum can prompt.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage), row);

                    // When IsCostPriceDefault is set and IsCostPriceOverride is not, a discount
                    // that differs from CostPriceValue sets IsCostPriceOverride. Nothing here
                    // clears it again.
                    if (SalesEntities.ElementAt(row).IsCostPriceDefault && !SalesEntities.ElementAt(row).IsCostPriceOverride &&
                        SalesEntities.ElementAt(row).DiscountPercentage !=
                        SalesEntities.ElementAt(row).CostPriceValue)
                    {
                        SalesEntities.ElementAt(row).IsCostPriceOverride = true;
                    }
                }
                #endregion

                #region Margin %
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage))
                {
                    // Margin check. It compares the line's margin with the part's minimum and,
                    // depending on the part's alert setting, asks for confirmation or a password.
                    // Any failure shows the error, clears the record tag and sets
                    // _isMinMarginPercFailed.
                    try
                    {
                        decimal qty = 0;
                        bool isPopUp = false;

                        #region Get Setting
                        // Users who may not view margins, and lines with negative quantities, skip
                        // the check entirely.
                        if (CommonProperties.PL_oCurrentUser.ARViewMarginPercentage == false)
                            return;
                        if (SalesEntities.ElementAt(row).Qty < 0)
                            return;
                        
                        var docNumberItemNumber = SalesEntities.ElementAt(row).Number;

                        var foundImageDependency = new InvCatEntity();
                        // PromptUser is the default alert when no setting is found; with isPopUp
                        // left false, no alert happens in that case anyway.
                        InvAlertOnMinMarginPercEnum alertOnMinMarginPerc = InvAlertOnMinMarginPercEnum.PromptUser;

                        // On the first check for a document whose record tag matches, the settings
                        // of every part in the grid are loaded in one query. The parts go in as a
                        // comma-joined list, such as "A100,B200," trimmed to "A100,B200". Entries
                        // already cached are kept, and IsUsedInvSettings stops the bulk load from
                        // repeating.
                        if (InteropHelper.IsUsedInvSettings == false && _recordTag == SystemVariables.RecordTag)
                        {
                            string partNumbers = string.Empty;
                            foreach (SalesEntity salesEntity in SalesEntities)
                            {
                                partNumbers += salesEntity.Number + ",";
                            }

                            partNumbers = partNumbers.Substring(0, partNumbers.Length - 1);

                            var imageDependencyIDs = await _salesDB.GetPartNumberList(partNumbers);
                            foreach (InvCatEntity foundImageDependency2 in new List<InvCatEntity>(imageDependencyIDs))
                            {
                                if (!InteropHelper.InvSettings.ContainsKey(foundImageDependency2.PartNumber))
                                {
                                    var invSettingsEntity = new InvSettingsEntity
                                    {
                                        IsUseMarginPerc = foundImageDependency2.IsUseMinMarginPerc,
                                        MinMarginPerc = foundImageDependency2.MinMarginPerc,
                                        InvAlertOnMinMarginPerc = foundImageDependency2.AlertOnMinMarginPerc
                                    };
                                    InteropHelper.InvSettings.Add(foundImageDependency2.PartNumber, invSettingsEntity);
                                }
                            }

                            InteropHelper.IsUsedInvSettings = true;
                        }

                        // A cached entry supplies the settings. Otherwise the part is looked up on
                        // its own, and a null result leaves the defaults, so there is no alert. In
                        // this branch qty holds the minimum margin percentage, not a quantity.
                        if (InteropHelper.IsUsedInvSettings && InteropHelper.InvSettings.ContainsKey(docNumberItemNumber))
                        {
                            InvSettingsEntity invSettingsEntity = new InvSettingsEntity();

                            invSettingsEntity = InteropHelper.InvSettings[docNumberItemNumber];
                            
                            isPopUp = invSettingsEntity.IsUseMarginPerc;
                            qty = invSettingsEntity.MinMarginPerc;
                            alertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum) invSettingsEntity.InvAlertOnMinMarginPerc;
                        }
                        else
                        {
                            foundImageDependency = await _salesDB.GetMarginPercentage(docNumberItemNumber);

                            if (foundImageDependency != null)
                            {
                                isPopUp = foundImageDependency.IsUseMinMarginPerc;
                                qty = foundImageDependency.MinMarginPerc;
                                alertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)foundImageDependency.AlertOnMinMarginPerc;
                            }
                        }
                        #endregion

                        #region Calculate Qty Pop Up
                        // The alert fires when the part uses a minimum margin, the caller did not
                        // bypass it, the line margin is below the minimum and the line is not
                        // already marked as overridden. A margin of 15 against a minimum of 20
                        // alerts.
                        if (isPopUp && isBypassMarginAuth == false && SalesEntities.ElementAt(row).MarginPercentage < qty &&
                            !SalesEntities.ElementAt(row).IsMarginOverride)
                        {
                            if (alertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.PromptUser)
                            {
                                // The question defaults to No. Yes sets the price to 0 and re-runs
                                // the Price branch with _isMinMarginPercFailed set, so that pass
                                // skips its own margin check. No marks the line as overridden, so
                                // the question is not repeated until the price changes.
                                if (
                                    MessageBox.Show(
                                            string.Format(
                                                SystemVariables.ItemBelowMargin,
                                                row, qty.ToString("##0.00")), SystemVariables.ApplicationProductName,
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                            MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                                {
                                    if (_recordTag == SystemVariables.RecordTag)
                                        _recordTag = string.Empty;
                                    SalesEntities.ElementAt(row).Price = 0;

                                    _isMinMarginPercFailed = true;

                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), row);
                                    return;
                                }

                                SalesEntities.ElementAt(row).IsMarginOverride = true;
                            }
                            else if (alertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.RequirePassword)
                            {
                                try
                                {
                                    if (EventOpenAuthorization != null)
                                    {
                                        // With RequirePassword, only admins and users with margin
                                        // approval are listed. Cancelling zeroes the price and
                                        // re-runs the Price branch, as a Yes answer does. A
                                        // matching password records an InvMargin approval and
                                        // marks the line as overridden.
                                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AP);
                                        _authorizationViewModel.WindowTitle = "Margin % " + _authorizationViewModel.WindowTitle;
                                        _authorizationViewModel.UserList =
                                            new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin == true || a.InvCatMarginApproval == true));

                                        while (true)
                                        {
                                            if (EventOpenAuthorization(_authorizationViewModel) == false)
                                            {
                                                if (_recordTag == SystemVariables.RecordTag)
                                                    _recordTag = string.Empty;
                                                SalesEntities.ElementAt(row).Price = 0;

                                                _isMinMarginPercFailed = true;

                                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), row);
                                                return;
                                            }
                                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                                break;
                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                            _authorizationViewModel.Password = null;
                                        }
                                        AuthorizeTrackingEntity authorizeTrackingEntity =
                                            new AuthorizeTrackingEntity();
                                        authorizeTrackingEntity.DocType = (int) AuthDocTypeEnum.AP;
                                        authorizeTrackingEntity.IsAdjust = false;
                                        authorizeTrackingEntity.AuthUserName =
                                            _authorizationViewModel.SelectedUser.UserName;
                                        authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                        authorizeTrackingEntity.ChangeType = (int)AuthChangeType.InvMargin;
                                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                            authorizeTrackingEntity.ReasonCode =
                                                _authorizationViewModel.SelectedAuthorizationReason;
                                        authorizeTrackingEntity.PartNumber = SalesEntities.ElementAt(row).Number;
                                        _authorizeTrackingList.Add(authorizeTrackingEntity);
                                        SalesEntities.ElementAt(row).IsMarginOverride = true;
                                    }
                                }
                                catch (Exception exception)
                                {
                                    // A failure here clears the record tag, sets
                                    // _isMinMarginPercFailed so the next Price pass skips the
                                    // check, and shows the error.
                                    if (_recordTag == SystemVariables.RecordTag)
                                        _recordTag = string.Empty;
                                    _isMinMarginPercFailed = true;
                                    ErrorDialog.ShowDialog(exception);
                                    return;
                                }
                            }
                        }
                        #endregion
                    }
                    catch (Exception exception)
                    {
                        // Errors while loading settings are handled the same way as authorization
                        // errors.
                        ErrorDialog.ShowDialog(exception);
                        if (_recordTag == SystemVariables.RecordTag)
                            _recordTag = string.Empty;
                        _isMinMarginPercFailed = true;
                        return;
                    }
                }
                #endregion

                #region Code
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode))
                {
                    // Tax code edit. A known code is applied to the tax line. If the tax line is
                    // then invalid, the cell returns to the code the tax line holds and the tax
                    // code picker opens. Contract pricing and the margin check follow.
                    _isDTLinesChanged = true;
                    if (!TaxCodes.TaxNotSetup) 
                    {
                        clTaxLine taxLine =
                            (clTaxLine)SalesEntities.ElementAt(row).TaxObject;

                        if (TaxCodes.CodeExists(SalesEntities.ElementAt(row).TaxCode))
                            taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                        if (!taxLine.LineNotValid)
                            SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        else
                        {
                            SalesEntities.ElementAt(row).TaxCode = taxLine.ReadTaxCode;
                            PickInventoryItem(
                                row,
                                EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode),"");
                        }
                    }

                    if (!isBypassContractPricing)
                        CalcContractPricing();

                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage), row);
                }
                #endregion

                #region Amount
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount))
                {
                    // Amount edit: the entered line amount is turned back into a unit price. The
                    // divisor is Qty for Type 1 and 11 lines and StockQty for the rest.
                    _isDTLinesChanged = true;
                    decimal oldAmount;
                    if (SalesEntities.ElementAt(row).Type == 1 || SalesEntities.ElementAt(row).Type == 11)
                        oldAmount = SalesEntities.ElementAt(row).Qty;
                    else
                        oldAmount = SalesEntities.ElementAt(row).StockQty;

                    // The amount is given the same sign as the divisor, so -90 on a positive
                    // quantity becomes 90.
                    if (oldAmount > 0 && SalesEntities.ElementAt(row).Amount < 0)
                    {
                        SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Amount * -1;
                    }
                    else if (oldAmount < 0 && SalesEntities.ElementAt(row).Amount > 0)
                    {
                        SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Amount * -1;
                    }

                    var three = SalesEntities.ElementAt(row).Amount;
                    // Worked example: an amount of 100 over a quantity of 3 gives 33.333…, stored
                    // as 33.3333. A zero divisor throws DivideByZeroException, which the outer
                    // catch shows.
                    decimal qty = three / oldAmount;

                    // Authorization is needed when the derived price differs from Price and the
                    // user is neither admin nor allowed to change AR prices. When IsRepairChecked
                    // is set, a line whose price is 0 is exempt.
                    if (SalesEntities.ElementAt(row).Price != Math.Round(qty, 4) && 
                            ((!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && !IsRepairChecked)
                                          || ((!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && IsRepairChecked) && SalesEntities.ElementAt(row).Price != 0))
                        )
                    {
                        try
                        {
                            if (EventOpenAuthorization != null)
                            {
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AP);
                                _authorizationViewModel.WindowTitle = "Amount " + _authorizationViewModel.WindowTitle;
                                _authorizationViewModel.UserList =
                                    new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers())
                                        .Where(a => a.IsAdmin == true || a.ARPriceChangeAllowed == true));

                                while (true)
                                {
                                    if (EventOpenAuthorization(_authorizationViewModel) == false)
                                    {
                                        // Cancelling restores OrigPrice and runs the Price branch,
                                        // which recomputes Amount from that price, so the entered
                                        // amount is discarded.
                                        SalesEntities.ElementAt(row).Price =
                                            SalesEntities.ElementAt(row).OrigPrice;

                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), row);

                                        return;
                                    }

                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                        _authorizationViewModel.SelectedUser.Password))
                                        break;
                                    MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                }
                                AuthorizeTrackingEntity authorizeTrackingEntity =
                                    new AuthorizeTrackingEntity();
                                authorizeTrackingEntity.DocType = (int) AuthDocTypeEnum.AP;
                                authorizeTrackingEntity.IsAdjust = false;
                                authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                authorizeTrackingEntity.ChangeType = (int)AuthChangeType.Price;
                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    authorizeTrackingEntity.ReasonCode =
                                        _authorizationViewModel.SelectedAuthorizationReason;
                                authorizeTrackingEntity.PartNumber = SalesEntities.ElementAt(row).Number;
                                _authorizeTrackingList.Add(authorizeTrackingEntity);

                                // The derived price, rounded to 4 places, becomes the approved
                                // OrigPrice.
                                SalesEntities.ElementAt(row).OrigPrice = Math.Round(qty, 4);
                            }
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }

                    // Price takes the derived value and the discount is cleared, so the entered
                    // Amount stands as a plain price times quantity. Amount itself is not
                    // recomputed, so 33.3333 × 3 = 99.9999 is not written back over 100.
                    SalesEntities.ElementAt(row).Price = Math.Round(qty, 4);
                    SalesEntities.ElementAt(row).DiscountPercentage = 0;
                    SalesEntities.ElementAt(row).Discount = 0;
                    // Tax is computed from the entered Amount.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxLine taxLine =
                                (clTaxLine)SalesEntities.ElementAt(row).TaxObject;

                            taxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;

                            taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                            if (!taxLine.LineNotValid)
                                SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }
                }
                #endregion

                #region Stock Qty
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.StockQty))
                {
                    // Stock quantity edit. Zero becomes 1 with a warning, then the value is
                    // rounded to the document's decimal places.
                    SetDecimal(row);
                    if (SalesEntities.ElementAt(row).StockQty == 0)
                    {
                        SalesEntities.ElementAt(row).StockQty = 1;
                        if (_recordTag == SystemVariables.RecordTag)
                            _recordTag = string.Empty;
                        MessageBox.Show(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }

                    SalesEntities.ElementAt(row).StockQty = Math.Round(SalesEntities.ElementAt(row).StockQty, _decPlaces);

                    #region Inv is not CR, IN or RI
                    // On sales orders, and on invoices without credit requests, a negative stock
                    // quantity on a Type 1 or 11 line is made positive with a type-specific
                    // warning.
                    if (_transactionType != ARSalesType.CreditNote && _transactionType != ARSalesType.ReceiveReturn && SalesEntities.ElementAt(row).StockQty < 0)
                    {
                        if ((!_defaultOptions.CreditRequestActive && _transactionType == ARSalesType.Invoice) || _transactionType == ARSalesType.SalesOrder) // Not CN
                        {
                            if (SalesEntities.ElementAt(row).Type == 1)
                            {
                                SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).StockQty * -1;
                                if (_recordTag == SystemVariables.RecordTag)
                                    _recordTag = string.Empty;
                                MessageBox.Show(SystemVariables.StockQuantityForInventoryItems, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                            else if (SalesEntities.ElementAt(row).Type == 11)
                            {
                                SalesEntities.ElementAt(row).StockQty = SalesEntities.ElementAt(row).StockQty * -1;
                                if (_recordTag == SystemVariables.RecordTag)
                                    _recordTag = string.Empty;
                                MessageBox.Show(SystemVariables.StockQuantityForBuyoutItems, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                        }
                    }
                    #endregion

                    // Every type except Inventory keeps Qty equal to StockQty. Inventory lines
                    // keep their selling-unit Qty unchanged.
                    if (SalesEntities.ElementAt(row).Type != (int)InvGlGrpType.Inventory)
                    {
                        SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).StockQty;
                    }

                    // On credit notes and receive returns, Qty takes the sign of StockQty, so Qty
                    // 2 with StockQty -24 becomes -2.
                    if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.ReceiveReturn)
                    {
                        if (SalesEntities.ElementAt(row).Qty > 0 && SalesEntities.ElementAt(row).StockQty < 0)
                        {
                            SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).Qty * -1;
                        }
                        else if (SalesEntities.ElementAt(row).Qty < 0 && SalesEntities.ElementAt(row).StockQty > 0)
                        {
                            SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).Qty * -1;
                        }
                    }

                    SalesEntities.ElementAt(row).Qty = Math.Round(SalesEntities.ElementAt(row).Qty, _decPlaces);

                    #region Calc Amount
                    // Amount uses Qty for Type 1 and 11 lines and StockQty for the rest, then
                    // applies the same discount rules as the Qty branch; this clamp leaves
                    // OrigDiscountPercent unchanged. For example, price 1.50, StockQty 24 and 10%
                    // give 36.00, a discount of -3.60 and an Amount of 32.40.
                    decimal three;
                    if (SalesEntities.ElementAt(row).Type == 1 || SalesEntities.ElementAt(row).Type == 11)
                        three = SalesEntities.ElementAt(row).Qty;
                    else
                        three = SalesEntities.ElementAt(row).StockQty;

                    var api = SalesEntities.ElementAt(row).Price;

                    decimal thedog = Math.Round(api * three, 2);

                    decimal seven;
                    decimal eight;

                    if (SalesEntities.ElementAt(row).DiscountPercentage >= 100)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 100;
                        eight = thedog * -1;
                    }
                    else if (SalesEntities.ElementAt(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt(row).DiscountPercentage = 0;
                        eight = 0;
                    }
                    else
                    {
                        seven = SalesEntities.ElementAt(row).DiscountPercentage / 100;
                        eight = Math.Round(thedog * seven, 2) * -1;
                    }

                    SalesEntities.ElementAt(row).Discount = eight;

                    api = Math.Round((api * three) + eight, 2);

                    SalesEntities.ElementAt(row).Amount = api;
                    #endregion

                    #region CalcTax
                    // Tax follows the new Amount. Failures are shown without stopping the edit.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxLine taxLine =
                                (clTaxLine) SalesEntities.ElementAt(row).TaxObject;

                            taxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;

                            taxLine.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                            if (!taxLine.LineNotValid)
                                SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }
                    }
                    #endregion
                }
                #endregion

                #region Stock Unit
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.StockUnit))
                {
                    // Stock units longer than 15 characters are cut to 15.
                    if (SalesEntities.ElementAt(row).StockUnit.Length > 15)
                    {
                        SalesEntities.ElementAt(row).StockUnit =
                            SalesEntities.ElementAt(row).StockUnit.Substring(0, 15);
                    }
                }
                #endregion

                #region Sales Person
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.SalesPerson))
                {
                    // Changing the salesperson needs authorization unless the user is an admin
                    // with salesperson change approval, or the line's LineNumber is 0 or less.
                    // Approvers are admins and users with that approval.
                    if (!((CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval && CommonProperties.PL_oCurrentUser.IsAdmin) ||
                        SalesEntities.ElementAt(row).LineNumber <= 0))
                    {
                        try
                        {
                            if (EventOpenAuthorization != null)
                            {
                                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AP);
                                _authorizationViewModel.WindowTitle = SystemVariables.SalesPersonTitle + _authorizationViewModel.WindowTitle;
                                _authorizationViewModel.UserList =
                                    new ObservableCollection<UserEntity>((await _commonAccessDB.GetARUsers())
                                        .Where(a => a.IsAdmin == true || a.ARSalesPersonChangeApproval == true));

                                while (true)
                                {
                                    // Cancelling restores PreviousSalesperson and leaves the
                                    // method before the closing steps.
                                    if (EventOpenAuthorization(_authorizationViewModel) == false)
                                    {
                                        SalesEntities.ElementAt(row).SalesPerson = SalesEntities.ElementAt(row).PreviousSalesperson;

                                        return;
                                    }
                                    if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                        _authorizationViewModel.SelectedUser.Password))
                                    {
                                        // The approver's user name fills _airInfo.AirUsername when
                                        // it is still empty.
                                        if (_airInfo.AirUsername.Length == 0)
                                            _airInfo.AirUsername = _authorizationViewModel.SelectedUser.UserName;
                                        break;
                                    }
                                    MessageBox.Show(SystemVariables.PasswordFailure,
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                        MessageBoxIcon.Exclamation);
                                    _authorizationViewModel.Password = null;
                                }
                                AuthorizeTrackingEntity authorizeTrackingEntity =
                                    new AuthorizeTrackingEntity();
                                authorizeTrackingEntity.DocType = (int) AuthDocTypeEnum.AP;
                                // The tracking entry's adjust flag comes from IsAdjustingInv on
                                // credit notes and receive returns, and from IsAdjusting
                                // otherwise. No part number is recorded for salesperson changes.
                                authorizeTrackingEntity.IsAdjust = (_transactionType == ARSalesType.CreditNote ||
                                                                    _transactionType == ARSalesType.ReceiveReturn) ? IsAdjustingInv : IsAdjusting;
                                authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                authorizeTrackingEntity.ChangeType = (int)AuthChangeType.SalesPerson;
                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    authorizeTrackingEntity.ReasonCode =
                                        _authorizationViewModel.SelectedAuthorizationReason;
                                _authorizeTrackingList.Add(authorizeTrackingEntity);
                            }
                        }
                        catch (Exception exception)
                        {
                            ErrorDialog.ShowDialog(exception);
                        }

                        // A salesperson value containing the "-- None--" text is stored as an
                        // empty string. This runs only inside the authorization-required path.
                        if (SalesEntities.ElementAt(row).SalesPerson.Contains("-- None--"))
                            SalesEntities.ElementAt(row).SalesPerson = string.Empty;
                    }
                }
                #endregion
            }
            catch (Exception exception)
            {
                // Clears the record tag, as the other failure paths do, then shows the error.
                // Execution continues to the closing steps.
                if (_recordTag == SystemVariables.RecordTag)
                    _recordTag = string.Empty;

                ErrorDialog.ShowDialog(exception);
            }

            // ValidateGridAddNewIfNeeded runs after each edit that reaches this point. Nested
            // calls that bypass contract pricing leave it to their caller.
            if (!isBypassContractPricing)
                ValidateGridAddNewIfNeeded(false, false, false);

            // A buyout part entered in this edit enables the buyout cost entry and opens it when
            // PL_POSAIBC is on.
            if (isBuyoutItemAdded && SystemVariables.PL_POSAIBC)
            {
                IsBuyoutCostEnabled = true;
                BuyoutCost();
            }
        }       
        #endregion
        #endregion Private Methods
    }
}
