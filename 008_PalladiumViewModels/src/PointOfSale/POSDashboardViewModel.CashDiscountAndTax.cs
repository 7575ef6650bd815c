/*
 * Manages the order's discount line and per-line tax objects for the point-of-sale grid.
 * ApplyDiscountForCashTender removes any existing discount row and works out a new discount
 * amount, either as a rounded percentage of an order total or from trade-discount matrix lines. It
 * then appends a discount row, fills it through the same GridAfterEdit steps a user edit would
 * trigger, and recalculates totals. CallRelatedToLines and CalculateTax build a clTaxLine for each
 * line from its tax code, the customer exemptions and inventory exemption names read through
 * CommonAccessDB, and write the resulting tax back to the line. CallAfterLinesLoaded finishes
 * loading a document: it handles pick tickets for an existing order, re-enables non-discount rows,
 * recalculates totals and can rerun CalculateTax for every row. The last three methods catch
 * exceptions and show them through ErrorDialog.
 */
#region USING

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using Palladium.Entities.PointOfSale;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using DataObject = System.Windows.DataObject;
using MessageBox = System.Windows.MessageBox;
using Palladium.DataAccess.Repository;
using OpenPop.Mime;
using OpenPop.Pop3;
using System.Data;

#endregion

namespace Palladium.ViewModels.PointOfSale
{
	public partial class POSDashboardViewModel : BaseViewModel
	{
        /// <summary>
        /// Replaces the order's discount row. When isCashOnTenderDisc is true, the
        /// percentage-of-total path is used even for matrix-type trade discounts.
        /// </summary>
        private async void ApplyDiscountForCashTender(bool isCashOnTenderDisc)
        {
            if (SalesEntities.Count >= 0)
            {
                // When PL_POSAllowDisc is false, the method leaves SalesEntities and the totals
                // untouched.
                if (PL_POSAllowDisc)
                {
                    // Only the first discount row is inspected, but every row flagged
                    // IsDiscountTAX is removed below. The first row's part number and description
                    // are kept so the new row can reuse the same part.
                    SalesEntity salesEntityForTradeDisc = SalesEntities.Where(s => s.IsDiscountTAX).FirstOrDefault();

                    string tradeDiscRow = string.Empty;
                    string tradeDiscDescription = string.Empty;

                    if (salesEntityForTradeDisc != null)
                    {
                        // Rebuilding the collection replaces the SalesEntities instance rather
                        // than removing items in place. GridAfterDeleteRow then runs against the
                        // rebuilt list.
                        SalesEntities = new ObservableCollection<SalesEntity>(SalesEntities.Where(s => !s.IsDiscountTAX).ToList());

                        tradeDiscRow = salesEntityForTradeDisc.Number;
                        tradeDiscDescription = salesEntityForTradeDisc.Description;

                        GridAfterDeleteRow();
                    }


                        // A trade discount or matrix type takes its part from a sales-tax
                        // DiscountViewModel, overriding the remembered part. Both early returns
                        // happen after the old discount row has already been removed, so the order
                        // is left with no discount row.
                        if ((_tradeDiscPerc > 0) || (_isMatrixType))
                        {
                            DiscountViewModel discount = new DiscountViewModel(modTxFunctions.PL_TaxType.SalesTax);

                            if (discount != null && discount.PartNumber != null)
                            {
                                tradeDiscRow = discount.PartNumber;
                                tradeDiscDescription = discount.PartDescription;
                            }
                            else
                                return;
                        }
                        else if (DiscountPerc <= 0)
                            return;



                    // The trade percentage is used only when no manual percentage is set. For
                    // example, trade 5 and DiscountPerc 0 gives DiscountPerc 5, while a manual 10
                    // is kept.
                    if (_tradeDiscPerc > 0 && DiscountPerc == 0)
                    {
                        DiscountPerc = _tradeDiscPerc;
                    }


                    bool isInclusiveTax;
                    try
                    {
                        // The inclusive flag comes from the first definition of the current tax
                        // code. If tax is not set up, or the lookup throws, prices are treated as
                        // tax-exclusive.
                        isInclusiveTax = !oTaxCodes.TaxNotSetup ? oTaxCodes.get_Code(_taxCode).get_Definition(0).Included : false;
                    }
                    catch
                    {
                        isInclusiveTax = false;
                    }

                    decimal discValue = 0;

                    // The base total depends on the case: OrderTotal for Zambia ESD, SubTotal when
                    // tax is exclusive, GrandTotal when tax is inclusive. Each option rounds
                    // differently: whole number to 0 decimals, tenth to 1, and five cents to the
                    // nearest 0.05. With none of these options, or no discount view model, it
                    // rounds to 2 decimals.
                    if (!_isMatrixType || isCashOnTenderDisc) //For cash tendered discount
                    {
                        if(_defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                        {
                            decimal salesTotal = SalesEntities.Where(s => !s.IsApplyDiscountRow).Sum(s => s.Price * s.Qty);
                            if (_discountViewModel != null && _discountViewModel.IsOptWholeNumber)
                                discValue = Math.Round(OrderTotal * (DiscountPerc / 100), 0);
                            else if (_discountViewModel != null && _discountViewModel.IsOptTenth)
                                discValue = Math.Round(OrderTotal * (DiscountPerc / 100), 1);
                            else if (_discountViewModel != null && _discountViewModel.IsOptFiveCents)
                            {
                                // Five-cent rounding takes two steps. For example, 10% of 123.45
                                // is 12.345, which Math.Round to 2 decimals (midpoint to even)
                                // makes 12.34. Dividing by 0.05 gives 246.8, which rounds to 247,
                                // and multiplying back gives 12.35.
                                discValue = Math.Round(OrderTotal * (DiscountPerc / 100), 2);
                                decimal moneyToRoundToNearestCent = Convert.ToDecimal("0.05");
                                discValue = Math.Round(discValue / moneyToRoundToNearestCent, 0) * moneyToRoundToNearestCent;
                            }
                            else
                                discValue = Math.Round(OrderTotal * (DiscountPerc / 100), 2);
                        }
                       else if (!isInclusiveTax)
                        {
                            if (_discountViewModel != null && _discountViewModel.IsOptWholeNumber)
                                discValue = Math.Round(SubTotal * (DiscountPerc / 100), 0);
                            else if (_discountViewModel != null && _discountViewModel.IsOptTenth)
                                discValue = Math.Round(SubTotal * (DiscountPerc / 100), 1);
                            else if (_discountViewModel != null && _discountViewModel.IsOptFiveCents)
                            {
                                discValue = Math.Round(SubTotal * (DiscountPerc / 100), 2);
                                decimal moneyToRoundToNearestCent = Convert.ToDecimal("0.05");
                                discValue = Math.Round(discValue / moneyToRoundToNearestCent, 0) * moneyToRoundToNearestCent;
                            }
                            else
                                discValue = Math.Round(SubTotal * (DiscountPerc / 100), 2);
                        }
                        else
                        {
                            if (_discountViewModel != null && _discountViewModel.IsOptWholeNumber)
                                discValue = Math.Round(GrandTotal * (DiscountPerc / 100), 0);
                            else if (_discountViewModel != null && _discountViewModel.IsOptTenth)
                                discValue = Math.Round(GrandTotal * (DiscountPerc / 100), 1);
                            else if (_discountViewModel != null && _discountViewModel.IsOptFiveCents)
                            {
                                discValue = Math.Round(GrandTotal * (DiscountPerc / 100), 2);
                                decimal moneyToRoundToNearestCent = Convert.ToDecimal("0.05");
                                discValue = Math.Round(discValue / moneyToRoundToNearestCent, 0) * moneyToRoundToNearestCent;
                            }
                            else
                                discValue = Math.Round(GrandTotal * (DiscountPerc / 100), 2);
                        }

                    }
                    else
                    {
                        // Reached only for matrix type without cash tender. It sums the untaxed
                        // subtotal and tax of lines whose part number is in the trade-discount
                        // set. Lines without a tax object, or any line when tax is not set up, add
                        // their Amount instead.
                        decimal calculatedTradeDisc = 0;
                        decimal calculatedTax = 0;
                        decimal applyDiscount = 0;

                        for (int i = 0; i < SalesEntities.Count; i++)
                        {
                            if (!oTaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                            {
                                clTaxLine taxLine = (clTaxLine)SalesEntities.ElementAt(i).TaxObject;
                                if (_tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                                {
                                    calculatedTradeDisc = calculatedTradeDisc + taxLine.ReturnSubTotal();
                                    calculatedTax = calculatedTax + taxLine.ReturnTotalTax();
                                }

                            }
                            else
                            {
                                if (_tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                                    calculatedTradeDisc = calculatedTradeDisc + SalesEntities.ElementAt(i).Amount;
                            }
                        }

                        applyDiscount = calculatedTradeDisc + calculatedTax;

                        if (_isMatrixType)
                        {
                            // The percentage comes from TradeDiscountAllowed on the chosen base,
                            // and the discount is rounded to 2 decimals. For example, included
                            // lines totalling 200 plus 30 tax give 230; if 5% is allowed, the
                            // discount is 11.50. When ApplyDiscount is false, SubTotal or
                            // GrandTotal is used, depending on tax inclusion.
                            decimal currentValue = _tradeDiscounts.ApplyDiscount() ? applyDiscount : !isInclusiveTax ? SubTotal : GrandTotal;

                            DiscountPerc = _tradeDiscounts.TradeDiscountAllowed(currentValue);
                            discValue = Math.Round(currentValue * (DiscountPerc / 100), 2);
                        }
                    }


                    // A row is added only for a nonzero discount that has a part to post against.
                    if (discValue != 0 && (!string.IsNullOrEmpty(tradeDiscRow)))
                    {
                        SalesEntity s = new SalesEntity();
                        SalesEntities.Add(s);

                        // The new row is the last item, so its index is the count minus one.
                        int saleEntitiesLastIndex = _SalesEntities.Count - 1;
                        SalesEntities[saleEntitiesLastIndex].AllowEditing = false;
                        SalesEntities[saleEntitiesLastIndex].Number = tradeDiscRow;
                        SalesEntities[saleEntitiesLastIndex].Description = tradeDiscDescription;

                        // The description, quantity and price are each set and then passed to
                        // GridAfterEdit in that order, as if typed by the user. The description
                        // step loads the part into the row before the quantity and price handlers
                        // run on it.
                        GridAfterEdit(Convert.ToInt32(EditActions.Description), saleEntitiesLastIndex, 0, 0, false, true, false, false, true, false, false, "", false, false);

                        SalesEntities[saleEntitiesLastIndex].AllowEditing = false;
                        // A normal sale with positive totals gets quantity -1. Quantity 1 is used
                        // when either total is not positive or the return view is visible.
                        SalesEntities[saleEntitiesLastIndex].Qty = ((GrandTotal > 0 && SubTotal > 0) && !IsReturnVisible) ? -1 : 1;

                        GridAfterEdit(Convert.ToInt32(EditActions.Qty), saleEntitiesLastIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);

                        // The positive price is what the price edit handler processes; the row is
                        // also flagged as discount and apply-discount here.
                        SalesEntities[saleEntitiesLastIndex].Price = discValue;
                        SalesEntities[saleEntitiesLastIndex].IsDiscountTAX = true;
                        SalesEntities[saleEntitiesLastIndex].IsApplyDiscountRow = true;
                        GridAfterEdit(Convert.ToInt32(EditActions.Price), saleEntitiesLastIndex, 0, 0, false, false, false, false, false, false, false, "", false, false);

                        // After the handler, price and amount are forced negative, and the order
                        // discount mirrors that amount. For example, discValue 12.35 gives Price,
                        // Amount and Discount all equal to -12.35.
                        SalesEntities[saleEntitiesLastIndex].Price = discValue * -1;
                        SalesEntities[saleEntitiesLastIndex].Amount = discValue * -1;

                        Discount = SalesEntities[saleEntitiesLastIndex].Amount;
                        DiscountPerc = DiscountPerc;

                        // The discount row's tax is derived from the discount percentage and the
                        // customer exemptions before CalcTotals refreshes the order totals.
                        MinimumTaxValueHelper.CalculateDisocuntItemTax(saleEntitiesLastIndex, DiscountPerc, 
                            SalesEntities, oTaxCodes, CustomerExemptions);

                        CalcTotals();

                        FocusAutoSerch();

                    }
                }
            }
        }

        /// <summary>
        /// Recomputes the tax of one row. Rows whose tax code is unknown, or every row when tax is
        /// not set up, keep their existing tax.
        /// </summary>
        private async void CalculateTax(int row, string connectionString)
        {
            CommonAccessDB db = new CommonAccessDB(connectionString);
            try
            {
                if (!oTaxCodes.TaxNotSetup)
                {
                    string taxCode = SalesEntities.ElementAt(row).TaxCode;
                    if (oTaxCodes.CodeExists(taxCode))
                    {

                        clTaxExemptions oTaxExemptions = new clTaxExemptions();

                        // Exemption names for the row's part are read from the database and copied
                        // into a fresh exemption set for this line.
                        IEnumerable<string> hashSet = await db.GetTaxInvName(SalesEntities.ElementAt(row).Number);

                        foreach (string taxInv in new List<string>(hashSet))
                            oTaxExemptions.Add(taxInv.ToString());

                        clTaxLine oTaxLine = new clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref oTaxExemptions);
                        oTaxLine.InputTaxCode = taxCode;
                        
                        oTaxLine.InputLineAmount = SalesEntities.ElementAt(row).Amount;
                        SalesEntities.ElementAt(row).TaxObject = oTaxLine;
                        // With a single tax detail and an existing nonzero tax, the stored amount
                        // is entered into that detail so ReturnTotalTax keeps it. Otherwise the
                        // tax is computed from the line amount.
                        if (oTaxLine.Count == 1 && SalesEntities.ElementAt(row).Tax != 0)
                        {
                            oTaxLine.get_DetailLine(0).EnterTaxAmount = SalesEntities.ElementAt(row).Tax;
                            SalesEntities.ElementAt(row).Tax = oTaxLine.ReturnTotalTax();
                        }
                        else
                        {
                            SalesEntities.ElementAt(row).Tax = oTaxLine.ReturnTotalTax();
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Runs once the lines are in the grid. A pick-ticket failure shows the error and clears
        /// the form, then the rest of the method still runs.
        /// </summary>
        private async void CallAfterLinesLoaded(string connectionString)
        {
            try
            {
                if (!string.IsNullOrEmpty(ExistingSoNumber))
                {
                    try
                    {
                        PickTickets(DocNumber, connectionString);
                        CallForPickedItems(connectionString);
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, true);
                        ClearForm(true);
                    }
                }

                if (_isShowWarning)
                    CustomMessageBoxPOS.Show(ExceptionMessage.ZeroSellingPrice, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                // Discount rows stay locked. Every other row is unlocked and replays a quantity
                // edit so the grid handlers refresh it.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (!SalesEntities[i].IsDiscountTAX)
                    {
                        SalesEntities[i].AllowEditing = true;
                        GridAfterEdit(Convert.ToInt32(EditActions.Qty), i, 0, 0, false, true, true, false, false, false, false, "", false, false);
                    }
                }

                if (GridContainsBuyout())
                    IsEditBuyoutCostEnabled = true;

                ValidateGridAddNewIfNeeded();
                CalcTotals();

                // The CalculateTax calls are not awaited, so each one proceeds on its own after
                // its database read.
                if (_isDeserializeExceptionForDocConversion)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                        CalculateTax(i, connectionString);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Loads inventory attributes and builds tax objects for every line, in order.
        /// </summary>
        private async void CallRelatedToLines(string connectionString)
        {
            try
            {
                CommonAccessDB db = new CommonAccessDB(connectionString);
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    InvEntity hiddenCol = await db.GetHiddenColumns(SalesEntities[i].Number);
                    if (hiddenCol != null)
                    {
                        SalesEntities[i].Type = hiddenCol.Type;
                        SalesEntities[i].IsAllowChngPrice = hiddenCol.AllowPriceChg;
                        SalesEntities[i].SellFromStock = hiddenCol.SellFromStock;
                    }
                    else
                    {
                        // A part missing from inventory throws, which jumps to the catch below.
                        // Lines after that one are not processed.
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, SalesEntities[i].Number));
                    }

                    if (!oTaxCodes.TaxNotSetup)
                    {
                        clTaxExemptions oTaxExemptions = new clTaxExemptions();
                        IEnumerable<string> hashSet = await db.GetTaxInvName(SalesEntities[i].Number);
                        foreach (string taxInv in new List<string>(hashSet))
                            oTaxExemptions.Add(taxInv.ToString());
                       
                        // A line without its own tax code takes the order's default _taxCode
                        // before the tax line is built.
                        SalesEntities[i].TaxCode = string.IsNullOrEmpty(SalesEntities[i].TaxCode) ? _taxCode : SalesEntities[i].TaxCode;
                        clTaxLine oTaxLine = new clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref oTaxExemptions);
                        oTaxLine.InputTaxCode = SalesEntities[i].TaxCode;
                        oTaxLine.InputLineAmount = SalesEntities[i].Amount;
                        SalesEntities[i].TaxObject = oTaxLine;
                        if (oTaxLine.Count == 1 && SalesEntities[i].Tax != 0)
                        {
                            oTaxLine.get_DetailLine(0).EnterTaxAmount = SalesEntities[i].Tax;
                            SalesEntities[i].Tax = oTaxLine.ReturnTotalTax();
                        }
                        else
                        {
                            SalesEntities[i].Tax = oTaxLine.ReturnTotalTax();
                        }
                        oTaxExemptions = null;
                    }
                    else
                    {
                        // Without tax setup, every processed line has its tax code cleared.
                        SalesEntities[i].TaxCode = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }

        }

    }
}
