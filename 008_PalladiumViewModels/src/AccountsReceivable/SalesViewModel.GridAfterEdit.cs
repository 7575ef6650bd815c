/*
 * Recalculates one sales document line after a cell in the sales grid is edited, picking a branch
 * by matching the field name against the description text of a SalesFieldName value. A part number
 * edit looks up cost, inventory data and a price-list price, refills the whole line and totals it.
 * It then moves focus by the processing document type and may open the inventory picker or upsell
 * items. Quantity, price, discount, amount and stock quantity edits recompute discount, amount and
 * tax with two-place rounding; price-affecting edits may open an authorization dialog whose
 * approvals go into the shared tracking list. Branches call the method again for dependent fields
 * and share view-model state such as _recordTag, _isNewLine and _isMinMarginPercFailed across
 * those calls; afterwards a trailing empty row is ensured and a buyout cost entry may open.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Forms;
using System.Windows.Shapes;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {

        #region Method implemented for grid events: BeforEdit, GridAfterEdit
        /// <summary>
        /// Handles the end of an edit on one grid cell. The field name picks the branch, and row is
        /// a zero-based index into SalesEntities. Many branches call this method again for a
        /// dependent field, so each branch must leave the line in a state that the next branch can
        /// recalculate from. The flags let those calls skip steps: isBypassContractPricing also
        /// skips the add-new-row check at the end, isBypassMarginAuth skips the minimum-margin
        /// prompt, isLineDiscOveride skips the line discount authorization, and isIgnoreSOItemAvail
        /// skips the stock check so a reduced quantity does not ask again.
        /// </summary>
        public async void GridAfterEdit(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false, 
            bool isLineDiscOveride = false, bool isIgnoreManualTax = false, bool isBypassDimensionInvoke = false, 
            bool isBypassMarginAuth = false, bool isBypassContractPricing = false, bool isIgnoreSOItemAvail = false)
        {
            // A local flag, so every call, recursive ones included, starts with it false. Only the
            // Number branch sets it, for type 11 items, so only the call that chose such an item
            // can open the buyout cost entry at the very end of the method.
            bool isNewBOIAdded = false;

            // The search text is cleared first, before the suspended-totals check, so even an edit
            // that is ignored still leaves AutoSearch empty. The unknown-part path further down
            // sets it again to the typed text just before it opens the picker.
            AutoSearch = string.Empty;
            // While totals are suspended, every edit is ignored, including the part number lookup.
            // Bulk loads depend on this so they do not trigger dialogs or recursive recalculation
            // per row.
            if (_isDontCalcTotals)
                return;

            // A single try covers every branch. Its catch clears a matching record tag and shows
            // the error, after which the trailing-row check and the buyout cost step below still
            // run. A return inside any branch skips both of those final steps.
            try
            {
                // Each branch compares fieldName with the description text of one SalesFieldName
                // value, read through EnumHelper.GetDescriptionAttribute, so the grid and every
                // recursive call must pass that exact text. Only the first matching branch runs,
                // and a name that matches none changes nothing except through the final steps.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                {
                    // _isDTLinesChanged marks the document's lines as changed. The quantity,
                    // price, discount, tax code and amount branches set it too, while several
                    // others, including stock quantity, description and location, leave it as it
                    // was.
                    _isDTLinesChanged = true;
                    
                    string part = SalesEntities.ElementAt<SalesEntity>(row).Number;
                    // The row is replaced by a blank entity before the lookup, so nothing from the
                    // previous part (serials, discounts, source document links) carries over to
                    // the new one. The typed part number was read first because this assignment
                    // discards it.
                    SalesEntities[row] = new SalesEntity();

                    // The same one-based value is also kept in _rowId on the view model, so that
                    // field holds the row of the most recent part lookup, overwritten by each one.
                    this._rowId = row + 1;
                    // RowId is one-based. For row 0 it is 1, and it is later passed to the bin
                    // lookup for this line.
                    SalesEntities.ElementAt<SalesEntity>(row).RowId = this._rowId;

                    // Null and empty text take the same path. This test sits before the inner try,
                    // so neither the finally block nor the trailing-row check at the end of the
                    // method runs for it, and ValidateGridAddNewIfNeeded is called here instead.
                    if (String.IsNullOrEmpty(part))
                    {
                        // An empty part number leaves a blank row. The grid is then checked for a
                        // trailing empty row without any item lookup.
                        ValidateGridAddNewIfNeeded(false, false, false, false);
                        return;
                    }

                    try
                    {
                        // Cost, inventory data and price are fetched before any field is filled. A
                        // failure in the first two jumps to the catch below, which blanks the row
                        // again.
                        this._standardCost = await this._commonAccessDB.GetStandardCost(part);
                        // GetInventoryData receives the customer's price list, both cost-option
                        // settings, the default location, the current user name and
                        // _isBPToolsModes. A null result is handled below as an unknown part,
                        // while an exception goes to the catch that blanks the row and shows the
                        // error.
                        this._invList = await this._commonAccessDB.GetInventoryData(part,
                            this.RetrieveCustomerSetting.Pricelist, this.DefaultOptions.GPCalcInvLevel,
                            this.DefaultOptions.GPCalcLPP, this.DefaultInvLocation,
                            CommonProperties.PL_oCurrentUser.UserName, this._isBPToolsModes);
                        // This starts as zero. If the price lookup fails it is set to null, so the
                        // selling price from the item is kept further down.
                        decimal? salesPrice = default(decimal);

                        try
                        {
                            // Lay-by repayments use the lay-by price list only when that option is
                            // on. Every other case uses the customer's own list. Both take the
                            // document date as a string.
                            if (this._transactionType == ARSalesType.Repayment && DefaultOptions.IsLaybyPriceList)
                                salesPrice = await GetPricebyDocDate(part, Convert.ToString(this.DocumentDate),
                                    DefaultOptions.ARLaybyPricelist);
                            else
                                salesPrice = await GetPricebyDocDate(part, Convert.ToString(this.DocumentDate),
                                    this.RetrieveCustomerSetting.Pricelist);
                        }
                        catch { salesPrice = null; }
                        
                        // From here every field is written on the fresh entity created above. The
                        // order matters wherever a later step reads an earlier one: Amount reads
                        // Price, StockQty reads Qty and SellFromStock, and the GUID step reads
                        // IsSerialDimension before that flag is copied from the item.
                        if (this._invList != null)
                        {
                            // This marks the line as new while its fields are filled, so the price
                            // branch does not ask for authorization for system-set prices.
                            this._isNewLine = true;
                            // Number takes the record's PartNumber rather than the typed text, and
                            // the description and both HS fields come from the same record.
                            SalesEntities.ElementAt<SalesEntity>(row).Number = this._invList.PartNumber;
                            SalesEntities.ElementAt<SalesEntity>(row).Description = this._invList.Desc;
                            SalesEntities.ElementAt<SalesEntity>(row).HSCode = this._invList.HSCode;
                            SalesEntities.ElementAt<SalesEntity>(row).HSDesc = this._invList.HSDesc;

                            // INV_Ignore_CN_Level and Credit_Memo are the credit types tested
                            // throughout this method. The stock quantity step further down also
                            // treats invoices numbered CN and cash sales or lay-bys numbered CR as
                            // credits, but the default quantity here is negated only for these two
                            // types.
                            if (_transactionType == ARSalesType.INV_Ignore_CN_Level || _transactionType == ARSalesType.Credit_Memo)
                            {
                                // Credit memos and credit-note invoices store quantities as
                                // negatives. With a default sale quantity of 2, Qty and OldQty
                                // become -2.
                                SalesEntities.ElementAt<SalesEntity>(row).Qty = this._invList.DefaultSaleQty * -1;
                                SalesEntities.ElementAt<SalesEntity>(row).OldQty = this._invList.DefaultSaleQty * -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).Qty = this._invList.DefaultSaleQty;
                                SalesEntities.ElementAt<SalesEntity>(row).OldQty = this._invList.DefaultSaleQty;
                            }

                            // Type 5 lines always show the unit "Each", whatever sell unit the
                            // item has.
                            if (_invList.Type == 5)
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).Unit = "Each";
                            }
                            else
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).Unit = this._invList.SellUnit;
                            }
                            // StockUnit takes the item's SellStockUnit on every type, including
                            // type 5 lines whose Unit was forced to Each just above.
                            SalesEntities.ElementAt<SalesEntity>(row).StockUnit = this._invList.SellStockUnit;

                            //JIRA PAL-3627 for Buyout set Sell From Stock 1
                            if (_invList.Type != 1)
                            {
                                // Every item type other than 1 gets a line factor of 1, so one
                                // sell unit counts as one stock unit on that line; a type 1 line
                                // keeps the item's own SellFromStock. Type 11 items are
                                // additionally counted as buyouts below.
                                SalesEntities.ElementAt<SalesEntity>(row).SellFromStock = 1;
                                if (_invList.Type == 11)
                                {
                                    // For type 11 the buyout counter is raised and isNewBOIAdded
                                    // is set. The buyout cost entry at the end of the method
                                    // relies on this flag.
                                    _isBuyoutItemSelected = true;
                                    _buyoutItemSelected = _buyoutItemSelected + 1;
                                    isNewBOIAdded = true;
                                    // The buyout cost button is refreshed right after the counter
                                    // and flag change, so its state follows the new count of
                                    // buyout items.
                                    this.EnableDisableBOCostBtn();
                                }
                            }
                            else
                                SalesEntities.ElementAt<SalesEntity>(row).SellFromStock = _invList.SellFromStock;

                            // An exchange rate of zero is treated as 1, so later amounts are never
                            // multiplied by zero.
                            if (this.ExchangeValue == 0M)
                            {
                                this.ExchangeValue = 1M;
                            }
                            
                          
                            // Selling seeds both Price and OrigPrice. OrigPrice is the baseline
                            // the price branch compares with when deciding whether a change needs
                            // authorization, so it holds the item's own figure rather than the
                            // price-list one.
                            if (this._invList.Selling != 0M)
                            {
                                // An item flagged to show a zero price is priced at 0 when there
                                // is no stock on hand (SumAvail zero or less).
                                if (_invList.ShowZeroSellingPrice && _invList.SumAvail <= 0)
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).Price = 0;
                                    SalesEntities.ElementAt<SalesEntity>(row).OrigPrice = 0;
                                }
                                else
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).Price = this._invList.Selling;
                                    SalesEntities.ElementAt<SalesEntity>(row).OrigPrice = this._invList.Selling;
                                }
                            }
                            else
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).Price = 0;
                                SalesEntities.ElementAt<SalesEntity>(row).OrigPrice = 0;
                            }

                            // A price-list result replaces Price but not OrigPrice: with Selling
                            // 20.00 and a list price of 18.00, Price is 18.00 and OrigPrice stays
                            // 20.00. When the lookup threw, salesPrice is null and the item's
                            // price stays; a lookup that returned zero sets Price to 0.
                            if (salesPrice.HasValue)
                                SalesEntities.ElementAt<SalesEntity>(row).Price = salesPrice.Value;

                            // Type is kept as an int so the later steps can compare it with
                            // InvTypeEnum values cast to int.
                            SalesEntities.ElementAt<SalesEntity>(row).Type = (int)this._invList.Type;
                            SalesEntities.ElementAt<SalesEntity>(row).IsAllowChngPrice = this._invList.AllowPriceChg;
                            
                            if (_transactionType == ARSalesType.INV_Ignore_CN_Level || _transactionType == ARSalesType.Credit_Memo)
                            {
                                // On credit documents the amount starts as the negated price,
                                // matching the negative default quantity.
                                SalesEntities.ElementAt<SalesEntity>(row).Amount = SalesEntities.ElementAt<SalesEntity>(row).Price * -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).Amount = SalesEntities.ElementAt<SalesEntity>(row).Price;
                            }

                            SalesEntities.ElementAt<SalesEntity>(row).Inv1 = this._invList.Field1;
                            SalesEntities.ElementAt<SalesEntity>(row).Inv2 = this._invList.Field2;
                            SalesEntities.ElementAt<SalesEntity>(row).Inv3 = this._invList.Field3;
                            SalesEntities.ElementAt<SalesEntity>(row).Inv4 = this._invList.Field4;
                            SalesEntities.ElementAt<SalesEntity>(row).Inv5 = this._invList.Field5;
                            SalesEntities.ElementAt<SalesEntity>(row).Inv6 = this._invList.Field6;
                            // The twelve free-text line fields and all discount fields are reset,
                            // so a new item never inherits line-level entries.
                            SalesEntities.ElementAt<SalesEntity>(row).Line1 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line2 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line3 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line4 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line5 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line6 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line7 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line8 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line9 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line10 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line11 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).Line12 = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 0;
                            SalesEntities.ElementAt<SalesEntity>(row).Discount = 0;
                            SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX = false;
                            SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 0;

                            // This reads the flag from the blank entity created above, which is
                            // reset later in this block, so a new GUID is always issued here for a
                            // newly chosen part.
                            if (!SalesEntities.ElementAt<SalesEntity>(row).IsSerialDimension)
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).TransactionFieldGUID = System.Guid.NewGuid();
                            }

                            //JIRA PAL-3657 for Sales transactions set SerialOrLot to Unassigned when InvCat has Is Serial?
                            //and for CR / INV transactions even if InvCat has Is Serial? is false then SerialOrLot is set to Unassigned when InvCat has Is Serial Num? is true
                            if ((_invList.IsSerialType && (_transactionType == ARSalesType.Invoice ||
                                _transactionType == ARSalesType.INV_Ignore_CN_Level)) ||
                                ((_transactionType == ARSalesType.Cash_Sales || _transactionType == ARSalesType.Repayment) && _invList.IsSerialDimension))
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).SerialOrLot = "Unassigned";
                                SalesEntities.ElementAt<SalesEntity>(row).IsInventorySerial = _invList.IsSerialType;
                            }
                            else
                            {
                                // Lines outside those cases are not inventory-serial lines, so the
                                // serial reconciliation in the quantity branch, which tests
                                // IsInventorySerial, passes them by. SerialOrLot stays as the new
                                // entity was created.
                                SalesEntities.ElementAt<SalesEntity>(row).IsInventorySerial = false;
                            }

                            // The margin is zeroed here and recalculated once the line is
                            // complete, after the focus handling in the finally block.
                            SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = 0;

                            // Buyout lines take the standard cost fetched at the start of this
                            // branch, converted to decimal; every other type goes through the cost
                            // selection below.
                            if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                                SalesEntities.ElementAt<SalesEntity>(row).Cost = Convert.ToDecimal(this._standardCost);
                            else
                            {
                                decimal gpCalc = default(decimal);

                                // Items that are not auto-built use GPCalc directly. Retail
                                // assemblies use the auto-build standard cost. Other auto-built
                                // items pick a cost by the cost option and the inventory level.
                                if (!_invList.AutoBuild)
                                    gpCalc = _invList.GPCalc;
                                else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.RetailAssembly)
                                    gpCalc = _invList.AutoBuildSC;
                                else if (DefaultOptions.GPCalcLPP == (int)GPCalcLPPEnum.LRC)
                                    gpCalc = _invList.AutoBuildLRC;
                                else if (DefaultOptions.GPCalcLPP == (int)GPCalcLPPEnum.SC)
                                    gpCalc = _invList.AutoBuildSC;
                                else if (DefaultOptions.GPCalcLPP == (int)GPCalcLPPEnum.LRC_Or_SC)
                                {
                                    // Under LRC_Or_SC the figure depends on GPCalcInvLevel:
                                    // MA_Location compares AutoBuildLRC with AutoBuildMALocDef or
                                    // AutoBuildMALocation, Main compares it with AutoBuildMAMain,
                                    // and any other level takes AutoBuildLRC directly.
                                    switch (DefaultOptions.GPCalcInvLevel)
                                    {
                                        case (int)GPCalcInvLevelEnum.MA_Location:
                                            // IsAutoBuildSameLoc chooses between the moving
                                            // average at the default location and at the current
                                            // location.
                                            if (!_invList.IsAutoBuildSameLoc)
                                            {
                                                // For LRC_Or_SC the larger of the last received cost
                                                // and the moving average is taken. When the two are
                                                // equal, the moving average is used unless it is
                                                // zero. For example, LRC 12.50 against an average of
                                                // 11.80 gives 12.50.
                                                if (_invList.AutoBuildLRC > _invList.AutoBuildMALocDef)
                                                    gpCalc = _invList.AutoBuildLRC;
                                                else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocDef)
                                                    gpCalc = _invList.AutoBuildMALocDef;
                                                else
                                                {
                                                    if (_invList.AutoBuildMALocDef == 0)
                                                        gpCalc = _invList.AutoBuildLRC;
                                                    else
                                                        gpCalc = _invList.AutoBuildMALocDef;
                                                }
                                            }
                                            else
                                            {
                                                // The same larger-of rule, applied to
                                                // AutoBuildMALocation. AutoBuildLRC 10.00 against an
                                                // AutoBuildMALocation of 10.00 gives 10.00 from the
                                                // second figure, and both at zero give zero.
                                                if (_invList.AutoBuildLRC > _invList.AutoBuildMALocation)
                                                    gpCalc = _invList.AutoBuildLRC;
                                                else if (_invList.AutoBuildLRC < _invList.AutoBuildMALocation)
                                                    gpCalc = _invList.AutoBuildMALocation;
                                                else
                                                {
                                                    if (_invList.AutoBuildMALocation == 0)
                                                        gpCalc = _invList.AutoBuildLRC;
                                                    else
                                                        gpCalc = _invList.AutoBuildMALocation;
                                                }
                                            }
                                            break;
                                        // Main applies the same larger-of rule to AutoBuildMAMain:
                                        // AutoBuildLRC 5.00 against AutoBuildMAMain 7.25 gives
                                        // 7.25, and 8.00 against 7.25 gives 8.00.
                                        case (int)GPCalcInvLevelEnum.Main:
                                            if (_invList.AutoBuildLRC > _invList.AutoBuildMAMain)
                                                gpCalc = _invList.AutoBuildLRC;
                                            else if (_invList.AutoBuildLRC < _invList.AutoBuildMAMain)
                                                gpCalc = _invList.AutoBuildMAMain;
                                            else
                                            {
                                                if (_invList.AutoBuildMAMain == 0)
                                                    gpCalc = _invList.AutoBuildLRC;
                                                else
                                                    gpCalc = _invList.AutoBuildMAMain;
                                            }
                                            break;
                                        // Any inventory level other than the two handled above
                                        // falls back to AutoBuildLRC.
                                        default:
                                            gpCalc = _invList.AutoBuildLRC;
                                            break;
                                    }
                                }
                                else if (DefaultOptions.GPCalcLPP == (int)GPCalcLPPEnum.SC_Or_LRC)
                                {
                                    switch (DefaultOptions.GPCalcInvLevel)
                                    {
                                        // For SC_Or_LRC the moving average is preferred and the
                                        // last received cost is used only when the average is
                                        // zero. For example, an average of 0 with LRC 9.00 gives
                                        // 9.00.
                                        case (int)GPCalcInvLevelEnum.MA_Location:
                                            // As in the LRC_Or_SC case, IsAutoBuildSameLoc picks
                                            // AutoBuildMALocation when true and AutoBuildMALocDef
                                            // when false.
                                            if (!_invList.IsAutoBuildSameLoc)
                                            {
                                                if (_invList.AutoBuildMALocDef == 0)
                                                    gpCalc = _invList.AutoBuildLRC;
                                                else
                                                    gpCalc = _invList.AutoBuildMALocDef;
                                            }
                                            else
                                            {
                                                if (_invList.AutoBuildMALocation == 0)
                                                    gpCalc = _invList.AutoBuildLRC;
                                                else
                                                    gpCalc = _invList.AutoBuildMALocation;
                                            }
                                            break;
                                        // Main prefers AutoBuildMAMain: 4.10 against AutoBuildLRC
                                        // 6.00 gives 4.10 even though the other figure is larger,
                                        // because only a zero AutoBuildMAMain falls back.
                                        case (int)GPCalcInvLevelEnum.Main:
                                            if (_invList.AutoBuildMAMain == 0)
                                                gpCalc = _invList.AutoBuildLRC;
                                            else
                                                gpCalc = _invList.AutoBuildMAMain;
                                            break;
                                        default:
                                            gpCalc = _invList.AutoBuildLRC;
                                            break;
                                    }
                                }
                                else
                                    gpCalc = _invList.AutoBuildLRC;

                                // For auto-built items whose GPCalcLPP is none of the four tested
                                // values, the else above takes AutoBuildLRC, so gpCalc is assigned
                                // on every path before it becomes the line cost.
                                SalesEntities.ElementAt<SalesEntity>(row).Cost = gpCalc;
                            }

                            // Both conditions are needed: with no header salesperson selected, the
                            // line keeps whatever salesperson the new entity was created with,
                            // even when salespersons are kept per line.
                            if (_isSPLineLevel && SelectedSalesPerson != null)
                            {
                                // When the salesperson is kept per line, it is copied from the
                                // line above if such a row exists. Otherwise it comes from the
                                // header selection. PreviousSalesperson is set as well, so a
                                // cancelled change can restore it.
                                if (SalesEntities.Count > 0 && row - 1 > 0)
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).SalesPerson = SalesEntities.ElementAt<SalesEntity>(row - 1).SalesPerson;
                                    SalesEntities.ElementAt<SalesEntity>(row).PreviousSalesperson = SalesEntities.ElementAt<SalesEntity>(row - 1).SalesPerson;
                                }
                                else
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).SalesPerson = SelectedSalesPerson;
                                    SalesEntities.ElementAt<SalesEntity>(row).PreviousSalesperson = SelectedSalesPerson;
                                }
                            }

                            // Voucher settings, the dimension profile and the extended description
                            // come straight from the item record.
                            SalesEntities.ElementAt<SalesEntity>(row).IsVoucherEnabled = this._invList.IsVoucherEnabled;
                            SalesEntities.ElementAt<SalesEntity>(row).VoucherCode = _invList.VoucherCode;
                            SalesEntities.ElementAt<SalesEntity>(row).DimensionProfile = _invList.DimProCode;
                            // The SO quantities, the three source flags and the three source
                            // document numbers are cleared, so the new line carries no link to an
                            // order, quote or delivery it might otherwise appear to come from.
                            SalesEntities.ElementAt<SalesEntity>(row).SOQty = 0;
                            SalesEntities.ElementAt<SalesEntity>(row).SOQtyRemain = 0;
                            SalesEntities.ElementAt<SalesEntity>(row).Extended = _invList.ExtendedDesc;
                            SalesEntities.ElementAt<SalesEntity>(row).IsSOToSI = false;
                            SalesEntities.ElementAt<SalesEntity>(row).IsSQToSI = false;
                            SalesEntities.ElementAt<SalesEntity>(row).IsDAToSI = false;
                            SalesEntities.ElementAt<SalesEntity>(row).DADocNum = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).SODocNum = string.Empty;
                            SalesEntities.ElementAt<SalesEntity>(row).SQDocNum = string.Empty;
                            // Weight and volume are per sell unit. Mass 0.5 with 4 stock units per
                            // sell unit gives 2.0.
                            SalesEntities.ElementAt<SalesEntity>(row).ItemWeight = _invList.Mass * _invList.SellFromStock;
                            SalesEntities.ElementAt<SalesEntity>(row).VolumetricWeight = _invList.VolumetricWeight * _invList.SellFromStock;
                            SalesEntities.ElementAt<SalesEntity>(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;
                            SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItem = _invList.IsUpsellItem;
                            SalesEntities.ElementAt<SalesEntity>(row).IsSerialDimension = _invList.IsSerialDimension;

                            if (DefaultOptions.ActivateProcessingDocument)
                            {
                                // Document totals for weight and volume are only accumulated when
                                // processing documents are active. Otherwise both totals are reset
                                // to zero.
                                this.Weight += (_invList.Mass * Math.Abs(_invList.SellFromStock));
                                this.Volumetric += (_invList.VolumetricWeight * Math.Abs(_invList.SellFromStock));
                            }
                            else
                            {
                                decimal sumValue = default(decimal);
                                this.Volumetric = sumValue;
                                this.Weight = sumValue;
                            }
                            // The bin location comes from a separate awaited lookup by part
                            // number. A failure here still falls into the catch below, which
                            // blanks the row and shows the error, even though most fields were
                            // already filled.
                            SalesEntities.ElementAt<SalesEntity>(row).Location = await FetchInvLocation(_invList.PartNumber);
                            // On credit documents (credit memos, credit-note invoices, and
                            // invoices or cash sales whose number starts with CN or CR), non-stock
                            // types are forced to a quantity of -1 "Each". On sales documents they
                            // are forced to +1.
                            if (_transactionType == ARSalesType.INV_Ignore_CN_Level || 
                                (_transactionType == ARSalesType.Invoice && DocNumber.StartsWith("CN")) ||
                                _transactionType == ARSalesType.Credit_Memo ||
                                ((_transactionType == ARSalesType.Cash_Sales || _transactionType == ARSalesType.Repayment) &&
                                DocNumber.StartsWith("CR")))
                            {
                                // For credit inventory lines the stock quantity is Qty times the
                                // line factor, rounded to four places: -2 with a factor of 6 gives
                                // -12. Retail assemblies copy Qty unchanged, and other types are
                                // forced to -1 below.
                                if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory)
                                    SalesEntities.ElementAt<SalesEntity>(row).StockQty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).Qty * SalesEntities.ElementAt<SalesEntity>(row).SellFromStock, 4);
                                else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.RetailAssembly)
                                    SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                                else
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).Qty = -1;
                                    SalesEntities.ElementAt<SalesEntity>(row).StockQty = -1;
                                    SalesEntities.ElementAt<SalesEntity>(row).Unit = "Each";
                                    SalesEntities.ElementAt<SalesEntity>(row).StockUnit = "Each";
                                }
                            }
                            else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                                SalesEntities.ElementAt<SalesEntity>(row).StockQty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).Qty * SalesEntities.ElementAt<SalesEntity>(row).SellFromStock, 4);
                            else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.RetailAssembly)
                                SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                            else
                            {
                                // Lines of any other type on sales documents are forced to one
                                // unit of Each; a later quantity edit can still change the
                                // quantity.
                                _salesEntities.ElementAt<SalesEntity>(row).Qty = 1;
                                _salesEntities.ElementAt<SalesEntity>(row).StockQty = 1;
                                _salesEntities.ElementAt<SalesEntity>(row).Unit = "Each";
                                _salesEntities.ElementAt<SalesEntity>(row).StockUnit = "Each";
                            }

                            // IsGridEntered tells the finally block that the line was filled, so
                            // focus moves and a new row is added.
                            this.IsGridEntered = true;
                            // Clearing _isNewLine here means any later price edit on this line is
                            // compared with OrigPrice again and may need authorization.
                            _isNewLine = false;
                        }
                        else
                        {
                            // An unknown part clears the row and opens the inventory picker with
                            // the typed text as the search, unless a discount line is being
                            // entered. No totals are calculated for the row.
                            SalesEntities[row] = new SalesEntity();

                            // Focus goes back to the Number cell of this row before the picker
                            // opens with the typed text as its search.
                            this.FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                            if (!_isDiscountLine)
                            {
                                AutoSearch = part;
                                this.PickInventoryItem(row, fieldName, AutoSearch);
                            }

                            // This return still runs the finally block, but this path does not set
                            // IsGridEntered, so no focus move happens there. Everything after the
                            // inner try, and the trailing-row check at the end of the method, is
                            // skipped.
                            return;
                        }

                        // SetDecimal runs on the filled row before the totals. The CalculateTotals
                        // call that follows is the only place in the method where
                        // isBypassDimensionInvoke is passed on, together with the typed part and
                        // the field name.
                        SetDecimal(row);
                        // Totals are calculated only after all line fields are set, because
                        // CalculateTotals reads the finished line.
                        this.CalculateTotals(row, part, isCancelAssign, isBypassDimensionInvoke, fieldName);
                    }
                    catch (Exception ex)
                    {
                        // Any failure while filling the line blanks the row and clears the record
                        // tag. Clearing the tag ends the recording of the current action.
                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }
                        SalesEntities[row] = new SalesEntity();
                        this.FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                        // The row is blanked and focused before the dialog opens, so the grid
                        // already shows the cleared line while the error is on screen.
                        CustomControls.ErrorDialog.ShowDialog(ex);
                        // The finally block still runs after this return; the method then ends
                        // without the OpenQty, margin, contract pricing and trailing-row steps.
                        return;
                    }
                    finally
                    {
                        // Focus and follow-up run even after an early return or an error, but only
                        // when a line was actually filled. Sales cycle billing skips them.
                        if (this.IsGridEntered && !this.IsSalesCycleBilling)
                        {
                            // The processing document type for sales decides where focus goes
                            // next. Values not listed in this switch leave focus where it is and
                            // open no picker.
                            switch (this.ReferenceProcessDocsSales)
                            {
                                case ProcessingEnum.SalesOrder:
                                    // Sales orders keep focus on the same line, but only when a
                                    // part was set, moving to the Qty cell of the selected item
                                    // found with IndexOf, rather than of row.
                                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt<SalesEntity>(row).Number))
                                        this.FocusedGridCell(SalesEntities.IndexOf(SelectedSalesItem), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                    break;
                                case ProcessingEnum.Quote:
                                    // Quote and invoice entry move to the Number cell of the next
                                    // row and add a row when the edited line was the last one.
                                    // Sales order and delivery entry stay on the same line and
                                    // move to Qty.
                                    if (SelectedSalesItem == SalesEntities.ElementAt<SalesEntity>(SalesEntities.Count - 1))
                                    {
                                        ValidateGridAddNewIfNeeded(false, false, false, false);
                                        this.FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    else
                                    {                                       
                                        // Here the selected item is not the last row, but the
                                        // edited row may be, so a row is still added first;
                                        // without it row + 1 would not exist when focus moves.
                                        if (row == SalesEntities.Count - 1)
                                            ValidateGridAddNewIfNeeded(false, false, false, false);

                                        this.FocusedGridCell(row + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    this.AutoSearch = string.Empty;
                                    this._isUpsellItemLoad = false;
                                    // Quotes call FetchUpsellItems for the line's part without the
                                    // IsUpsellItem and IsUpsellItemLaunched checks used for
                                    // invoices, and outside any try, so an error here reaches the
                                    // outer catch.
                                    this.FetchUpsellItems(SalesEntities.ElementAt<SalesEntity>(row).Number, false, row);
                                    break;
                                case ProcessingEnum.Delivery:
                                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt<SalesEntity>(row).Number))
                                        this.FocusedGridCell(SalesEntities.IndexOf(SelectedSalesItem), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                    break;
                                case ProcessingEnum.Invoice:
                                    this.IsGridInvExists = true;
                                    long nextRow;
                                    // The picker at the end of this case opens on nextRow, which
                                    // is the row that has just received focus.
                                    if (SelectedSalesItem == SalesEntities.ElementAt<SalesEntity>(SalesEntities.Count - 1))
                                    {
                                        ValidateGridAddNewIfNeeded(false, false, false, false);
                                        nextRow = SalesEntities.Count - 1;
                                        this.FocusedGridCell((int)nextRow, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    else
                                    {
                                        // Otherwise the next row is one past the selected item,
                                        // found with IndexOf, rather than one past row.
                                        nextRow = SalesEntities.IndexOf(SelectedSalesItem) + 1;
                                        this.FocusedGridCell((int)nextRow, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                    }
                                    this.AutoSearch = string.Empty;
                                    // The flag is cleared before the upsell fetch, so that
                                    // afterwards it shows only whether this fetch loaded items.
                                    this._isUpsellItemLoad = false;
                                    // Upsell items are not offered for copied documents, credit
                                    // documents or negative invoices. Once a prompt has run
                                    // without loading items, the line is marked as launched so it
                                    // is not offered again.
                                    if (!_isCopyNoUpsell && _transactionType != ARSalesType.INV_Ignore_CN_Level &&
                                        _transactionType != ARSalesType.Credit_Memo && !(_transactionType == ARSalesType.Invoice && Total < 0))
                                    {
                                        // Errors from the upsell lookup are swallowed, so a failed
                                        // lookup never stops the inventory picker from opening
                                        // below.
                                        try
                                        {                                            
                                            if (SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItem && !SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItemLaunched)
                                            {
                                                // _quantityUpsell takes the line's current Qty,
                                                // which at this point is the default sale quantity,
                                                // or the forced 1 for non-stock types.
                                                this._quantityUpsell = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                                                this.FetchUpsellItems(SalesEntities.ElementAt<SalesEntity>(row).Number, false, row);
                                                if (!this._isUpsellItemLoad)
                                                    SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItemLaunched = true;
                                            }                                           
                                        }
                                        catch (Exception) { }
                                    }
                                    // After an invoice line, the picker opens on the next row with
                                    // an empty search.
                                    this.PickInventoryItem(Convert.ToInt32(nextRow), fieldName, "");
                                    break;
                            }
                        }                       
                    }

                    // IsGridEntered is cleared once the finally block has used it. The quantity
                    // branch also reads this flag for its own focus move, so leaving it true would
                    // move focus again on the next quantity edit.
                    this.IsGridEntered = false;
                    // These run after the finally block, so an early return above skips them. Open
                    // quantity starts equal to the new quantity.
                    SalesEntities.ElementAt<SalesEntity>(row).OpenQty = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = GetLineMarginPercentage(row);

                    // A caller that bypasses contract pricing also skips the trailing-row check at
                    // the end of the method, since both read the same flag.
                    if (!isBypassContractPricing)
                        this.CalcContractPricing(false);
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) == 0)
                {
                    // A null description becomes empty, and text is cut to 500 characters.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Description == null)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).Description = string.Empty;
                    }

                    string value = SalesEntities.ElementAt<SalesEntity>(row).Description;
                    // The null check above makes Length readable; a 620-character text keeps its
                    // first 500 characters.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Description.Length > 500)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).Description = value.Substring(0, 500);
                    }
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                {
                    // Location edits act only on invoices and credit-note invoices; other document
                    // types keep the new location with no bin or availability work.
                    if (this._transactionType == ARSalesType.Invoice || this._transactionType == ARSalesType.INV_Ignore_CN_Level)
                    {
                        // Bin lists are not loaded for type 5 lines. Serial assignment is reset,
                        // and availability is checked again for the new location.
                        if (SalesEntities.ElementAt<SalesEntity>(row).Type != 5)
                            this.GetAllBinItems(SalesEntities.ElementAt<SalesEntity>(row).Number, SalesEntities.ElementAt<SalesEntity>(row).Location, SalesEntities.ElementAt<SalesEntity>(row).RowId, this.DocNumber);

                        this._isSerialNumberAssigned = false;
                        // Availability is checked again after the bins are loaded and the serial
                        // flag is cleared, so it sees the new location.
                        this.CheckQuantityAvailable(row);
                    }
                }
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
                {
                    // SetDecimal runs before the quantity is read, as it does in the Number and
                    // StockQty branches.
                    SetDecimal(row);
                    this._isDTLinesChanged = true;
                    decimal qtyCol = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    // A zero quantity is replaced by 1, or by -1 on credit documents, and the user
                    // is warned.
                    if (qtyCol == 0)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).Qty = _transactionType == ARSalesType.INV_Ignore_CN_Level || _transactionType == ARSalesType.Credit_Memo ? -1 : 1;
                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }
                        MessageBox.Show(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    }
                    else if (_transactionType == ARSalesType.Invoice && 
                        Common.Shared.SystemVariables.PL_ARCreateReturn == 1 && 
                        SalesEntities.ElementAt<SalesEntity>(row).Qty < 0 && 
                        !SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX)
                    {
                        // qtyCol still holds the value as entered. Later steps in this branch use
                        // qtyCol, not the corrected Qty, so they see the entered figure.
                        SalesEntities.ElementAt<SalesEntity>(row).Qty = Math.Round(qtyCol, _decPlaces) * -1;
                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }
                        MessageBox.Show(SystemVariables.CreditNotesCapturedNegativeQuantities, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    }
                    // Qty is rounded to _decPlaces after any correction above: 2.3456 at two
                    // places gives 2.35.
                    SalesEntities.ElementAt<SalesEntity>(row).Qty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).Qty, _decPlaces);
                    // On documents other than invoices, negative quantities are refused for
                    // inventory and buyout lines. The sign is flipped and the user is warned.
                    if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.INV_Ignore_CN_Level && qtyCol < 0)
                    {
                        // The sign is flipped for cash sales only when credit requests are
                        // inactive, and for lay-by repayments and sales orders whatever that
                        // option is. Types other than inventory and buyout keep their negative
                        // quantity.
                        if (!DefaultOptions.CreditRequestActive && _transactionType == ARSalesType.Cash_Sales || 
                            _transactionType == ARSalesType.Repayment || _transactionType == ARSalesType.Sales_Order)
                        {
                            if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory)
                            {
                                // Qty becomes the positive entered value, so -4 becomes 4.
                                SalesEntities.ElementAt<SalesEntity>(row).Qty = qtyCol * -1;
                                if (_recordTag == SystemVariables.RecordTag)
                                {
                                    _recordTag = string.Empty;
                                }
                                MessageBox.Show(SystemVariables.QuantityNotNegativeForInventoryItems, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            }
                            else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                            {
                                if (_recordTag == SystemVariables.RecordTag)
                                {
                                    _recordTag = string.Empty;
                                }
                                SalesEntities.ElementAt<SalesEntity>(row).Qty = qtyCol * -1;
                                MessageBox.Show(SystemVariables.QuantityNotNegativeForBuyout, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            }
                        }
                    }
                    // The original remaining quantity is only recorded for lines that were not
                    // carried from a sales order.
                    if (!IsSoToInvoice && !SalesEntities.ElementAt<SalesEntity>(row).IsSOToSI)
                        SalesEntities.ElementAt<SalesEntity>(row).OrigQtyRemain = qtyCol;

                    // Inventory lines convert through the sell-from-stock factor. Other types take
                    // the quantity unchanged. Qty 3 with a factor of 12 gives 36.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type != (int)InvTypeEnum.Inventory && SalesEntities.ElementAt<SalesEntity>(row).Type != (int)InvTypeEnum.Buyout)
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = qtyCol;
                    else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = qtyCol;
                    else
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = Math.Round(qtyCol * SalesEntities.ElementAt<SalesEntity>(row).SellFromStock, _decPlaces);

                    // The stock quantity always carries the same sign as the entered quantity.
                    if (qtyCol > 0 && SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0)
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).StockQty * -1;
                    else if (qtyCol < 0 && SalesEntities.ElementAt<SalesEntity>(row).StockQty > 0)
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).StockQty * -1;

                    // qty is the entered quantity for inventory and buyout lines and the stock
                    // quantity for other types; the price, discount, amount and stock quantity
                    // branches make the same choice.
                    decimal qty; 
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        qty = qtyCol;
                    else
                        qty = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    // price is read after every quantity correction above, so the line amount uses
                    // the line's current Price.
                    decimal price = SalesEntities.ElementAt<SalesEntity>(row).Price;
                    decimal discount = default(decimal);
                    // Line amount is price times quantity rounded to 2 places, and the discount is
                    // a rounded percentage of it. Price 19.99, qty 3 and 10% give 59.97, then
                    // discount -6.00, then amount 53.97.
                    decimal lineAmount = Math.Round(price * qty, 2);

                    // The discount percentage is clamped to 0 through 100, and OrigDiscountPercent
                    // is kept equal to it. At exactly 100 the discount is left at 0 here, and the
                    // DiscountPercentage branch called below sets the full discount.
                    if (SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage >= 100)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 100;
                    }
                    else if (SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 0;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 0;
                        discount = 0;
                    }
                    else
                    {
                        // sp is a fraction of the line amount, so 12.5 becomes 0.125.
                        decimal sp = SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage / 100;

                        // Math.Round uses the .NET default of rounding halves to even, so 10.005
                        // becomes 10.00. The discount is rounded on its own before it is negated,
                        // and the amount below rounds once more.
                        discount = Math.Round(lineAmount * sp, 2) * -1;
                    }

                    SalesEntities.ElementAt<SalesEntity>(row).Discount = discount;
                    price = Math.Round(price * qty + discount, 2);

                    // Amount holds the net line value after discount and before tax.
                    SalesEntities.ElementAt<SalesEntity>(row).Amount = price;

                    // Tax is recalculated unless a recording is running. During a recording it is
                    // recalculated only for discount/tax lines. It is also skipped while
                    // converting documents or billing sales cycles. A credit-note invoice passes
                    // the picked document number.
                    if (!_isRecordInProgress || (_isRecordInProgress && SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX))
                    {
                        if (!_isConverting && !IsSalesCycleBilling)
                            MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Qty, SalesEntities.ElementAt<SalesEntity>(row),
                                this._taxCode, this.TaxCodes, this.CustomerExemptions, null, _transactionType == ARSalesType.INV_Ignore_CN_Level && !_isConverting ? PickedDocumentNumber : string.Empty);
                    }

                    // The discount branch is run again to recompute the discount and margin from
                    // the new quantity.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row,
                        false, false, false, false, false, false, false, false);

                    // The discount call above is not awaited: the method returns void, so that
                    // call runs only until its first incomplete await, such as a margin lookup it
                    // triggers, and the steps below can run before it has finished.
                    if (_transactionType == ARSalesType.Cash_Sales || this._transactionType == ARSalesType.Repayment)
                    {
                        // For cash sales and lay-bys carried from an order, the change is applied
                        // to the open quantity. A change that would make the open quantity
                        // negative is refused and Qty is restored to the sell quantity. With
                        // SellQty 5, OpenQty 2 and a new qty of 2, the result is 2 + (-3) = -1, so
                        // the change is refused.
                        if (SalesEntities.ElementAt<SalesEntity>(row).SellQty > 0 && qtyCol != SalesEntities.ElementAt<SalesEntity>(row).SellQty)
                        {
                            decimal lessQty = qtyCol - SalesEntities.ElementAt<SalesEntity>(row).SellQty;
                            if (SalesEntities.ElementAt<SalesEntity>(row).OpenQty + lessQty < 0)
                            {
                                if (_recordTag == SystemVariables.RecordTag)
                                {
                                    _recordTag = string.Empty;
                                }

                                // docType only fills the message text: it names a sales order
                                // unless the document is a lay-by repayment.
                                string docType = "Sales Order";
                                if (_transactionType == ARSalesType.Repayment)
                                    docType = "Lay-By";

                                MessageBox.Show(string.Format(SystemVariables.SalesOrderLessQuantity, docType),
                                    SystemVariables.ApplicationProductName,
                                    System.Windows.Forms.MessageBoxButtons.OK,
                                    System.Windows.Forms.MessageBoxIcon.Exclamation);

                                // Qty goes back to SellQty rounded to _decPlaces, and SellQty and
                                // OpenQty stay as they were.
                                SalesEntities.ElementAt<SalesEntity>(row).Qty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).SellQty, _decPlaces);
                            }
                            else
                            {
                                // On acceptance SellQty becomes the new quantity and OpenQty moves
                                // by the same difference: SellQty 5, OpenQty 4 and a new quantity
                                // of 3 give SellQty 3 and OpenQty 2.
                                SalesEntities.ElementAt<SalesEntity>(row).SellQty = qtyCol;
                                SalesEntities.ElementAt<SalesEntity>(row).OpenQty = SalesEntities.ElementAt<SalesEntity>(row).OpenQty + lessQty;
                            }
                        }
                    }

                    // The back-order request is checked before serial numbers are handled.
                    this.BackOrderRequest(row);
                    
                    // _isSerialNumberAssigned is cleared on every quantity edit, whatever the
                    // document type.
                    _isSerialNumberAssigned = false;
                    if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.INV_Ignore_CN_Level)
                    {
                        this.CheckQuantityAvailable(row);
                    }

                    // isCancelAssign lets a caller change the quantity without the serial
                    // reconciliation below and without the container check at the end of this
                    // branch.
                    if (!isCancelAssign)
                    {
                        if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.INV_Ignore_CN_Level ||
                            _transactionType == ARSalesType.Cash_Sales || _transactionType == ARSalesType.Repayment)
                        {
                            // Serial lines are reconciled with the assigned serials. Negative
                            // cash-sale or lay-by lines drop their serials. Otherwise, if the
                            // assigned total differs from the absolute stock quantity, the user is
                            // told whether the quantity went up or down and the serials are
                            // refreshed.
                            if (SalesEntities.ElementAt<SalesEntity>(row).IsInventorySerial)
                            {
                                if ((_transactionType == ARSalesType.Cash_Sales || _transactionType == ARSalesType.Repayment) &&
                                    SalesEntities.ElementAt<SalesEntity>(row).Qty < 0)
                                {
                                    SalesEntities.ElementAt<SalesEntity>(row).UserData = null;
                                    SalesEntities.ElementAt<SalesEntity>(row).SerialOrLot = string.Empty;
                                }
                                else
                                {
                                    // The empty list is replaced at once by the line's UserData,
                                    // so serNums is null when the line holds no serials.
                                    List<SerialNumberEntity> serNums = new List<SerialNumberEntity>();
                                    serNums = SalesEntities.ElementAt<SalesEntity>(row).UserData;
                                    if (serNums != null)
                                    {
                                        // The assigned total is the sum of each serial's Quantity,
                                        // rounded to _decPlaces: 1 + 1 + 0.5 gives 2.5.
                                        decimal totalSerNum = serNums.Sum(s => s.Quantity);
                                        totalSerNum = Math.Round(totalSerNum, _decPlaces);

                                        // A mismatch is reported only when isSerialLot is false
                                        // and something is assigned. StockQty is compared by
                                        // absolute value, so -3 against 3 assigned counts as a
                                        // match.
                                        if ((isSerialLot == false) && totalSerNum > 0 &&
                                            (SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0 ? SalesEntities.ElementAt<SalesEntity>(row).StockQty * -1 : SalesEntities.ElementAt<SalesEntity>(row).StockQty) != totalSerNum)
                                        {
                                            // The increase test compares the entered qtyCol with
                                            // the assigned total, while the decrease test below
                                            // compares StockQty.
                                            if (qtyCol > totalSerNum)
                                            {
                                                // The warning texts swap for credits, because a
                                                // larger negative stock quantity is a decrease.
                                                if (_isCreditBtnSelected || SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0)
                                                {
                                                    if (_recordTag == SystemVariables.RecordTag)
                                                    {
                                                        _recordTag = string.Empty;
                                                    }
                                                    MessageBox.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                                }
                                                else
                                                {
                                                    if (_recordTag == SystemVariables.RecordTag)
                                                    {
                                                        _recordTag = string.Empty;
                                                    }
                                                    MessageBox.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                                }
                                                
                                            }
                                            else if (SalesEntities.ElementAt<SalesEntity>(row).StockQty < totalSerNum)
                                            {
                                                if (_isCreditBtnSelected || SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0)
                                                {
                                                    if (_recordTag == SystemVariables.RecordTag)
                                                    {
                                                        _recordTag = string.Empty;
                                                    }
                                                    MessageBox.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                                }
                                                else
                                                {
                                                    if (_recordTag == SystemVariables.RecordTag)
                                                    {
                                                        _recordTag = string.Empty;
                                                    }
                                                    MessageBox.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                                }
                                                
                                            }  
                                            // The serials are refreshed after either warning, and
                                            // also when neither test matched.
                                            RefreshSerialNumbers(row);
                                        }
                                    }
                                    else
                                    {
                                        // With no serial list stored, the serials are refreshed
                                        // without any warning.
                                        this.RefreshSerialNumbers(row);
                                    }
                                }
                            }
                            
                        }
                    }

                    // Check if available qty is less than ordered qty - PAL 3145
                    if (_transactionType == ARSalesType.Cash_Sales || this._transactionType == ARSalesType.Repayment)
                    {
                        // Stock availability is checked for cash-sale and lay-by inventory lines
                        // unless the option is set to Order. A failed lookup counts as zero
                        // available.
                        if (this.DefaultOptions.SOUnavailable != (int)SOUnavailableEnum.Order &&
                            SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory && !isIgnoreSOItemAvail)
                        {
                            decimal qtyAvailable;
                            try
                            {
                                // The part and bin are read from the line as they stand after the
                                // corrections above.
                                string partNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;
                                string binLocation = SalesEntities.ElementAt<SalesEntity>(row).Location;

                                qtyAvailable = await this._salesDB.GetStockAvail(partNumber, binLocation, true);
                            }
                            catch (Exception)
                            {
                                qtyAvailable = default(decimal);
                            }
                            // toBeInvoiced is the stock left after this line: 10 available and
                            // StockQty 12 give -2, which starts the check.
                            decimal toBeInvoiced = qtyAvailable - SalesEntities.ElementAt<SalesEntity>(row).StockQty;
                            if (toBeInvoiced < 0)
                            {
                                // Under Ask, answering No sets the quantity to the available
                                // stock, or 1 if none, and reruns this branch with the
                                // availability check skipped. Under DoNot, the exception aborts
                                // the edit.
                                if (this.DefaultOptions.SOUnavailable == (int)SOUnavailableEnum.Ask)
                                {
                                    // The message shows the part number and the available
                                    // quantity. Answering Yes keeps the entered quantity and moves
                                    // on.
                                    if (MessageBox.Show(string.Format(ExceptionMessage.SOStockItemUnavailable, SalesEntities.ElementAt<SalesEntity>(row).Number, qtyAvailable), 
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                    {
                                        if (_recordTag == SystemVariables.RecordTag)
                                        {
                                            _recordTag = string.Empty;
                                        }
                                        if (_transactionType == ARSalesType.INV_Ignore_CN_Level || _transactionType == ARSalesType.Credit_Memo)
                                        {
                                            if (qtyAvailable <= 0)
                                                SalesEntities.ElementAt<SalesEntity>(row).Qty = -1;
                                            else
                                                SalesEntities.ElementAt<SalesEntity>(row).Qty = qtyAvailable * -1;
                                        }

                                        else
                                        {
                                            if (qtyAvailable <= 0)
                                                SalesEntities.ElementAt<SalesEntity>(row).Qty = 1;
                                            else
                                                SalesEntities.ElementAt<SalesEntity>(row).Qty = qtyAvailable;
                                        }
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row, false, false, false, false, false, false, false, true);
                                    }
                                }
                                else if (this.DefaultOptions.SOUnavailable == (int)SOUnavailableEnum.DoNot)
                                {
                                    string docType = "Sales Order";
                                    if (_transactionType == ARSalesType.Repayment)
                                        docType = "Lay-By";

                                    // The exception jumps to the outer catch, which clears the
                                    // record tag and shows it. The rest of this branch, including
                                    // upsell, contract pricing and the margin check, does not run,
                                    // but the trailing-row check after the catch does.
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.SystemAdminDeterminedStockAvailable, SalesEntities.ElementAt<SalesEntity>(row).Number, 
                                        docType));
                                }
                            }
                        }
                    }

                    // The upsell exclusions match the invoice focus step: copied documents, the
                    // two credit types and invoices with a negative total get no offer.
                    if (!_isCopyNoUpsell && _transactionType != ARSalesType.INV_Ignore_CN_Level &&
                        _transactionType != ARSalesType.Credit_Memo && !(_transactionType == ARSalesType.Invoice && Total < 0))
                    {
                        try
                        {
                           
                            if (SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItem && !SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItemLaunched)
                            {
                                // The upsell quantity is the entered quantity, captured before any
                                // later corrections.
                                this._quantityUpsell = qtyCol;
                                this.FetchUpsellItems(SalesEntities.ElementAt<SalesEntity>(row).Number, false, row);
                                if (!this._isUpsellItemLoad)
                                    SalesEntities.ElementAt<SalesEntity>(row).IsUpsellItemLaunched = true;
                            }                          
                        }
                        catch (Exception) { }
                    }

                    // For sales orders and deliveries entered line by line, focus moves on to the
                    // next row here, and a row is added after the last one.
                    if (this.IsGridEntered)
                    {
                        switch (this.ReferenceProcessDocsSales)
                        {
                            case ProcessingEnum.SalesOrder:
                                if (SelectedSalesItem == SalesEntities.ElementAt<SalesEntity>(SalesEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false, false, false, false);
                                    this.FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    this.FocusedGridCell(row + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                break;
                            case ProcessingEnum.Delivery:
                                // For deliveries a newly added row gets focus on Number, an
                                // existing next row gets focus on Qty, and the inventory picker
                                // then opens on that row with an empty search.
                                long nextRow = 0;
                                this.IsGridInvExists = true;
                                if (SelectedSalesItem == SalesEntities.ElementAt<SalesEntity>(SalesEntities.Count - 1))
                                {
                                    ValidateGridAddNewIfNeeded(false, false, false, false);
                                    nextRow = SalesEntities.Count - 1;
                                    this.FocusedGridCell((int)nextRow, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                }
                                else
                                {
                                    nextRow = SalesEntities.IndexOf(SelectedSalesItem) + 1;
                                    this.FocusedGridCell((int)nextRow, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));
                                }
                                this.AutoSearch = string.Empty;
                                this.PickInventoryItem((int)nextRow, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true), string.Empty);
                                break;
                        }
                        // The flag is cleared whether or not the processing type matched a case.
                        this.IsGridEntered = false;
                    }

                    // When adjusting, only lines with a negative line number take the new open
                    // quantity. Lines with a zero or positive number keep their stored value.
                    if (!this.IsAdjusting)
                        SalesEntities.ElementAt<SalesEntity>(row).OpenQty = qtyCol;
                    else
                    {
                        if (SalesEntities.ElementAt<SalesEntity>(row).LineNumber < 0)
                            SalesEntities.ElementAt<SalesEntity>(row).OpenQty = qtyCol;
                    }

                    if (!isBypassContractPricing)
                        this.CalcContractPricing(false);

                    SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = GetLineMarginPercentage(row);
                    // Margin is checked with contract pricing skipped unless it was bypassed by
                    // the caller. The margin authorization is bypassed (the seventh flag is true),
                    // because the quantity edit itself does not change the price.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row,
                        false, false, false, false, false, true, isBypassContractPricing, false);

                    // Container checks are skipped when serial assignment is cancelled and during
                    // sales cycle billing.
                    if (!isCancelAssign && !this.IsSalesCycleBilling)
                    {
                        bool isContItemExist = false;

                        // Do not check if it is container blindly, this function slows down the process
                        // by about 1 second. Fetch the containers list once and then check if the item is a container
                        try
                        {
                            // The container list is fetched once per edit and searched for the
                            // part, rather than checking the item directly. Any lookup failure
                            // means "not a container".
                            List<string> containList =  new List<string>(await this._salesDB.GetPartNumberInvContainers()).ToList();
                            // Count with a predicate matches part numbers exactly and
                            // case-sensitively; a single match is enough.
                            if (containList != null && containList.Count > 0 && containList.Count(s =>  s == SalesEntities.ElementAt<SalesEntity>(row).Number) > 0)
                                isContItemExist = true;
                        }
                        catch(Exception) { 
                            isContItemExist = false;
                        }

                        // CheckContainer is awaited, so it finishes before this branch ends and
                        // the trailing-row check runs.
                        if (isContItemExist)
                            await this.CheckContainer(false, true, row, false);
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Unit, true))
                {
                    // Units are cut to 15 characters.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Unit.Length > 15)
                    {
                        // A 20-character unit keeps its first 15 characters.
                        SalesEntities.ElementAt<SalesEntity>(row).Unit = SalesEntities.ElementAt<SalesEntity>(row).Unit.Substring(0, 15);
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true))
                {
                    // The lines are marked changed before any authorization, so a change that is
                    // later cancelled still counts.
                    _isDTLinesChanged = true;
                    // Negative prices are flipped unless the line is a discount/tax line, which
                    // may carry a negative price.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Price < 0 && !SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX)
                        SalesEntities.ElementAt<SalesEntity>(row).Price = SalesEntities.ElementAt<SalesEntity>(row).Price * -1;

                    // Jira PAL-4260 - Only Admin and price change allowed users can change the Price
                    if (SalesEntities.ElementAt<SalesEntity>(row).Price != SalesEntities.ElementAt<SalesEntity>(row).OrigPrice &&
                            !this._isNewLine &&
                            !CommonProperties.PL_oCurrentUser.IsAdmin &&
                            !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed)
                    {
                            // Authorization happens only when a handler is attached to
                            // EventOpenAuthorization; with none, the changed price is kept and no
                            // tracking record is made.
                            try
                            {
                                if (this.EventOpenAuthorization != null)
                                {
                                    this._authorizationViewModel = new AuthorizationViewModel(AuthorizationType.User);
                                    this._authorizationViewModel.WindowTitle = "Price " + this._authorizationViewModel.WindowTitle;
                                    // Only admins and users allowed to change AR prices are
                                    // offered as approvers.
                                    this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await this._commonAccessDB.GetARUsers())).Where<UserEntity>(a => a.IsAdmin || a.ARPriceChangeAllowed));
                                    // The loop repeats until the chosen user's password matches;
                                    // each failed match shows a warning and clears the password
                                    // before the dialog opens again.
                                    while (true)
                                    {
                                        // Closing the dialog without approval restores OrigPrice
                                        // and reruns this branch, which then finds Price equal to
                                        // OrigPrice, skips the prompt and recomputes the line from
                                        // the old price.
                                        if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                        {
                                            SalesEntities.ElementAt<SalesEntity>(row).Price = SalesEntities.ElementAt<SalesEntity>(row).OrigPrice;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row,
                                                   false, false, false, false, false, false, false, false);
                                            return;
                                        }

                                        if (CommonFunctions.PasswordMatches(this._authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                            break;
                                        else
                                        {
                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                            _authorizationViewModel.Password = null;
                                        }
                                    }

                                    // Each approval adds one record to _authorizeTrackingList;
                                    // price approvals use change type 3 and name the line's part.
                                    AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();

                                    at.DocType = 1;
                                    at.IsAdjust = false;
                                    at.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                                    at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    at.ChangeType = 3;

                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                        at.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;

                                    at.PartNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;

                                    this._authorizeTrackingList.Add(at);

                                    // OrigPrice moves to the approved price, so the next edit of
                                    // this line is compared with it.
                                    SalesEntities.ElementAt<SalesEntity>(row).OrigPrice = SalesEntities.ElementAt<SalesEntity>(row).Price;
                                }
                            }
                            catch (Exception ex)
                            {
                                // On failure the error is shown, the changed price stays, and the
                                // line is still recomputed below.
                                CustomControls.ErrorDialog.ShowDialog(ex);
                            }
                        }

                    // The discount is recomputed from the current percentage against the new
                    // price, using the same rounding as the quantity branch.
                    decimal origDiscountPercent = SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage;

                    decimal qtyCol; 
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    else
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    decimal price = SalesEntities.ElementAt<SalesEntity>(row).Price;
                    decimal lineAmount = Math.Round(price * qtyCol, 2);
                    decimal lineDiscount = default(decimal);

                    // Unlike the quantity branch, 100% or more gives the full negative line amount
                    // here. Only the local and OrigDiscountPercent are capped; DiscountPercentage
                    // itself is clamped by the discount branch called below.
                    if (origDiscountPercent >= 100)
                    {
                        origDiscountPercent = 100;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 100;


                        lineDiscount = lineAmount * -1;
                    }
                    else if (origDiscountPercent < 0)
                    {
                        
                        // A negative percentage counts as no discount here; the field itself is
                        // reset by the discount branch called below.
                        origDiscountPercent = 0;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 0;
                        lineDiscount = 0;
                    }
                    else
                    {
                        // Price 12.50, qty 4 and 15% give lineAmount 50.00 and a discount of
                        // -7.50, so Amount is 42.50.
                        lineDiscount = Math.Round(lineAmount * (origDiscountPercent / 100), 2) * -1;
                    }

                    SalesEntities.ElementAt<SalesEntity>(row).Discount = lineDiscount;


                    // The amount adds the unrounded price times quantity to the rounded discount,
                    // then rounds once more to two places.
                    price = Math.Round((price * qtyCol) + lineDiscount, 2);
                    SalesEntities.ElementAt<SalesEntity>(row).Amount = price;

                    // Price edits pass no picked document number to the tax calculation, unlike
                    // quantity edits on credit-note invoices.
                    if (!_isRecordInProgress || (_isRecordInProgress && SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX))
                    {
                        if (!_isConverting && !IsSalesCycleBilling)
                        {
                            MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Price, SalesEntities.ElementAt<SalesEntity>(row),
                                this._taxCode, this.TaxCodes, this.CustomerExemptions, null, string.Empty);
                            // Insurance levy tax is applied only from price edits, after the
                            // minimum tax value calculation.
                            ZambiaTaxHelper.HandleInsuranceLevyTaxForZambia(SalesEntities.ElementAt<SalesEntity>(row),
                                this._taxCode, this.TaxCodes, this.CustomerExemptions);
                        }
                    }

                    // The discount branch recomputes Discount and Amount, clamps
                    // DiscountPercentage and runs the margin branch itself; like the other
                    // recursive calls it is not awaited.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row,
                        false, false, false, false, false, false, false, false);
                    // Contract pricing runs after every price edit, since isBypassContractPricing
                    // is not read in this branch.
                    this.CalcContractPricing(false);

                    SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = GetLineMarginPercentage(row);
                    // A price change clears any margin override, so the new margin is checked
                    // again. If the margin check has just failed and zeroed the price, the flag is
                    // reset and the check is not repeated. This stops the margin and price
                    // branches from calling each other without end.
                    SalesEntities.ElementAt<SalesEntity>(row).IsMarginOverride = false;

                    if (!_isMinMarginPercFailed)
                    {
                        GridAfterEdit(CommonFunctions.GetDescription(SalesFieldName.MarginPercentage), row,
                        false, false, false, false, false, false, false, false);
                    }
                    else
                        _isMinMarginPercFailed = false;

                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true))
                {
                    this._isDTLinesChanged = true;

                    // A percentage that differs from OrigDiscountPercent needs authorization
                    // unless the caller sets isLineDiscOveride. Cancelling restores the old
                    // percentage and reruns this branch.
                    if (SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage != SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent &&
                            !CommonProperties.PL_oCurrentUser.IsAdmin &&
                            !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed &&
                            !isLineDiscOveride)
                    {
                            try
                            {
                                if (this.EventOpenAuthorization != null)
                                {
                                    this._authorizationViewModel = new AuthorizationViewModel(AuthorizationType.User);
                                    this._authorizationViewModel.WindowTitle = "Line Discount " + this._authorizationViewModel.WindowTitle;
                                    // Approvers are filtered as for price changes: admins or users
                                    // allowed to change AR prices.
                                    this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await this._commonAccessDB.GetARUsers())).Where<UserEntity>(a => a.IsAdmin || a.ARPriceChangeAllowed));
                                    while (true)
                                    {
                                        if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                        {
                                            SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), row,
                                                   false, false, false, false, false, false, false, false);
                                            return;
                                        }

                                        if (CommonFunctions.PasswordMatches(this._authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                            break;
                                        else
                                        {
                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                            _authorizationViewModel.Password = null;
                                        }
                                    }

                                    AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();
                                    at.DocType = 1;
                                    at.IsAdjust = false;
                                    at.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                                    at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    // Discount approvals are logged with change type 4.
                                    at.ChangeType = 4;

                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                        at.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;

                                    at.PartNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;
                                    this._authorizeTrackingList.Add(at);

                                    // OrigDiscountPercent takes the approved value, so the next
                                    // pass through this branch with the same percentage does not
                                    // ask again.
                                    SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage;
                                }
                            }
                            catch (Exception ex)
                            {
                                // On failure the new percentage stays and is applied below.
                                CustomControls.ErrorDialog.ShowDialog(ex);
                            }
                        }

                    decimal discount = SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage;

                    decimal qtyCol; 
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    else
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    decimal price = SalesEntities.ElementAt<SalesEntity>(row).Price;
                    // Price 8.00, qty 5 and 25% give lineAmount 40.00, a discount of -10.00 and
                    // Amount 30.00.
                    decimal lineAmount = Math.Round(price * qtyCol, 2);
                    decimal lineDiscount = default(decimal);

                    // Unlike the quantity and stock quantity branches, exactly 100 falls through
                    // to the general formula, which gives the same full discount. 100% of 53.97 is
                    // -53.97.
                    if (discount > 100)
                    {
                        // Above 100, both the field and OrigDiscountPercent become 100, so they
                        // stay equal for the authorization check at the top of this branch.
                        discount = 100;
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 100;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 100;
                        lineDiscount = lineAmount * -1;
                    }
                    else if (discount < 0)
                    {
                        // A negative percentage sets both fields to 0, and no discount is taken.
                        discount = 0;
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 0;
                        SalesEntities.ElementAt<SalesEntity>(row).OrigDiscountPercent = 0;
                        lineDiscount = 0;
                    }
                    else
                    {
                        lineDiscount = Math.Round(lineAmount * (discount / 100), 2) * -1;
                    }

                    SalesEntities.ElementAt<SalesEntity>(row).Discount = lineDiscount;

                    price = Math.Round((price * qtyCol) + lineDiscount, 2);
                    SalesEntities.ElementAt<SalesEntity>(row).Amount = price;


                    if (!_isRecordInProgress || (_isRecordInProgress && SalesEntities.ElementAt<SalesEntity>(row).IsDiscountTAX))
                    {
                        if (!_isConverting && !IsSalesCycleBilling)
                            MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.DiscountPercentage, SalesEntities.ElementAt<SalesEntity>(row),
                                this._taxCode, this.TaxCodes, this.CustomerExemptions, null, string.Empty);
                    }

                    // Margin is recalculated from the new amount before the margin branch compares
                    // it with the item's minimum.
                    SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row,
                        false, false, false, false, false, false, false, false);

                    // A line priced by a cost-plus default is marked as overridden once its
                    // percentage no longer equals the default value.
                    if (SalesEntities.ElementAt<SalesEntity>(row).IsCostPriceDefault && !SalesEntities.ElementAt<SalesEntity>(row).IsCostPriceOverride &&
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage != SalesEntities.ElementAt<SalesEntity>(row).CostPriceValue)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).IsCostPriceOverride = true;
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true))
                {
                    try
                    {
                        decimal minMarginPercentage = default(decimal);
                        bool isMinMarginPercentageSettings = false;

                        // Margin checks need the user to have permission to view margins, and they
                        // skip negative lines.
                        if (!CommonProperties.PL_oCurrentUser.ARViewMarginPercentage)
                            return;
                        else if (SalesEntities.ElementAt<SalesEntity>(row).Qty < 0)
                            return;
                        
                        string partNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;

                        InvCatEntity invCatEntity = new InvCatEntity();
                        // Ask is only a starting value: without settings for the part,
                        // isMinMarginPercentageSettings stays false and no margin check is made.
                        InvAlertOnMinMarginPercEnum alertOnMinMarginPerc = InvAlertOnMinMarginPercEnum.Ask;

                        //PAL-4235 IsUsedMinMargin values needs to be retrieved once for all the transactions
                        if (!InteropHelper.IsUsedInvSettings && (_recordTag == SystemVariables.RecordTag))
                        {
                            //TFITSUP-2372 Retrieve PART Number if user has added, scanned items or changed sell quantity or changed atleast one part number
                            String partNumbers = String.Empty;
                            // Part numbers from every non-empty line are joined with commas for a
                            // single lookup; lines A1 and B2 give A1,B2 once the last comma is
                            // cut.
                            foreach (SalesEntity entity in SalesEntities)
                            {
                                if (!String.IsNullOrEmpty(entity.Number))
                                {
                                    partNumbers += entity.Number + ",";
                                }
                            }
                            partNumbers = partNumbers.Substring(0, partNumbers.Length - 1);

                            // Each returned part is added to the shared InteropHelper.InvSettings
                            // dictionary only when it is absent, and IsUsedInvSettings then marks
                            // the dictionary as filled, so later margin checks read from it.
                            List<InvCatEntity> minMarginPercentages = new List<InvCatEntity>(await _salesDB.GetPartNumberList(partNumbers));
                            foreach (InvCatEntity invCat in minMarginPercentages)
                            {
                                if (!InteropHelper.InvSettings.ContainsKey(invCat.PartNumber))
                                {
                                    InvSettingsEntity invSettings = new InvSettingsEntity();
                                    invSettings.IsUseMarginPerc = invCat.IsUseMinMarginPerc;
                                    invSettings.MinMarginPerc = invCat.MinMarginPerc;
                                    invSettings.InvAlertOnMinMarginPerc = invCat.AlertOnMinMarginPerc;

                                    InteropHelper.InvSettings.Add(invCat.PartNumber, invSettings);
                                }                                
                            }
                            InteropHelper.IsUsedInvSettings = true;
                        }

                        // A part missing from the dictionary, or any check made before it is
                        // filled, falls back to a per-part GetMarginPercentage lookup; a null
                        // result leaves the check off.
                        if (InteropHelper.IsUsedInvSettings && InteropHelper.InvSettings.ContainsKey(partNumber))
                        {
                            InvSettingsEntity invSettings = InteropHelper.InvSettings[partNumber];
                            isMinMarginPercentageSettings = invSettings.IsUseMarginPerc;
                            minMarginPercentage = invSettings.MinMarginPerc;
                            alertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invSettings.InvAlertOnMinMarginPerc;
                        }
                        else
                        {
                            invCatEntity = await _salesDB.GetMarginPercentage(partNumber);
                            if (invCatEntity != null)
                            {
                                isMinMarginPercentageSettings = invCatEntity.IsUseMinMarginPerc;
                                minMarginPercentage = invCatEntity.MinMarginPerc;
                                alertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invCatEntity.AlertOnMinMarginPerc;
                            }
                            
                        }

                        // Below the minimum margin, Ask lets the user accept, which sets the
                        // override. Declining, or cancelling authorization, zeroes the price and
                        // reruns the price branch with _isMinMarginPercFailed set, so that branch
                        // does not check the margin again.
                        if (isMinMarginPercentageSettings && !isBypassMarginAuth && SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage < minMarginPercentage &&
                            !SalesEntities.ElementAt<SalesEntity>(row).IsMarginOverride)
                        {

                            // Alert values other than Ask and Authorize fall through with no
                            // prompt and no override.
                            if (alertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.Ask)
                            {
                                // The row shown in the message is one-based.
                                if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ItemBelowMargin, row + 1, minMarginPercentage.ToString("##0.00")), System.Windows.Forms.Application.ProductName,
                                    System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                                {
                                    if (_recordTag == SystemVariables.RecordTag)
                                    {
                                        _recordTag = string.Empty;
                                    }
                                    SalesEntities.ElementAt<SalesEntity>(row).Price = 0;
                                    _isMinMarginPercFailed = true;
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row,
                                        false, false, false, false, false, false, false, false);
                                    return;
                                }
                                else
                                    SalesEntities.ElementAt<SalesEntity>(row).IsMarginOverride = true;

                            }
                            else if (alertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.Authorize)
                            {
                                try
                                {
                                    if (this.EventOpenAuthorization != null)
                                    {
                                        this._authorizationViewModel = new AuthorizationViewModel(AuthorizationType.User);
                                        this._authorizationViewModel.WindowTitle = "Margin % " + this._authorizationViewModel.WindowTitle;
                                        // Margin approvers are admins or users with
                                        // InvCatMarginApproval, not the price-change group.
                                        this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await this._commonAccessDB.GetARUsers())).Where<UserEntity>(a => a.IsAdmin || a.InvCatMarginApproval));
                                        while (true)
                                        {
                                            if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                            {
                                                if (_recordTag == SystemVariables.RecordTag)
                                                {
                                                    _recordTag = string.Empty;
                                                }
                                                SalesEntities.ElementAt<SalesEntity>(row).Price = 0;
                                                _isMinMarginPercFailed = true;
                                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row,
                                                    false, false, false, false, false, false, false, false);
                                                return;
                                            }

                                            if (CommonFunctions.PasswordMatches(this._authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                                break;
                                            else
                                            {
                                                MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                                _authorizationViewModel.Password = null;
                                            }
                                        }

                                        AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();
                                        at.DocType = 1;
                                        at.IsAdjust = false;
                                        at.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                                        at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                        // Margin approvals are logged with change type 18 and set
                                        // IsMarginOverride, which keeps this check from firing
                                        // again until a price edit clears it.
                                        at.ChangeType = 18;

                                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                            at.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;

                                        at.PartNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;

                                        this._authorizeTrackingList.Add(at);

                                        SalesEntities.ElementAt<SalesEntity>(row).IsMarginOverride = true;

                                    }
                                }
                                catch (Exception ex)
                                {
                                    // A failure during authorization leaves the price unchanged
                                    // but sets _isMinMarginPercFailed, so the next price edit
                                    // skips its margin recheck once and resets the flag.
                                    if (_recordTag == SystemVariables.RecordTag)
                                    {
                                        _recordTag = string.Empty;
                                    }
                                    _isMinMarginPercFailed = true;
                                    CustomControls.ErrorDialog.ShowDialog(ex);
                                    return;
                                }
                            }

                        }
                    }
                    catch (Exception ex)
                    {
                        // Failures elsewhere in the margin check end the same way, with the error
                        // shown before the tag and flag are set.
                        CustomControls.ErrorDialog.ShowDialog(ex);
                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }
                        _isMinMarginPercFailed = true;
                        return;
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
                {
                    _isDTLinesChanged = true;
                    // With no tax setup, the code is accepted as entered and no tax is
                    // recalculated.
                    if (!this.TaxCodes.TaxNotSetup)
                    {
                        // CalculateMTV runs only outside recordings, conversions and sales cycle
                        // billing, which is stricter than the quantity branch, where discount/tax
                        // lines are also recalculated during a recording.
                        if (this.TaxCodes.CodeExists(SalesEntities.ElementAt<SalesEntity>(row).TaxCode))
                        {
                            if (!_isRecordInProgress && !this._isConverting && !IsSalesCycleBilling)
                                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.TaxCode, SalesEntities.ElementAt<SalesEntity>(row),
                                    this._taxCode, this.TaxCodes, this.CustomerExemptions, null, string.Empty);
                        }
                        else
                        {
                            // An unknown tax code is replaced by the code held before the edit. If
                            // none is held, the current code is kept as that value.
                            if (string.IsNullOrEmpty(taxCodeBeforeChange))
                            {
                                taxCodeBeforeChange = SalesEntities.ElementAt<SalesEntity>(row).TaxCode;
                            }

                            SalesEntities.ElementAt<SalesEntity>(row).TaxCode = taxCodeBeforeChange;
                        }
                    }
                    if (!isBypassContractPricing)
                        this.CalcContractPricing(false);
                    // Margin is recalculated and checked after every tax code edit, including one
                    // whose code was rejected.
                    SalesEntities.ElementAt<SalesEntity>(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row,
                        false, false, false, false, false, false, false, false);
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount, true))
                {
                    this._isDTLinesChanged = true;
                    decimal qtyCol;
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    else
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    // The entered amount takes the sign of the quantity, and the unit price is
                    // derived from it. Amount 100 over qty 3 gives 33.3333 at four places. A zero
                    // quantity makes this division throw, and the outer catch reports it.
                    if (qtyCol > 0 && SalesEntities.ElementAt<SalesEntity>(row).Amount < 0)
                        SalesEntities.ElementAt<SalesEntity>(row).Amount = SalesEntities.ElementAt<SalesEntity>(row).Amount * -1;
                    else if (qtyCol < 0 && SalesEntities.ElementAt<SalesEntity>(row).Amount > 0)
                        SalesEntities.ElementAt<SalesEntity>(row).Amount = SalesEntities.ElementAt<SalesEntity>(row).Amount * -1;

                    decimal lineAmount = SalesEntities.ElementAt<SalesEntity>(row).Amount;
                    decimal price = lineAmount / qtyCol;

                    // Price is compared at four places, so an amount that reproduces the current
                    // price, such as 30.00 over qty 3 at 10.0000, needs no authorization.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Price != Math.Round(price, (int)DecimalPlaces.Four))
                    {
                        // Outside repairs, or for repair lines with a non-zero price, changing the
                        // price through the amount needs price-change rights. Repair lines priced
                        // at zero may be changed freely. Approval stores the derived price as
                        // OrigPrice.
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && !this.IsRepairChecked ||
                            (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed && this.IsRepairChecked && SalesEntities.ElementAt<SalesEntity>(row).Price != 0))
                        {
                            try
                            {
                                if (this.EventOpenAuthorization != null)
                                {
                                    this._authorizationViewModel = new AuthorizationViewModel(AuthorizationType.User);
                                    this._authorizationViewModel.WindowTitle = "Amount " + this._authorizationViewModel.WindowTitle;
                                    this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await this._commonAccessDB.GetARUsers())).Where<UserEntity>(a => a.IsAdmin || a.ARPriceChangeAllowed));
                                    while (true)
                                    {
                                        // Cancelling restores OrigPrice and runs the price branch,
                                        // which recomputes Amount from it, so the typed amount is
                                        // discarded.
                                        if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                        {
                                            SalesEntities.ElementAt<SalesEntity>(row).Price = SalesEntities.ElementAt<SalesEntity>(row).OrigPrice;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row,
                                                   false, false, false, false, false, false, false, false);
                                            return;
                                        }

                                        if (CommonFunctions.PasswordMatches(this._authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                            break;
                                        else
                                        {
                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                            _authorizationViewModel.Password = null;
                                        }
                                    }

                                    AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();
                                    at.DocType = 1;
                                    at.IsAdjust = false;
                                    at.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                                    at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    at.ChangeType = 3;

                                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                        at.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;

                                    at.PartNumber = SalesEntities.ElementAt<SalesEntity>(row).Number;
                                    this._authorizeTrackingList.Add(at);

                                    SalesEntities.ElementAt<SalesEntity>(row).OrigPrice = Math.Round(price, (int)DecimalPlaces.Four);
                                }
                            }
                            catch (Exception ex)
                            {
                                // On failure the derived price is still applied below.
                                CustomControls.ErrorDialog.ShowDialog(ex);
                            }
                        }
                    }

                    SalesEntities.ElementAt<SalesEntity>(row).Price = Math.Round(price, (int)DecimalPlaces.Four);
                    // Entering an amount directly replaces any discount, so the amount is the net
                    // line value.
                    SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 0;
                    SalesEntities.ElementAt<SalesEntity>(row).Discount = 0;

                    if (!this.TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            // Tax is recalculated from the stored tax line object, and only when
                            // that line is valid. Failures are reported without undoing the
                            // amount.
                            NorreLio.Palladium.Common.Tax.clTaxLine line = (NorreLio.Palladium.Common.Tax.clTaxLine)SalesEntities.ElementAt<SalesEntity>(row).TaxObject;
                            // If TaxObject is null, setting InputLineAmount throws and the catch
                            // shows the error; the new Price and Amount stay in place.
                            line.InputLineAmount = SalesEntities.ElementAt<SalesEntity>(row).Amount;
                            line.InputTaxCode = SalesEntities.ElementAt<SalesEntity>(row).TaxCode;
                            // When the tax line reports itself not valid, Tax keeps its previous
                            // value.
                            if (!line.LineNotValid)
                                SalesEntities.ElementAt<SalesEntity>(row).Tax = line.ReturnTotalTax();
                        }
                        catch (Exception ex)
                        {
                            CustomControls.ErrorDialog.ShowDialog(ex);
                        }
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.StockQty, true))
                {
                    SetDecimal(row);
                    // A zero stock quantity is replaced by 1 and the user is warned.
                    if (SalesEntities.ElementAt<SalesEntity>(row).StockQty == 0)
                    {
                        // Unlike the quantity branch, the replacement is 1 on every document type,
                        // credits included.
                        SalesEntities.ElementAt<SalesEntity>(row).StockQty = 1;
                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }
                        MessageBox.Show(SystemVariables.QuantityCannotZeroMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    }
                    SalesEntities.ElementAt<SalesEntity>(row).StockQty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).StockQty, _decPlaces);

                    if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.INV_Ignore_CN_Level && SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0)
                    {
                        // As in the quantity branch, cash sales are included only when credit
                        // requests are inactive, while lay-by repayments and sales orders always
                        // are.
                        if (!DefaultOptions.CreditRequestActive && _transactionType == ARSalesType.Cash_Sales ||
                            _transactionType == ARSalesType.Repayment || _transactionType == ARSalesType.Sales_Order)
                        {
                            if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory)
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).StockQty * -1;
                                if (_recordTag == SystemVariables.RecordTag)
                                {
                                    _recordTag = string.Empty;
                                }
                                MessageBox.Show(SystemVariables.StockQuantityForInventoryItems, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            }
                            else if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                            {
                                SalesEntities.ElementAt<SalesEntity>(row).StockQty = SalesEntities.ElementAt<SalesEntity>(row).StockQty * -1;
                                if (_recordTag == SystemVariables.RecordTag)
                                {
                                    _recordTag = string.Empty;
                                }
                                MessageBox.Show(SystemVariables.StockQuantityForBuyoutItems, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            }
                        }
                    }

                    // Non-inventory lines keep Qty equal to StockQty. On invoices the sell
                    // quantity then takes the sign of the stock quantity.
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type != (int)InvTypeEnum.Inventory)
                        SalesEntities.ElementAt<SalesEntity>(row).Qty = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.INV_Ignore_CN_Level)
                    {
                        if (SalesEntities.ElementAt<SalesEntity>(row).Qty > 0 && SalesEntities.ElementAt<SalesEntity>(row).StockQty < 0)
                            SalesEntities.ElementAt<SalesEntity>(row).Qty = SalesEntities.ElementAt<SalesEntity>(row).Qty * -1;
                        else if (SalesEntities.ElementAt<SalesEntity>(row).Qty < 0 && SalesEntities.ElementAt<SalesEntity>(row).StockQty > 0)
                            SalesEntities.ElementAt<SalesEntity>(row).Qty = SalesEntities.ElementAt<SalesEntity>(row).Qty * -1;
                    }
                    SalesEntities.ElementAt<SalesEntity>(row).Qty = Math.Round(SalesEntities.ElementAt<SalesEntity>(row).Qty, _decPlaces);

                    decimal qtyCol;
                    if (SalesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Inventory || _salesEntities.ElementAt<SalesEntity>(row).Type == (int)InvTypeEnum.Buyout)
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).Qty;
                    else
                        qtyCol = SalesEntities.ElementAt<SalesEntity>(row).StockQty;

                    // From here the quantity branch's discount and amount steps repeat, except
                    // that 100% or more gives the full discount at once and OrigDiscountPercent is
                    // left alone. No discount or margin branch is called afterwards.
                    decimal qty = qtyCol;
                    decimal price = SalesEntities.ElementAt<SalesEntity>(row).Price;
                    decimal lineAmount = Math.Round(price * qty, 2);
                    decimal discount = default(decimal);

                    if (SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage >= 100)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 100;

                        discount = lineAmount * -1;
                    }
                    else if (SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage < 0)
                    {
                        SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage = 0;
                        discount = 0;
                    }
                    else
                    {
                        decimal sp = SalesEntities.ElementAt<SalesEntity>(row).DiscountPercentage / 100;
                        discount = Math.Round(lineAmount * sp, 2) * -1;
                    }

                    SalesEntities.ElementAt<SalesEntity>(row).Discount = discount;

                    // A non-inventory line at price 2.50 with StockQty 8 and no discount gets an
                    // Amount of 20.00.
                    price = Math.Round(price * qty + discount, 2);
                    SalesEntities.ElementAt<SalesEntity>(row).Amount = price;

                    // Tax is recomputed through the line's tax object, as in the amount branch,
                    // rather than through CalculateMTV.
                    if (!this.TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            NorreLio.Palladium.Common.Tax.clTaxLine line = (NorreLio.Palladium.Common.Tax.clTaxLine)SalesEntities.ElementAt<SalesEntity>(row).TaxObject;
                            line.InputLineAmount = SalesEntities.ElementAt<SalesEntity>(row).Amount;
                            line.InputTaxCode = SalesEntities.ElementAt<SalesEntity>(row).TaxCode;
                            if (!line.LineNotValid)
                                SalesEntities.ElementAt<SalesEntity>(row).Tax = line.ReturnTotalTax();
                        }
                        catch (Exception ex)
                        {
                            CustomControls.ErrorDialog.ShowDialog(ex);
                        }
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.StockUnit, true))
                {
                    if (SalesEntities.ElementAt<SalesEntity>(row).StockUnit.Length > 15)
                    {
                        // Stock units follow the same 15-character limit as units.
                        SalesEntities.ElementAt<SalesEntity>(row).StockUnit = SalesEntities.ElementAt<SalesEntity>(row).StockUnit.Substring(0, 15);
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.SalesPerson, true))
                {
                    // On saved lines (line number above zero), changing the salesperson needs
                    // approval unless the user is an admin who also holds approval rights. The
                    // approver's name is recorded only if none has been set yet.
                    if (!(CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval && CommonProperties.PL_oCurrentUser.IsAdmin) &&
                        SalesEntities.ElementAt<SalesEntity>(row).LineNumber > 0)
                    {
                        try
                        {
                            if (this.EventOpenAuthorization != null)
                            {
                                this._authorizationViewModel = new AuthorizationViewModel(AuthorizationType.User);
                                this._authorizationViewModel.WindowTitle = SystemVariables.SalesPersonTitle + this._authorizationViewModel.WindowTitle;
                                // Salesperson approvers are admins or users with
                                // ARSalesPersonChangeApproval.
                                this._authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await this._commonAccessDB.GetARUsers())).Where<UserEntity>(a => a.IsAdmin || a.ARSalesPersonChangeApproval));
                                while (true)
                                {
                                    // Cancelling puts back PreviousSalesperson and returns at
                                    // once, skipping the None handling below and the trailing-row
                                    // check at the end of the method.
                                    if (!this.EventOpenAuthorization(this._authorizationViewModel))
                                    {
                                        SalesEntities.ElementAt<SalesEntity>(row).SalesPerson = SalesEntities.ElementAt<SalesEntity>(row).PreviousSalesperson;
                                        return;
                                    }

                                    if (CommonFunctions.PasswordMatches(this._authorizationViewModel.Password, this._authorizationViewModel.SelectedUser.Password))
                                    {
                                        if (this._airInfo.AirUsername.Length == 0)
                                            this._airInfo.AirUsername = this._authorizationViewModel.SelectedUser.UserName;
                                        break;
                                    }
                                    else
                                    {
                                        MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                        _authorizationViewModel.Password = null;
                                    }
                                }

                                AuthorizeTrackingEntity at = new AuthorizeTrackingEntity();
                                at.DocType = 1;
                                // IsAdjust uses IsAdjustingInv on invoices and credit-note
                                // invoices and IsAdjusting elsewhere; the price, discount, amount
                                // and margin records store false.
                                at.IsAdjust = _transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.INV_Ignore_CN_Level ?
                                    this.IsAdjustingInv : this.IsAdjusting;
                                at.AuthUserName = this._authorizationViewModel.SelectedUser.UserName;
                                at.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                // Salesperson approvals use change type 16 and carry no part
                                // number.
                                at.ChangeType = 16;

                                if (_authorizationViewModel.SelectedAuthorizationReason != null)
                                    at.ReasonCode = this._authorizationViewModel.SelectedAuthorizationReason;

                                this._authorizeTrackingList.Add(at);
                            }
                        }
                        catch (Exception ex)
                        {
                            CustomControls.ErrorDialog.ShowDialog(ex);
                        }

                        // The "-- None--" choice is stored as an empty salesperson.
                        if (SalesEntities.ElementAt<SalesEntity>(row).SalesPerson.Contains("-- None--"))
                            SalesEntities.ElementAt<SalesEntity>(row).SalesPerson = string.Empty;
                    }
                }
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.BinLocation, true))
                {
                    // A new bin invalidates the assigned serials, so they are cleared and the line
                    // goes back to "Unassigned".
                    SalesEntities.ElementAt<SalesEntity>(row).UserData = null;
                    SalesEntities.ElementAt<SalesEntity>(row).SerialOrLot = "Unassigned";
                    // The refresh runs after the reset, so it starts from an empty assignment.
                    this.RefreshSerialNumbers(row);
                }
            }
            catch (Exception ex)
            {
                // Changes a branch made to the row before the failure are kept; only a matching
                // record tag is cleared before the error is shown.
                if (_recordTag == SystemVariables.RecordTag)
                {
                    _recordTag = string.Empty;
                }
                CustomControls.ErrorDialog.ShowDialog(ex);
            }

            // After every edit a trailing empty row is kept, except when contract pricing is
            // bypassed by the caller.
            if (!isBypassContractPricing)
            {
                ValidateGridAddNewIfNeeded(false, false, false, false);
            }

            // The buyout cost entry opens only when this edit added a buyout item and the POS
            // option is on.
            if (isNewBOIAdded && SystemVariables.PL_POSAIBC)
            {
                // The cost entry is enabled before BuyoutCost is called.
                this.IsBuyoutCostEnabled = true;
                this.BuyoutCost();
            }
        }
        #endregion
    }
}
