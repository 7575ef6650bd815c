/*
 * Works out the money and delivery totals of a quotation-style document from its line rows, plus a
 * separate summary of actual used amounts. CalcTotals walks the non-deleted rows once to build the
 * subtotal, VAT, discount bases, weight and volumetric figures, then applies the discount and
 * publishes SubTotal, Discount, Weight, Volumetric, DiscountVAT, VAT and Total. Before computing
 * Total it calls CalcDeliveryCost, which reads the Weight and Volumetric properties just set, so
 * CalcTotals must assign those first. CalcDeliveryCost returns nothing through its parameters; it
 * adds into the fields delCostValue and delCostVAT, which CalcTotals zeroes beforehand and reads
 * back afterwards. CalculateSummaryForUsedQty separately formats per-type used-quantity amounts
 * and a margin into SummaryOfWorshop.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    public partial class  CreateQuotationViewModel :BaseViewModel
    {
        /// <summary>
        /// Recomputes every document total from ProcessDocDTEntities. Passing isBypassMatrixType
        /// true skips the trade-discount matrix logic, so the discount is applied without the
        /// matrix rules. Any exception shows an error dialog and then clears the form.
        /// </summary>
        public async Task CalcTotals(bool isBypassMatrixType = false)
        {
            try
            {
                // Local accumulators. subTotal excludes tax. matrix* only collects rows covered by
                // the trade-discount matrix, and eSD* collects the base used for the discount when
                // IsESDEnabled is set.
                var subTotal = 0.0M;
                var vatTotal = 0.0M;
                var discountValue = 0.0M;
                var discountVAT = 0.0M;
                decimal totalWeight = 0.0M;
                decimal totalVolumetric = 0.0M;
                decimal matrixSubTotal = 0.0M;
                decimal matrixVATTotal = 0.0M;
                decimal eSDSubTotal = 0.0M;
                decimal eSDVATTotal = 0.0M;

                // Runs before the two early returns below, so it still happens when totals are
                // suppressed.
                CalculateSummaryAmount();

                // When either flag is set, nothing below runs and every published total keeps its
                // previous value.
                if (_isDontCalcTotals)
                    return;

                if (_isDiscountLine)
                    return;

                // calculate from grid
                if (ProcessDocDTEntities != null)
                {
                    // Rows marked IsDeletedRow add nothing, neither money nor weight.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (ProcessDocDTEntities[i].IsDeletedRow)
                            continue;

                        // A row is taxed through its clTaxLine only when tax codes are set up and
                        // the row carries a tax object. Otherwise its raw Amount is used and it
                        // adds no VAT.
                        if (!TaxCodes.TaxNotSetup && ProcessDocDTEntities.ElementAt(i).TaxObject != null)
                        {
                            NorreLio.Palladium.Common.Tax.clTaxLine taxobject = (NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities.ElementAt(i).TaxObject;

                            // Rows with IsCostDel set are left out of the subtotal, but their tax
                            // is still added to vatTotal on the next line.
                            if (!(ProcessDocDTEntities.ElementAt(i).IsCostDel && ProcessDocDTEntities.ElementAt(i).IsCostDel))
                                subTotal += taxobject.ReturnSubTotal();

                            vatTotal += taxobject.ReturnTotalTax();

                            // Only part numbers the trade-discount matrix includes feed the matrix
                            // base. The discount percentage and the discount amount are later
                            // worked out from that base.
                            if (_isMatrixType && !isBypassMatrixType
                                && _tradeDiscounts.PartNumberIncluded(ProcessDocDTEntities.ElementAt(i).Number))
                            {
                                matrixSubTotal += taxobject.ReturnSubTotal();
                                matrixVATTotal += taxobject.ReturnTotalTax();
                            }

                            if (_defaultOptions.IsESDEnabled)
                            {
                                // With IsUseMTV, the row's minimum tax amount gets the sign of the
                                // line total and is compared with the row's Tax. When it is not
                                // above Tax, the whole tax-inclusive total goes into the ESD base
                                // and eSDVATTotal gets nothing from the row; otherwise net and tax
                                // are kept apart.
                                if (ProcessDocDTEntities.ElementAt(i).IsUseMTV
                                    && ProcessDocDTEntities.ElementAt(i).MinTaxAmount * (taxobject.ReturnTotal() < 0 ? -1 : 1) <= ProcessDocDTEntities.ElementAt(i).Tax)
                                {
                                    eSDSubTotal += taxobject.ReturnTotal();
                                }
                                else
                                {
                                    eSDSubTotal += taxobject.ReturnSubTotal();
                                    eSDVATTotal += taxobject.ReturnTotalTax();
                                }
                            }
                            
                        }
                        else 
                        {
                            
                            // Untaxed path: the row's Amount counts as net only and adds nothing
                            // to vatTotal, eSDVATTotal or matrixVATTotal.
                            if (!(ProcessDocDTEntities.ElementAt(i).IsCostDel && ProcessDocDTEntities.ElementAt(i).IsCostDel))
                                subTotal += ProcessDocDTEntities.ElementAt(i).Amount;

                            if (_defaultOptions.IsESDEnabled)
                            eSDSubTotal += ProcessDocDTEntities.ElementAt(i).Amount;

                            if (_isMatrixType && !isBypassMatrixType
                               && _tradeDiscounts.PartNumberIncluded(ProcessDocDTEntities.ElementAt(i).Number))
                                matrixSubTotal += ProcessDocDTEntities.ElementAt(i).Amount;
                        }

                        // The quantity that drives weight depends on the document type: Qty for
                        // quotes and unlisted types, JobQty for works orders, InvoicedQty for
                        // sales orders. Rows add weight only when ActivateProcessingDocument is on
                        // and that quantity is non-zero.
                        switch (_transactionType) 
                        {
                            case WSTransactionType.Quote:
                                if (ProcessDocDTEntities.ElementAt(i).Qty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    totalWeight += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    totalVolumetric += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                            break;  
                            case WSTransactionType.WorksOrder:
                                if (ProcessDocDTEntities.ElementAt(i).JobQty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    totalWeight += ProcessDocDTEntities.ElementAt(i).JobQty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    totalVolumetric += ProcessDocDTEntities.ElementAt(i).JobQty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                            break;
                            case WSTransactionType.SalesOrder:
                                if (ProcessDocDTEntities.ElementAt(i).InvoicedQty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    totalWeight += ProcessDocDTEntities.ElementAt(i).InvoicedQty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    totalVolumetric += ProcessDocDTEntities.ElementAt(i).InvoicedQty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                            break;
                            default:
                                if (ProcessDocDTEntities.ElementAt(i).Qty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    totalWeight += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    totalVolumetric += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                            break;  
                        }
                    }
                }

                // In matrix mode DiscountPercent is replaced. If ApplyDiscount returns true, it is
                // the trade discount allowed on the matrix base; otherwise it is the discount
                // allowed on the whole subtotal.
                if (_isMatrixType && !isBypassMatrixType)
                {
                    var applyDiscount = _tradeDiscounts.ApplyDiscount();
                    DiscountPercent = applyDiscount ? _tradeDiscounts.TradeDiscountAllowed(matrixSubTotal) : _tradeDiscounts.TradeDiscountAllowed(subTotal);
                }

                // Margin is computed over the full row list, deleted rows included, and is left to
                // CalcMarginTotals to filter.
                TotalMarginPercentage = Palladium.Common.Helpers.CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);

                // A zero percentage goes to the no-discount branch, where Discount stays 0 and
                // SubTotal is the plain net sum.
                if (_discountPercent > 0)
                {
                    if (_isMatrixType && !isBypassMatrixType
                        && _recordTag != SystemVariables.RecordTag)
                    {
                        // Example: matrix base 150.00 at 10 % gives a discount of -15.00. The
                        // discount, and the VAT reduction on matrixVATTotal, come only from the
                        // matrix base, even though SubTotal shows the full subtotal.
                        discountValue = Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1;
                        _matrixSubTotal = matrixSubTotal;
                        _matrixSubTotalTag = "Remain";
                        
                        // SubTotal is published before the local subTotal is reduced. The screen
                        // shows the gross figure, while Total later uses the net of discount.
                        SubTotal = subTotal;
                        Discount = discountValue;

                        subTotal += Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1;
                        discountVAT = Math.Round(matrixVATTotal * (DiscountPercent / 100), 2) * -1;
                    }
                    else if (_defaultOptions.IsESDEnabled)
                    {
                        // At exactly 100 % the whole ESD base is negated without rounding, so
                        // Discount cancels it to the last decimal.
                        if (DiscountPercent == 100)
                            discountValue = eSDSubTotal * -1;
                        else
                            discountValue = Math.Round(eSDSubTotal * (DiscountPercent / 100), 2) * -1;

                        discountVAT = Math.Round(eSDVATTotal * (DiscountPercent / 100), 2) * -1;

                        SubTotal = subTotal;
                        // The local subtotal is reduced by the rounded amount even at 100 %, so it
                        // can differ from Discount when the ESD base has more than two decimals.
                        subTotal += Math.Round(eSDSubTotal * (DiscountPercent / 100), 2) * -1;
                        Discount = discountValue;
                    }
                    else 
                    {
                        if (DiscountPercent == 100)
                            discountValue = subTotal * -1;
                        else 
                            discountValue = Math.Round(subTotal * (DiscountPercent / 100), 2) * -1;

                        SubTotal = subTotal;
                        Discount = discountValue;

                        // Example: subTotal 123.45 at 10 % gives Math.Round(12.345, 2) = 12.34
                        // (default banker's rounding). Discount is -12.34 and the net subtotal
                        // becomes 111.11.
                        subTotal += Math.Round(subTotal * (DiscountPercent / 100), 2) * -1;
                        discountVAT = Math.Round(vatTotal * (DiscountPercent / 100), 2) * -1;
                    }
                }
                else
                {
                    // no discount as requested
                    SubTotal = subTotal;
                    Discount = discountValue;
                }

                // Negative quantities can make the sums negative. Their absolute value is kept so
                // the delivery bands in CalcDeliveryCost compare against positive figures.
                if(totalWeight < 0) { totalWeight = totalWeight * -1; }
                if(totalVolumetric < 0) {  totalVolumetric = totalVolumetric * -1; }
                // These properties must be set before CalcDeliveryCost runs, because its Weight,
                // Volumetric and HigherOfWeightOrVolume bands read them.
                Weight = Math.Round(totalWeight, 3);
                Volumetric = Math.Round(totalVolumetric, 3);

                // discountVAT is zero or negative, so this lowers VAT in line with the discount.
                vatTotal = vatTotal + discountVAT;
                DiscountVAT = discountVAT;

                // CalcDeliveryCost only adds into these fields and gets the arguments by value.
                // The fields are zeroed here so that charges from a previous call are not counted
                // twice, and the result is read from the fields afterwards.
                delCostVAT = delCostValue = 0.0M;
                await CalcDeliveryCost(delCostValue, delCostVAT);
                DeliveryCost = delCostValue;

                vatTotal = vatTotal + delCostVAT;

                // lastly show VAT amount
                VAT = vatTotal;

                // Total uses the subtotal after discount, VAT after the discount and delivery VAT,
                // and the delivery net amount.
                Total = subTotal + VAT + DeliveryCost;
            }
            catch (Exception ex)
            {
                // After the error is shown the form is cleared, so a failure leaves no partly
                // updated totals on screen.
                ErrorDialog.ShowDialog(ex, false);
                await ClearForm(true);
            }
        }

        /// <summary>
        /// Adds delivery net and tax into the fields delCostValue and delCostVAT. Charges come from
        /// _deliveryCostList when it has entries, otherwise from the rate-billing bands of
        /// SelectedDeliveryMethod. Callers must zero those fields first, as CalcTotals does.
        /// </summary>
        public async Task CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            // Only the local copies of the parameters are reset here; the caller's values and the
            // delivery fields are untouched.
            deliveryVATTotal = deliveryCostTotal = 0;
            
            decimal deliveryCost = 0.0M;
            decimal minCharge = 0.0M;
            string partNumber = string.Empty;
            string taxCode = string.Empty;
            int billingMethod = 0;

            // With the delivery method hidden or none selected, nothing is added and the fields
            // keep whatever the caller set.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                var invPalletData = await _salesDB.GetPallet();
                decimal palletItems;
                decimal totalOrdersUnits;

                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        // palletItems sums the type-specific quantity of non-deleted rows whose
                        // part is flagged IsPallet in the pallet data. totalOrdersUnits sums rows
                        // whose part appears in that data at all, flagged or not.
                        palletItems = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet))
                        .Sum(s => s.Qty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number))
                        .Sum(s => s.Qty);
                        break;
                    case WSTransactionType.WorksOrder:
                        palletItems = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet))
                        .Sum(s => s.JobQty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number))
                        .Sum(s => s.JobQty);
                        break;
                    case WSTransactionType.SalesOrder:
                        palletItems = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet))
                        .Sum(s => s.InvoicedQty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number))
                        .Sum(s => s.InvoicedQty);
                        break;
                    default:
                        palletItems = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet))
                        .Sum(s => s.Qty);

                        totalOrdersUnits = ProcessDocDTEntities.Where(s => !s.IsDeletedRow && invPalletData.Any(i => i.PartNumber == s.Number))
                        .Sum(s => s.Qty);
                        break;
                }

                // Explicit delivery-cost path: each included entry becomes its own taxed charge at
                // its fixed DeliveryCost, with no banding or minimum charge.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    foreach (var item in _deliveryCostList)
                    {
                        try
                        {
                            // Entries with IsInclude false are skipped. An exception in one entry
                            // is swallowed, so that entry adds nothing and the rest still count.
                            if (item.IsInclude)
                            {
                                NorreLio.Palladium.Common.Tax.clTaxExemptions itemExemptions =
                                  new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                                // Tax exemptions for the charge come from the delivery part number
                                // and are combined with the customer exemptions in the tax line.
                                var invExempt = new List<string>(await _commonAccessDB.GetTaxInvName(item.PartNumber));
                                foreach (var name in invExempt) itemExemptions.Add(name);
                                NorreLio.Palladium.Common.Tax.clTaxLine itemTaxLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                                itemTaxLine.InputTaxCode = item.TaxCode;

                                // A pallet-billed charge becomes zero when the document has no
                                // pallet items, so pallet delivery costs nothing on a pallet-free
                                // order.
                                if(item.BillingMethod == (int)BillingMethodType.DeliveryPalletType && palletItems == 0)
                                {
                                    itemTaxLine.InputLineAmount = 0;
                                }
                                else 
                                {
                                    itemTaxLine.InputLineAmount = item.DeliveryCost;
                                }
                                
                                delCostValue += itemTaxLine.ReturnSubTotal();
                                delCostVAT += itemTaxLine.ReturnTotalTax();
                            }
                        }
                        catch
                        {

                        }
                    }
                }
                else
                {
                    // Rate-billing path: the band rows are read in the order returned and grouped
                    // by consecutive runs of the same part number, billing method, minimum charge
                    // and tax code. Each run becomes one taxed charge.
                    try
                    {
                        NorreLio.Palladium.Common.Tax.clTaxExemptions itemExemptions;
                        var objQuery = await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod);
                        _deliveryMethodRateBillingList = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(objQuery);

                        foreach (var item in _deliveryMethodRateBillingList)
                        {
                            // A change in any key field closes the previous run. Rows with the
                            // same key that are not next to each other are charged as separate
                            // runs, each raised to its own minimum.
                            if (partNumber != item.PartNumber || billingMethod != item.BillingMethods || minCharge != item.MinCharge || taxCode != item.TaxCode)
                            {
                                // partNumber starts empty, so the first row never closes a run. A
                                // run whose part number is empty is never charged.
                                if (partNumber != string.Empty)
                                {
                                    if(billingMethod == (int)BillingMethodType.DeliveryPalletType && palletItems == 0)
                                    {
                                        deliveryCost = 0;
                                    }
                                    else 
                                    {
                                        // The run total is raised to its minimum charge. Example:
                                        // bands giving 25.00 with MinCharge 30.00 charge 30.00.
                                        deliveryCost = deliveryCost > minCharge ? deliveryCost : minCharge;
                                    }
                                    
                                    itemExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                                    var invExempt = new System.Collections.Generic.List<string>(await _commonAccessDB.GetTaxInvName(partNumber));
                                    foreach (var name in invExempt) itemExemptions.Add(name);
                                    NorreLio.Palladium.Common.Tax.clTaxLine itemTaxLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                                    itemTaxLine.InputTaxCode = taxCode;
                                    itemTaxLine.InputLineAmount = deliveryCost;
                                    // Reset so the next run starts accumulating from zero.
                                    deliveryCost = 0;
                                    delCostValue += itemTaxLine.ReturnSubTotal();
                                    delCostVAT += itemTaxLine.ReturnTotalTax();
                                }
                            }

                            // Remembers the current row's key so the next row can detect a run
                            // boundary.
                            partNumber = item.PartNumber;
                            billingMethod = item.BillingMethods;
                            minCharge = item.MinCharge;
                            taxCode = item.TaxCode;

                            // Each row adds to the run total when its measure falls in the band
                            // From..To. DeliveryCost rate type adds Amount flat; DeliveryCostRate
                            // adds Amount times the measure.
                            switch (item.BillingMethods)
                            {
                                // TotalPalette rows add their Amount without any band check.
                                case (int)BillingMethodType.TotalPalette:
                                    deliveryCost += item.Amount;
                                    break;
                                case (int)BillingMethodType.Weight:
                                    {
                                        // Weight bands exclude the upper bound. Weight 20 matches
                                        // 10..30 but not 5..20, unlike the other methods, which
                                        // include To.
                                        if (Weight >= item.From && Weight < item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                            {
                                                deliveryCost += item.Amount;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                            {
                                                // Example: Amount 2.00 per unit with Weight 12.5
                                                // adds 25.00.
                                                deliveryCost += item.Amount * Weight;
                                            }
                                        }
                                    }
                                    break;
                                case (int)BillingMethodType.Volumetric:
                                    {
                                        if (Volumetric >= item.From && Volumetric <= item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                            {
                                                deliveryCost += item.Amount;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                            {
                                                deliveryCost += item.Amount * Volumetric;
                                            }
                                        }
                                    }
                                    break;
                                case (int)BillingMethodType.HigherOfWeightOrVolume:
                                    {
                                        // Whichever of volumetric and actual weight is larger
                                        // picks the band; on a tie volumetric is used.
                                        if (Volumetric >= Weight)
                                        {
                                            if (Volumetric >= item.From && Volumetric <= item.To)
                                            {
                                                if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                                {
                                                    deliveryCost += item.Amount * Volumetric;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            if (Weight >= item.From && Weight <= item.To)
                                            {
                                                if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                                {
                                                    deliveryCost += item.Amount * Weight;
                                                }
                                            }
                                        }
                                    }
                                    break;
                                case (int)BillingMethodType.QtyOfOrders:
                                    {
                                        // Banded by the total units of rows whose parts appear in
                                        // the pallet data.
                                        if (totalOrdersUnits >= item.From && totalOrdersUnits <= item.To)
                                        {
                                            if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                            {
                                                deliveryCost += item.Amount;
                                            }
                                            else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                            {
                                                deliveryCost += item.Amount * totalOrdersUnits;
                                            }
                                        }
                                    }
                                    break;
                                case (int)BillingMethodType.DeliveryPalletType:
                                    {
                                        try
                                        {
                                            // Pallet bands only match when at least one pallet
                                            // item is present. A zero count also zeroes the whole
                                            // run when it is closed.
                                            if (palletItems != 0 && palletItems >= item.From && palletItems <= item.To)
                                            {
                                                if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCost)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == (int)DeliveryRateType.DeliveryCostRate)
                                                {
                                                    deliveryCost += item.Amount * palletItems;
                                                }
                                            }
                                        }
                                        catch (Exception)
                                        {
                                        }
                                    }
                                    break;
                            }
                        }

                        // Closes the last run, which the loop leaves open, with the same
                        // minimum-charge and pallet rules.
                        if (partNumber != string.Empty)
                        {
                            if (billingMethod == (int)BillingMethodType.DeliveryPalletType && palletItems == 0)
                            {
                                deliveryCost = 0;
                            }
                            else 
                            {
                                deliveryCost = deliveryCost > minCharge ? deliveryCost : minCharge;
                            }
                            
                            itemExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                            var invExempt = new System.Collections.Generic.List<string>(await _commonAccessDB.GetTaxInvName(partNumber));
                            foreach (var name in invExempt) itemExemptions.Add(name);
                            NorreLio.Palladium.Common.Tax.clTaxLine itemTaxLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                            itemTaxLine.InputTaxCode = taxCode;
                            itemTaxLine.InputLineAmount = deliveryCost;
                            delCostValue += itemTaxLine.ReturnSubTotal();
                            delCostVAT += itemTaxLine.ReturnTotalTax();
                        }
                    }
                    catch (Exception ex)
                    {
                        // On failure an error is shown and no totals are cleared. Runs closed
                        // before the failure stay added to the delivery fields.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
        }

        /// <summary>
        /// Fills SummaryOfWorshop with actual totals based on used quantities, formatted with the
        /// home currency symbol. When the row list is null or empty, nothing is written and earlier
        /// values remain.
        /// </summary>
        private void CalculateSummaryForUsedQty()
        {
            try
            {
                // Only the first three slots are filled: the per-type used amounts.
                decimal[] totalSummary = new decimal[5];

                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // Rows are picked by Type alone, deleted rows included. Type 1 feeds the
                    // inventory total, type 4 labour and type 11 buyout, as assigned below.
                    totalSummary[0] = ProcessDocDTEntities.Where(x => x.Type == 1).Sum(x => x.AmountForUsedQty);
                    totalSummary[1] = ProcessDocDTEntities.Where(x => x.Type == 4).Sum(x => x.AmountForUsedQty);
                    totalSummary[2] = ProcessDocDTEntities.Where(x => x.Type == 11).Sum(x => x.AmountForUsedQty);

                    // Example: a total of 1234.5 is formatted as the symbol, a space, then
                    // "1,234.50".
                    SummaryOfWorshop.ActualInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalSummary[0].ToString("#,##0.00");
                    SummaryOfWorshop.ActualLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalSummary[1].ToString("#,##0.00");
                    SummaryOfWorshop.ActualBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + totalSummary[2].ToString("#,##0.00");
                    SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (totalSummary[0] + totalSummary[1] + totalSummary[2]).ToString("#,##0.00");

                    // Cost covers every row regardless of type, while the sales figure covers only
                    // types 1, 4 and 11.
                    var costAmt = ProcessDocDTEntities.Sum(x => (x.Cost * x.UsedQty)); ;
                    decimal marginPercent = 0.0M;
                    decimal sumvalOfTotals = totalSummary[0] + totalSummary[1] + totalSummary[2];

                    // Margin is (sales − cost) / sales × 100, rounded to 2 places, and stays 0
                    // when sales are zero or negative to avoid dividing by zero. Example: sales
                    // 1000, cost 750 gives 25.00.
                    if (sumvalOfTotals > 0)
                        marginPercent = Math.Round((sumvalOfTotals - costAmt) / sumvalOfTotals * 100, 2);

                    SummaryOfWorshop.ActualCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + costAmt.ToString("#,##0.00");
                    // Shown as a number with two decimals followed by " %", with no currency
                    // symbol.
                    SummaryOfWorshop.ActualMarginTotal = marginPercent.ToString("#,##0.00") + " %";
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
