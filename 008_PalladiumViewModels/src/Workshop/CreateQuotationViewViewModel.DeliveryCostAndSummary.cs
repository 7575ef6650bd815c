/*
 * Works out delivery charges and the workshop summary totals for the quotation view model from its
 * ProcessDocDTEntities lines. CalcDeliveryCost counts pallet and order units from those lines and
 * prices each delivery part. The prices come either from the preset _deliveryCostList or from rate
 * rows fetched for SelectedDeliveryMethod; each part is then taxed, and the net and tax are added
 * onto delCostValue and delCostVAT. CalculateSummaryAmount and CalculateSummaryForUsedQty total
 * line amounts by product type and write currency-formatted strings into SummaryOfWorshop, and the
 * cost-and-margin helpers fill the quoted, actual or invoiced column. DoCalculation builds a new,
 * index-aligned collection of discounted SalesEntity amounts. The quantity field used (Qty,
 * JobQty, UsedQty or InvoicedQty) depends on _transactionType or on the argument passed.
 */
using DevExpress.Mvvm;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.Ioc;
using Newtonsoft.Json.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Reports;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Adds this call's delivery net and tax onto the delCostValue and delCostVAT members
        /// rather than returning them. Nothing is added unless the delivery method is visible and
        /// one is selected. When _deliveryCostList has entries, each included entry is taxed as it
        /// stands. Otherwise rate rows for the selected method are grouped and priced from weight,
        /// volume or unit counts.
        /// </summary>
        public async void CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            deliveryCostTotal = deliveryVATTotal = 0;

            // These locals carry the current rate-row group between loop iterations: its running
            // cost, its minimum charge, and the part, tax code and billing method that identify
            // it.
            decimal deliveryCost = decimal.Zero;
            decimal minCharge = decimal.Zero;
            string partNumber = string.Empty;
            string taxCode = string.Empty;
            int billingMethod = 0;

            List<string> taxNames = new List<string>();

            // Both conditions must hold before any database call is made.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // The pallet data is used only to classify lines: a line counts if its Number
                // matches a PartNumber in this data, and it counts as a pallet line if that match
                // is also flagged IsPallet.
                var invPalletData = await _salesDB.GetPallet();
                decimal palletItems;
                decimal totalOrdersUnits;
                // The quantity field summed depends on the document type. Jobs and any other type
                // use Qty, work orders use JobQty and invoices use InvoicedQty. Example: lines P1
                // (a pallet part, qty 2) and X1 (a non-pallet part in the data, qty 5) give
                // palletItems 2 and totalOrdersUnits 7.
                switch (_transactionType)
                {
                    case WSTransactionType.Job:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);

                        break;

                    case WSTransactionType.WorkOrder:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.JobQty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.JobQty);

                        break;

                    case WSTransactionType.Invoice:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.InvoicedQty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.InvoicedQty);

                        break;

                    default:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);

                        break;
                }

                clTaxExemptions exemptions;

                // Preset path: each entry is priced on its own, with no grouping and no minimum
                // charge.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    foreach (var item in _deliveryCostList)
                    {
                        // An exception on one entry is swallowed, so that entry adds nothing and
                        // the loop goes on to the next.
                        try
                        {
                            if (item.IsInclude)
                            {
                                // A fresh exemption set is built per part from the tax names
                                // returned for its part number. This keeps exemptions from one
                                // part from leaking into the next.
                                exemptions = new clTaxExemptions();

                                taxNames = new List<string>(await _commonAccessDB.GetTaxInvName(item.PartNumber));
                                foreach (string taxName in taxNames)
                                    exemptions.Add(taxName);

                                var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref exemptions);
                                taxLine.InputTaxCode = item.TaxCode;

                                // Billing method 7 with no pallet items on the document charges
                                // nothing for this entry, whatever its DeliveryCost.
                                if (item.BillingMethod == 7 && palletItems == decimal.Zero)
                                {
                                    taxLine.InputLineAmount = 0;
                                }
                                else
                                {
                                    taxLine.InputLineAmount = item.DeliveryCost;
                                }

                                delCostValue += taxLine.ReturnSubTotal();
                                delCostVAT += taxLine.ReturnTotalTax();
                            }
                        }
                        catch { }
                    }
                }
                else
                {
                    try
                    {
                        // Rate-row path: the rows are walked in the order returned. Consecutive
                        // rows sharing part number, billing method, minimum charge and tax code
                        // form one group whose amounts accumulate into deliveryCost.
                        var deliveryMethodRateBillingList = await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod);
                        // The fetched rows are kept in the member list as well as being used here.
                        _deliveryMethodRateBillingList = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(deliveryMethodRateBillingList);

                        foreach (var item in _deliveryMethodRateBillingList)
                        {
                            // A change in any of the four key values closes the previous group.
                            // Example: rows A/Fixed 10 and A/Fixed 5 followed by a row for B close
                            // group A at 15 before B starts.
                            if (partNumber != item.PartNumber ||
                                billingMethod != item.BillingMethods ||
                                minCharge != item.MinCharge ||
                                taxCode != item.TaxCode
                                )
                            {
                                // On the first row nothing has accumulated yet (partNumber is
                                // still empty), so there is no group to close.
                                if (partNumber != string.Empty)
                                {
                                    if (billingMethod == 7 && palletItems == decimal.Zero)
                                    {
                                        deliveryCost = 0;
                                    }
                                    else
                                    {
                                        // The group cost is raised to its minimum charge. Example:
                                        // an accumulated 15 with MinCharge 20 bills 20; an
                                        // accumulated 25 bills 25.
                                        deliveryCost = deliveryCost > minCharge ? deliveryCost : minCharge;
                                    }

                                    exemptions = new clTaxExemptions();

                                    taxNames = new List<string>(await _commonAccessDB.GetTaxInvName(partNumber));
                                    foreach (string taxName in taxNames)
                                        exemptions.Add(taxName);

                                    var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref exemptions);
                                    taxLine.InputTaxCode = taxCode;
                                    taxLine.InputLineAmount = deliveryCost;

                                    // The cost is reset after being handed to the tax line so that
                                    // the new group starts from zero.
                                    deliveryCost = 0;

                                    delCostValue += taxLine.ReturnSubTotal();
                                    delCostVAT += taxLine.ReturnTotalTax();
                                }
                            }

                            // The current row's key values are remembered for the next comparison.
                            // They are also what the final flush after the loop uses.
                            partNumber = item.PartNumber;
                            minCharge = item.MinCharge;
                            taxCode = item.TaxCode;
                            billingMethod = item.BillingMethods;

                            // Each billing method adds to the group's cost only when its measure
                            // falls in the row's From/To band. A Fixed rate type adds Amount, and
                            // an OfUnitValue rate type adds Amount times the measure. A Fixed
                            // billing method adds Amount unconditionally.
                            switch (item.BillingMethods)
                            {
                                case (Int32)clBillingMethods.Fixed:
                                    deliveryCost += item.Amount;
                                    break;

                                case (Int32)clBillingMethods.PerKg:
                                    // The weight band here includes From but excludes To, while
                                    // the other bands below include both ends. A weight equal to
                                    // To therefore matches no row of this kind.
                                    if (Weight >= item.From && Weight < item.To)
                                    {
                                        if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                        {
                                            deliveryCost += item.Amount;
                                        }
                                        else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                        {
                                            deliveryCost += (item.Amount * Weight);
                                        }
                                    }
                                    break;

                                case (Int32)clBillingMethods.PerCbm:
                                    if (Volumetric >= item.From && Volumetric <= item.To)
                                    {
                                        if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                        {
                                            deliveryCost += item.Amount;
                                        }
                                        else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                        {
                                            deliveryCost += (item.Amount * Volumetric);
                                        }
                                    }
                                    break;

                                case (Int32)clBillingMethods.WeightVol:
                                    // The larger of volumetric and actual weight decides the band,
                                    // and volumetric wins a tie. Example: Weight 8 and Volumetric
                                    // 12 are checked against the volumetric band and multiply by
                                    // 12 for a unit-value rate.
                                    if (Volumetric >= Weight)
                                    {
                                        if (Volumetric >= item.From && Volumetric <= item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                            {
                                                deliveryCost += item.Amount;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                            {
                                                deliveryCost += (item.Amount * Volumetric);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        if (Weight >= item.From && Weight <= item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                            {
                                                deliveryCost += item.Amount;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                            {
                                                deliveryCost += (item.Amount * Weight);
                                            }
                                        }
                                    }
                                    break;

                                case (Int32)clBillingMethods.DefUnits:
                                    if (totalOrdersUnits >= item.From && totalOrdersUnits <= item.To)
                                    {
                                        if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                        {
                                            deliveryCost += item.Amount;
                                        }
                                        else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                        {
                                            deliveryCost += (item.Amount * totalOrdersUnits);
                                        }
                                    }
                                    break;

                                case (Int32)clBillingMethods.PalletUnits:
                                    try
                                    {
                                        // A document with zero pallet items never matches a pallet
                                        // band, even one starting at 0. The inner breaks leave the
                                        // switch as soon as an amount is added.
                                        if (palletItems != decimal.Zero && palletItems >= item.From && palletItems <= item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryMethodRateType.Fixed)
                                            {
                                                deliveryCost += item.Amount;
                                                break;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryMethodRateType.OfUnitValue)
                                            {
                                                deliveryCost += (item.Amount * palletItems);
                                                break;
                                            }
                                        }
                                    }
                                    catch (Exception)
                                    {
                                    }
                                    break;
                            }
                        }

                        // The last group is closed here, because the loop only closes a group when
                        // the next row differs. Without this step the final group would never be
                        // charged.
                        if (partNumber != string.Empty)
                        {
                            if (billingMethod == 7 && palletItems == decimal.Zero)
                            {
                                deliveryCost = 0;
                            }
                            else
                            {
                                deliveryCost = deliveryCost > minCharge ? deliveryCost : minCharge;
                            }
                            exemptions = new clTaxExemptions();

                            taxNames = new List<string>(await _commonAccessDB.GetTaxInvName(partNumber));
                            foreach (string taxName in taxNames)
                                exemptions.Add(taxName);

                            var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref exemptions);
                            taxLine.InputTaxCode = taxCode;
                            taxLine.InputLineAmount = deliveryCost;

                            delCostValue += taxLine.ReturnSubTotal();
                            delCostVAT += taxLine.ReturnTotalTax();
                        }
                    }
                    catch (Exception Ex)
                    {
                        // Any failure on the rate-row path, including the fetch or a tax lookup,
                        // is shown to the user. Amounts already added to delCostValue and
                        // delCostVAT stay in place.
                        ErrorDialog.ShowDialog(Ex);
                    }
                }
            }
        }

        /// <summary>
        /// Fills the Actual column of SummaryOfWorshop from each line's AmountForUsedQty and Cost
        /// times UsedQty. Nothing is written when there are no lines.
        /// </summary>
        private void CalculateSummaryForUsedQty()
        {
            try
            {
                // This is a local array, so the _summaryAmount member used by
                // CalculateSummaryAmount is left untouched. Only its first three slots are used.
                decimal[] _summaryAmount = new decimal[5];

                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    _summaryAmount[0] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Inventory).Sum(x => x.AmountForUsedQty); //Inventory
                    _summaryAmount[1] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Labour).Sum(x => x.AmountForUsedQty); //Labour
                    _summaryAmount[2] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Buyout).Sum(x => x.AmountForUsedQty); //Buyout

                    // Amounts are prefixed with the home currency symbol and a space and shown
                    // with grouping and two decimals. For example, 1234.5 formats as 1,234.50
                    // under a culture using comma grouping.
                    SummaryOfWorshop.ActualInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[0].ToString("#,##0.00");
                    SummaryOfWorshop.ActualLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[1].ToString("#,##0.00");
                    SummaryOfWorshop.ActualBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[2].ToString("#,##0.00");
                    SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (_summaryAmount[0] + _summaryAmount[1] + _summaryAmount[2]).ToString("#,##0.00");

                    decimal CostTotal = ProcessDocDTEntities.Sum(x => x.Cost * x.UsedQty);

                    decimal totalValue = (_summaryAmount[0] + _summaryAmount[1] + _summaryAmount[2]);
                    decimal marginTotal = 0;
                    // The margin is the share of the total left after cost, as a percentage
                    // rounded to two places. Example: a total of 200 and a cost of 150 give (50 /
                    // 200) * 100 = 25.00 %. A zero or negative total leaves the margin at 0 and
                    // avoids dividing by zero.
                    if (totalValue > 0)
                    {
                        marginTotal = Math.Round((((totalValue - CostTotal) / totalValue) * 100), 2);
                    }

                    SummaryOfWorshop.ActualCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + CostTotal.ToString("#,##0.00");
                    SummaryOfWorshop.ActualMarginTotal = marginTotal.ToString("#,##0.00") + " %";
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Totals line Amount by product type into the _summaryAmount member and the three
        /// type-total properties. It then copies them into the SummaryOfWorshop column that matches
        /// _transactionType: Job goes to Quoted, WorkOrder to Actual and Invoice to Invoiced. Any
        /// other type sets only the type totals.
        /// </summary>
        private void CalculateSummaryAmount()
        {
            try
            {
                decimal totalValue = 0;

                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    _summaryAmount[0] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Inventory).Sum(x => x.Amount); //Inventory
                    _summaryAmount[1] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Labour).Sum(x => x.Amount); //Labour
                    _summaryAmount[2] = ProcessDocDTEntities.Where(x => x.Type == (int)ProductType.Buyout).Sum(x => x.Amount); //Buyout

                    totalValue = (_summaryAmount[0] + _summaryAmount[1] + _summaryAmount[2]);

                    InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[0].ToString("#,##0.00");
                    LabourTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[1].ToString("#,##0.00");
                    BuyoutTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[2].ToString("#,##0.00");

                    switch (_transactionType)
                    {
                        case WSTransactionType.Job:

                            SummaryOfWorshop.QuotedInventoryTotal = InventoryTypeTotal;
                            SummaryOfWorshop.QuotedLabourTotal = LabourTypeTotal;
                            SummaryOfWorshop.QuotedBuyoutTotal = BuyoutTypeTotal;
                            SummaryOfWorshop.QuotedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalValue.ToString("#,##0.00");

                            // Cost and margin for the Quoted column come from the same totalValue,
                            // so they must follow the type sums above.
                            SetQuotatedCostAndMarginPer(totalValue);

                            break;

                        case WSTransactionType.WorkOrder:

                            SummaryOfWorshop.ActualInventoryTotal = InventoryTypeTotal;
                            SummaryOfWorshop.ActualLabourTotal = LabourTypeTotal;
                            SummaryOfWorshop.ActualBuyoutTotal = BuyoutTypeTotal;
                            SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalValue.ToString("#,##0.00");

                            SetActualCostAndMarginPer(totalValue);

                            break;

                        case WSTransactionType.Invoice:

                            SummaryOfWorshop.InvoicedInventoryTotal = InventoryTypeTotal;
                            SummaryOfWorshop.InvoicedLabourTotal = LabourTypeTotal;
                            SummaryOfWorshop.InvoicedBuyoutTotal = BuyoutTypeTotal;
                            SummaryOfWorshop.InvoicedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalValue.ToString("#,##0.00");

                            // SetInvoicedCostAndMarginPer rethrows its exceptions, and they are
                            // caught and shown by this method's handler.
                            SetInvoicedCostAndMarginPer(totalValue);

                            break;

                        default:
                            break;
                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Quoted cost is Cost times Qty summed over all lines of every type. The margin is then
        /// taken against the amount total passed in.
        /// </summary>
        private void SetQuotatedCostAndMarginPer(decimal totalValue)
        {
            try
            {
                decimal CostTotal = 0;
                decimal marginTotal = 0;

                CostTotal = ProcessDocDTEntities.Sum(x => x.Cost * x.Qty);

                if (totalValue > 0)
                {
                    marginTotal = Math.Round((((totalValue - CostTotal) / totalValue) * 100), 2);
                }

                SummaryOfWorshop.QuotedCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + CostTotal.ToString("#,##0.00");
                SummaryOfWorshop.QuotedMarginTotal = marginTotal.ToString("#,##0.00") + " %";
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        private void SetActualCostAndMarginPer(decimal totalValue)
        {
            try
            {
                decimal CostTotal = 0;
                decimal marginTotal = 0;

                // The cost quantity is UsedQty for invoices and JobQty otherwise. Called from
                // CalculateSummaryAmount, the type is always WorkOrder, so JobQty applies there.
                if (_transactionType == WSTransactionType.Invoice)
                {
                    CostTotal = ProcessDocDTEntities.Sum(x => x.Cost * x.UsedQty);
                }
                else
                {
                    CostTotal = ProcessDocDTEntities.Sum(x => x.Cost * x.JobQty);
                }

                if (totalValue > 0)
                {
                    marginTotal = Math.Round((((totalValue - CostTotal) / totalValue) * 100), 2);
                }

                SummaryOfWorshop.ActualCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + CostTotal.ToString("#,##0.00");
                SummaryOfWorshop.ActualMarginTotal = marginTotal.ToString("#,##0.00") + " %";
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Invoiced cost is Cost times InvoicedQty over all lines. Unlike its sibling methods, this
        /// one lets exceptions go to the caller instead of showing a dialog itself.
        /// </summary>
        private void SetInvoicedCostAndMarginPer(decimal totalValue)
        {
            try
            {
                decimal CostTotal = 0;
                decimal marginTotal = 0;

                CostTotal = ProcessDocDTEntities.Sum(x => x.Cost * x.InvoicedQty);

                if (totalValue > 0)
                {
                    marginTotal = Math.Round((((totalValue - CostTotal) / totalValue) * 100), 2);
                }

                SummaryOfWorshop.InvoicedCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + CostTotal.ToString("#,##0.00");
                SummaryOfWorshop.InvoicedMarginTotal = marginTotal.ToString("#,##0.00") + " %";
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns a new collection with one SalesEntity per document line, in the same order,
        /// carrying Type, Discount and the discounted Amount. An empty line list gives an empty
        /// collection. A null line list, or any exception after the error dialog, gives null, so
        /// callers must check for null.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<SalesEntity> DoCalculation(WSTransactionType calcTransactionType)
        {
            try
            {
                System.Collections.ObjectModel.ObservableCollection<SalesEntity> processedSalesEntity = new System.Collections.ObjectModel.ObservableCollection<SalesEntity>();
                if (ProcessDocDTEntities != null)
                {
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        processedSalesEntity.Add(new SalesEntity());

                        processedSalesEntity.ElementAt(i).Type = ProcessDocDTEntities[i].Type;

                        decimal orderQty;
                        // Inventory, Buyout and Labour lines take their quantity from the
                        // requested transaction type: Job or any other type uses Qty, WorkOrder
                        // uses UsedQty and Invoice uses InvoicedQty. All other product types
                        // always use StockQty.
                        if (ProcessDocDTEntities.ElementAt(i).Type == (int)ProductType.Inventory || ProcessDocDTEntities.ElementAt(i).Type == (int)ProductType.Buyout
                            || ProcessDocDTEntities.ElementAt(i).Type == (int)ProductType.Labour)
                        {
                            switch (calcTransactionType)
                            {
                                case WSTransactionType.Job:

                                    orderQty = ProcessDocDTEntities.ElementAt(i).Qty;

                                    break;

                                case WSTransactionType.WorkOrder:

                                    orderQty = ProcessDocDTEntities.ElementAt(i).UsedQty;

                                    break;

                                case WSTransactionType.Invoice:

                                    orderQty = ProcessDocDTEntities.ElementAt(i).InvoicedQty;

                                    break;

                                default:

                                    orderQty = ProcessDocDTEntities.ElementAt(i).Qty;

                                    break;
                            }
                        }
                        else
                        {
                            orderQty = ProcessDocDTEntities.ElementAt(i).StockQty;
                        }

                        decimal price = ProcessDocDTEntities.ElementAt(i).Price;
                        // The subtotal is rounded to cents and is only the base for the discount.
                        // The final amount below recomputes price times quantity unrounded.
                        decimal subTotal = Math.Round(price * orderQty, 2);
                        decimal discount;

                        // The discount percentage is clamped to the 0 to 100 range. Over 100
                        // removes the whole subtotal, and below 0 gives no discount. Only these
                        // clamped cases write the percentage fields onto the new entity.
                        if (ProcessDocDTEntities.ElementAt(i).DiscountPercentage > 100)
                        {
                            processedSalesEntity.ElementAt(i).DiscountPercentage = 100;
                            processedSalesEntity.ElementAt(i).OrigDiscountPercent = 100;
                            discount = subTotal * -1;
                        }
                        else if (ProcessDocDTEntities.ElementAt(i).DiscountPercentage < 0)
                        {
                            processedSalesEntity.ElementAt(i).DiscountPercentage = 0;
                            processedSalesEntity.ElementAt(i).OrigDiscountPercent = 0;
                            discount = 0;
                        }
                        else
                        {
                            // The discount is stored as a negative value. Example: price 12.50 and
                            // quantity 3 give a subtotal of 37.50, and 10 % gives round(3.75, 2) *
                            // -1 = -3.75.
                            discount = Math.Round((subTotal * ProcessDocDTEntities.ElementAt(i).DiscountPercentage) / 100, 2) * -1;
                        }
                        processedSalesEntity.ElementAt(i).Discount = discount;
                        // The amount is the unrounded price times quantity plus the negative
                        // discount, rounded to two places. Continuing the example, 37.50 - 3.75
                        // gives an Amount of 33.75.
                        price = Math.Round(((price * orderQty) + discount), 2);
                        processedSalesEntity.ElementAt(i).Amount = price;
                    }
                    return processedSalesEntity;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex);
            }
            return null;
        }
    }
}
