#region Using Directives

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.Mvvm;
using Palladium.CustomControls;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Newtonsoft.Json;
using System.Net.Http;
using Palladium.Common.Shared;


#endregion Using Directives

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Adds delivery charges as grid rows flagged IsCostDel, and does nothing unless the
        /// delivery method is visible and one is selected. The method is async void, so callers
        /// cannot await it or catch its exceptions; it awaits its data calls and then edits the
        /// grid rows in sequence.
        /// </summary>
        public async void DeliveryCostsAdd()
        {
            // Running state for the rate-band branch: the key of the group being summed (part, tax
            // code, billing method, minimum charge) and that group's accumulated cost. An empty
            // partNumber means no group has started yet.
            string partNumber = string.Empty;
            string taxCode = string.Empty;
            int billingMethod = 0;
            decimal minCharge = 0;
            decimal deliveryCost = 0;
            // Distance stays 0 unless the pallet section below completes, where it is set to 1;
            // billing method 6 compares this value against its bands.
            decimal distance = 0;
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // Row numbers are joined with commas and the trailing comma is then cut off, so
                // rows A1 and B2 give "A1,B2", the argument passed to GeInvData.
                String DocNumbers = string.Empty;
                foreach (Entities.SalesEntity sale in ProcessDocDTEntities)
                {
                    DocNumbers = DocNumbers + sale.Number + ",";
                }
                DocNumbers = DocNumbers.Substring(0, (DocNumbers.Length - 1));
                // The GeInvData result is read only for the pallet flags in the loop below.
                var invdata = await _salesDB.GeInvData(DocNumbers);
                List<Palladium.Entities.InvEntity> invDataList = new List<Entities.InvEntity>(invdata);
                /***** Pallet Charging Billing Type Start *****/
                decimal PalletItem = 0.00M;
                // PalletItem totals the quantities of rows whose part is a pallet, and
                // totalOrdersUnits totals every row. The column read depends on _transactionType:
                // Qty for quotations, JobQty for order processing, InvoicedQty for invoices; other
                // types add nothing. For example, a quotation with a pallet row of Qty 3 and
                // another row of Qty 2 gives PalletItem 3 and totalOrdersUnits 5.
                decimal totalOrdersUnits = 0;
                try
                {
                    var isPalletItem = false;
                    // GetPallet supplies the fallback pallet flags for parts missing from the
                    // GeInvData result. Errors anywhere in this section are swallowed, leaving
                    // whatever totals had been reached.
                    var getpallet = await _salesDB.GetPallet();
                    List<Entities.InvEntity> totalPallet = new List<Entities.InvEntity>(getpallet);
                    foreach (Entities.SalesEntity item in ProcessDocDTEntities)
                    {
                        try
                        {
                            // A row's pallet flag comes from the GeInvData result when that result
                            // holds the part, otherwise from the GetPallet list; FirstOrDefault
                            // gives false when neither list has a match.
                            if (invDataList.Any(x => x.PartNumber == item.Number))
                            {
                                isPalletItem = invDataList.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                            }
                            else
                            {
                                try
                                {
                                    isPalletItem = totalPallet.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                                }
                                catch { }
                            }

                            if (isPalletItem)
                            {
                                try
                                {
                                    switch (_transactionType)
                                    {
                                        case WSTransactionType.Quotation:
                                            {
                                                PalletItem = PalletItem + item.Qty;
                                                break;
                                            }
                                        case WSTransactionType.OrderProcessing:
                                            {
                                                PalletItem = PalletItem + item.JobQty;
                                                break;
                                            }
                                        case WSTransactionType.Invoice:
                                            {
                                                PalletItem = PalletItem + item.InvoicedQty;
                                                break;
                                            }
                                        default:
                                            {
                                                break;
                                            }
                                    }
                                }
                                catch
                                {
                                }
                            }
                        }
                        catch
                        { }

                        // Counted for every row regardless of the pallet flag; billing method 5
                        // prices against this total.
                        try
                        {
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    {
                                        totalOrdersUnits = totalOrdersUnits + item.Qty;
                                        break;
                                    }
                                case WSTransactionType.OrderProcessing:
                                    {
                                        totalOrdersUnits = totalOrdersUnits + item.JobQty;
                                        break;
                                    }
                                case WSTransactionType.Invoice:
                                    {
                                        totalOrdersUnits = totalOrdersUnits + item.InvoicedQty;
                                        break;
                                    }
                                default:
                                    {
                                        break;
                                    }
                            }
                        }
                        catch
                        { }
                    }
                    distance = 1;
                }
                catch
                { }

                /***** Pallet Charging Billing Type End *****/
                _isDiscountLine = true;
                // With a prepared cost list, each included entry becomes one line priced at its
                // own DeliveryCost, and the rate bands are not fetched.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    int X = 0;

                    foreach (var item in _deliveryCostList)
                    {
                        if (item.IsInclude)
                        {
                            // Billing method 7 is the pallet charge, so it is left out when no
                            // pallet units were counted.
                            if (item.BillingMethod == 7 && PalletItem == 0)
                                continue;

                            // Each line is written into the last grid row.
                            // ValidateGridAddNewIfNeeded makes sure that row exists, the old row
                            // object is hidden and replaced with a fresh SalesEntity, and the new
                            // one becomes the selection before its fields are set.
                            ValidateGridAddNewIfNeeded(false, false, false);
                            X = ProcessDocDTEntities.Count - 1;
                            ProcessDocDTEntities[X].IsVisible = false;
                            ProcessDocDTEntities[X] = new Entities.SalesEntity();
                            SelectedProcessDocDTEntity = ProcessDocDTEntities[X];
                            ProcessDocDTEntities.ElementAt(X).Number = item.PartNumber;
                            // The charge is one unit in the quantity column of the current
                            // transaction type. For any other type no quantity is set and no
                            // quantity edit runs below.
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    {
                                        ProcessDocDTEntities.ElementAt(X).Qty = 1;
                                        break;
                                    }
                                case WSTransactionType.OrderProcessing:
                                    {
                                        ProcessDocDTEntities.ElementAt(X).JobQty = 1;
                                        break;
                                    }
                                case WSTransactionType.Invoice:
                                    {
                                        ProcessDocDTEntities.ElementAt(X).InvoicedQty = 1;
                                        break;
                                    }
                            }
                            ValidateGridAddNewIfNeeded(false, false, false);
                            // GridAfterEdit on Number handles the part number for row X first. The
                            // price, tax code, IsCostDel flag and billing method are written
                            // afterwards, and the quantity edit is then processed with those
                            // values already in place.
                            GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), X, false, false, false, false, false, false, false, false);
                            ProcessDocDTEntities.ElementAt(X).Price = item.DeliveryCost;
                            ProcessDocDTEntities.ElementAt(X).TaxCode = item.TaxCode;
                            ProcessDocDTEntities.ElementAt(X).IsCostDel = true;
                            ProcessDocDTEntities.ElementAt(X).BillingMethod = item.BillingMethod;

                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    {
                                        GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), X, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                                case WSTransactionType.OrderProcessing:
                                    {
                                        GridAfterEdit("JobQty", X, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                                case WSTransactionType.Invoice:
                                    {
                                        GridAfterEdit("InvoicedQty", X, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                            }

                            // Rows left with an empty Number are dropped from the collection
                            // before row X is hidden and the view is told, through
                            // EventHideSalesGridRow, to hide it.
                            for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                            {
                                var entities = ProcessDocDTEntities.ElementAt(i);
                                if (string.IsNullOrEmpty(entities.Number))
                                {
                                    ProcessDocDTEntities.Remove(entities);
                                }
                            }
                            ProcessDocDTEntities[X].IsVisible = false;
                            if (EventHideSalesGridRow != null)
                                EventHideSalesGridRow();
                        }
                    }
                }
                else
                {
                    // Rate-band branch: the bands for the selected method are fetched, priced and
                    // grouped into lines.
                    try
                    {
                        var dtlist = await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod);
                        _deliveryMethodRateBillingList = new List<Palladium.Entities.DisplayDeliveryMethodRateServicesAndBillingEntity>(dtlist);

                        foreach (Entities.DisplayDeliveryMethodRateServicesAndBillingEntity item in _deliveryMethodRateBillingList)
                        {
                            try
                            {
                                // Consecutive bands sharing part, billing method, minimum charge
                                // and tax code are summed into one line. When the key changes, the
                                // finished group is written out and the sum restarts; a key that
                                // reappears after a different one starts a new line.
                                if (partNumber != item.PartNumber || billingMethod != item.BillingMethods || minCharge != item.MinCharge || taxCode != item.TaxCode)
                                {
                                    // The empty-part check stops a line from being written on the
                                    // first band, and pallet groups are skipped when there are no
                                    // pallet units.
                                    if (partNumber != string.Empty && !(billingMethod == 7 && PalletItem == 0))
                                    {
                                        ValidateGridAddNewIfNeeded(false, false, false);
                                        int x = ProcessDocDTEntities.Count - 1;
                                        ProcessDocDTEntities[x].IsVisible = false;
                                        ProcessDocDTEntities[x] = new Entities.SalesEntity();
                                        SelectedProcessDocDTEntity = ProcessDocDTEntities[x];
                                        ProcessDocDTEntities.ElementAt(x).Number = partNumber;
                                        switch (_transactionType)
                                        {
                                            case WSTransactionType.Quotation:
                                                {
                                                    ProcessDocDTEntities.ElementAt(x).Qty = 1;
                                                    break;
                                                }
                                            case WSTransactionType.OrderProcessing:
                                                {
                                                    ProcessDocDTEntities.ElementAt(x).JobQty = 1;
                                                    break;
                                                }
                                            case WSTransactionType.Invoice:
                                                {
                                                    ProcessDocDTEntities.ElementAt(x).InvoicedQty = 1;
                                                    break;
                                                }
                                        }
                                        ValidateGridAddNewIfNeeded(false, false, false);
                                        GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), x, false, false, false, false, false, false, false, false);
                                        // The line is charged the larger of the summed cost and
                                        // the group's minimum; a cost of 6 with a minimum of 8
                                        // gives 8.
                                        ProcessDocDTEntities.ElementAt(x).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                        ProcessDocDTEntities.ElementAt(x).TaxCode = taxCode;
                                        ProcessDocDTEntities.ElementAt(x).IsCostDel = true;
                                        ProcessDocDTEntities.ElementAt(x).BillingMethod = billingMethod;
                                        switch (_transactionType)
                                        {
                                            case WSTransactionType.Quotation:
                                                {
                                                    GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), x, false, false, false, false, false, false, false, false);
                                                    break;
                                                }
                                            case WSTransactionType.OrderProcessing:
                                                {
                                                    GridAfterEdit("JobQty", x, false, false, false, false, false, false, false, false);
                                                    break;
                                                }
                                            case WSTransactionType.Invoice:
                                                {
                                                    GridAfterEdit("InvoicedQty", x, false, false, false, false, false, false, false, false);
                                                    break;
                                                }
                                        }
                                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                                        {
                                            var entities = ProcessDocDTEntities.ElementAt(i);
                                            if (string.IsNullOrEmpty(entities.Number))
                                            {
                                                ProcessDocDTEntities.Remove(entities);
                                            }
                                        }
                                        ProcessDocDTEntities[x].IsVisible = false;
                                        if (EventHideSalesGridRow != null)
                                            EventHideSalesGridRow();
                                    }
                                    // The running cost is reset on every key change, including the
                                    // first band, where it is already 0.
                                    deliveryCost = 0;
                                }
                                // The current band's values become the key of the group being
                                // built.
                                partNumber = item.PartNumber;
                                taxCode = item.TaxCode;
                                minCharge = item.MinCharge;
                                billingMethod = item.BillingMethods;
                                // Each band adds to the group's cost. Rate type 2 adds Amount as a
                                // flat fee, rate type 3 multiplies it by the measured quantity,
                                // and any other rate type adds nothing. Method 1 adds Amount with
                                // no band test.
                                switch (item.BillingMethods)
                                {
                                    case 1:
                                        {
                                            deliveryCost += item.Amount;
                                            break;
                                        }
                                    case 2:
                                        {
                                            // Weight bands include From but exclude To. With
                                            // Weight 12, a band from 10 to 20 with rate type 3 and
                                            // Amount 0.5 adds 6, while a band from 0 to 10 adds
                                            // nothing.
                                            if (Weight >= item.From && Weight < item.To)
                                            {
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost += item.Amount * Weight;
                                                }
                                            }
                                            break;
                                        }
                                    case 3:
                                        {
                                            // Volumetric bands include both ends, unlike the
                                            // weight bands above.
                                            if (Volumetric >= item.From && Volumetric <= item.To)
                                            {
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost += item.Amount * Volumetric;
                                                }
                                            }
                                            break;
                                        }
                                    case 4:
                                        {
                                            // Method 4 charges on whichever of Volumetric and
                                            // Weight is larger, and a tie goes to Volumetric. The
                                            // volumetric test excludes To, while the weight test
                                            // includes it.
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= item.From && Volumetric < item.To)
                                                {
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost += item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost += item.Amount * Volumetric;
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= item.From && Weight <= item.To)
                                                {
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost += item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost += item.Amount * Weight;
                                                    }
                                                }
                                            }
                                            break;
                                        }
                                    case 5:
                                        {
                                            // Method 5 prices the total unit count gathered
                                            // earlier, with both band ends included.
                                            if (totalOrdersUnits >= item.From && totalOrdersUnits <= item.To)
                                            {
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost += item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost += item.Amount * totalOrdersUnits;
                                                }
                                            }
                                            break;
                                        }
                                    case 6:
                                        {
                                            try
                                            {
                                                // Method 6 compares distance, which is 1 or 0 as set
                                                // in the pallet section.
                                                if (distance >= item.From && distance <= item.To)
                                                {
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost += item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost += item.Amount * distance;
                                                    }
                                                }
                                            }
                                            catch (Exception ex1)
                                            { }
                                            break;
                                        }
                                    case 7:
                                        {
                                            try
                                            {
                                                /***** Pallet Charging Billing Type Start *****/
                                                if (PalletItem != 0)
                                                {
                                                    // Method 7 prices the pallet unit total. With no
                                                    // pallet units it adds nothing, and the group is
                                                    // also skipped when it is written out.
                                                    if (PalletItem >= item.From && PalletItem <= item.To)
                                                    {
                                                        if (item.DeliveryRateType == 2)
                                                        {
                                                            deliveryCost += item.Amount;
                                                        }
                                                        else if (item.DeliveryRateType == 3)
                                                        {
                                                            deliveryCost += item.Amount * PalletItem;
                                                        }
                                                    }
                                                }
                                                /***** Pallet Charging Billing Type End *****/
                                            }
                                            catch (Exception ex1)
                                            { }
                                            break;
                                        }
                                }
                            }
                            catch (Exception ex)
                            {
                                // A failure while handling a band is rethrown, so the outer
                                // handler shows it and the remaining bands and lines are not
                                // processed.
                                throw;
                            }
                        }
                        // The last group has no following key change, so it is written out here
                        // after the loop, under the same conditions.
                        if (partNumber != string.Empty && !(billingMethod == 7 && PalletItem == 0))
                        {
                            ValidateGridAddNewIfNeeded(false, false, false);
                            int x = ProcessDocDTEntities.Count - 1;
                            ProcessDocDTEntities[x].IsVisible = false;
                            ProcessDocDTEntities[x] = new Entities.SalesEntity();
                            SelectedProcessDocDTEntity = ProcessDocDTEntities[x];
                            ProcessDocDTEntities.ElementAt(x).Number = partNumber;
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    {
                                        ProcessDocDTEntities.ElementAt(x).Qty = 1;
                                        break;
                                    }
                                case WSTransactionType.OrderProcessing:
                                    {
                                        ProcessDocDTEntities.ElementAt(x).JobQty = 1;
                                        break;
                                    }
                                case WSTransactionType.Invoice:
                                    {
                                        ProcessDocDTEntities.ElementAt(x).InvoicedQty = 1;
                                        break;
                                    }
                            }
                            ValidateGridAddNewIfNeeded(false, false, false);
                            GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), x, false, false, false, false, false, false, false, false);
                            // Same larger-of-cost-and-minimum rule as for the earlier groups.
                            ProcessDocDTEntities.ElementAt(x).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                            ProcessDocDTEntities.ElementAt(x).TaxCode = taxCode;
                            ProcessDocDTEntities.ElementAt(x).IsCostDel = true;
                            ProcessDocDTEntities.ElementAt(x).BillingMethod = billingMethod;
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    {
                                        GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), x, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                                case WSTransactionType.OrderProcessing:
                                    {
                                        GridAfterEdit("JobQty", x, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                                case WSTransactionType.Invoice:
                                    {
                                        GridAfterEdit("InvoicedQty", x, false, false, false, false, false, false, false, false);
                                        break;
                                    }
                            }
                            for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                            {
                                var entities = ProcessDocDTEntities.ElementAt(i);
                                if (string.IsNullOrEmpty(entities.Number))
                                {
                                    ProcessDocDTEntities.Remove(entities);
                                }
                            }
                            ProcessDocDTEntities[x].IsVisible = false;
                            if (EventHideSalesGridRow != null)
                                EventHideSalesGridRow();
                        }
                    }
                    catch (Exception ex)
                    {
                        // Errors from fetching or pricing the bands are shown without rethrowing,
                        // and lines already added stay in the grid.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
                // _isDiscountLine was raised before either branch ran and is cleared here, so it
                // covers every row added in this call.
                _isDiscountLine = false;
            }
        }

        /// <summary>
        /// Opens the inventory enquiries form for the selected row's part and the current customer.
        /// The form's class is found by name through CommonFunction.GetPalladiumWinForm and created
        /// with its parameterless constructor, and its OpenInventoryEnquiriesForm method is invoked
        /// by reflection. If the type or the method is not found, nothing opens.
        /// </summary>
        private void ItemEnquiriesClick()
        {
            try
            {
                string partNo = string.Empty;
                if (SelectedProcessDocDTEntity != null)
                {
                    partNo = SelectedProcessDocDTEntity.Number;
                }

                // No selected row, or an empty part number, leaves nothing to look up.
                if (partNo.Length == 0)
                {
                    return;
                }

                Type typewinof = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (typewinof != null)
                {
                    object OptionsObj = Activator.CreateInstance(typewinof);
                    MethodInfo inventoryEnquiriesFormMethod = typewinof.GetMethod("OpenInventoryEnquiriesForm");
                    if (inventoryEnquiriesFormMethod != null)
                    {
                        inventoryEnquiriesFormMethod.Invoke(OptionsObj, new object[] { partNo, CustomerName });
                    }
                }
            }
            catch (Exception ex)
            {
                // Reflection and form errors, including exceptions thrown inside the invoked
                // method, are shown in the error dialog.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Returns false when saving should stop because an invoice lacks a VAT number. The check
        /// applies only to invoices with ARRequestVAT set and a total at least ARMinValueForVAT
        /// away from zero on either side. With a minimum of 1000, totals of 1500 and -1500 are
        /// checked, while 500 and -500 are not.
        /// </summary>
        private bool CheckVATNumberBlank()
        {
            if (_transactionType == WSTransactionType.Invoice && this._defaultOptions.ARRequestVAT &&
                Total >= this._defaultOptions.ARMinValueForVAT && string.IsNullOrEmpty(VATNoText))
            {
                // With ESD enabled and Zambia as the ESD country, a blank VAT number is a hard
                // stop with no option to continue.
                if (_defaultOptions.IsESDEnabled)
                {
                    if (this._defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        MessageBox.Show(ExceptionMessage.VATBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                }

                // Elsewhere the user may accept the blank number; answering No clears _recordTag
                // and returns false.
                if (MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            else if (_transactionType == WSTransactionType.Invoice && Total < 0M && this._defaultOptions.ARRequestVAT && 
                Total <= (_defaultOptions.ARMinValueForVAT * -1) && string.IsNullOrEmpty(VATNoText))
            {
                // The negative-total branch repeats the same Zambia block and confirmation for
                // credit totals.
                if (_defaultOptions.IsESDEnabled)
                {
                    if (this._defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        MessageBox.Show(ExceptionMessage.VATBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                }

                if (MessageBox.Show(SystemVariables.VATNumberLeftBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            // Reached when no check applied or the user accepted the blank VAT number.
            return true;
        }

        /// <summary>
        /// Raises EventCloseForm so the view can close; with no subscriber, nothing happens.
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm();
        }

        /// <summary>
        /// Re-prices rows against the document date and the customer's price list, and leaves
        /// posted documents unchanged. Only rows with DocLineNumber 0 and a part number are
        /// touched, and only when the customer setting has a price list. Each price is fetched in
        /// turn through GetPricebyDocDate and then passed through GridAfterEdit on the Price field,
        /// so the grid's price handling runs for that row.
        /// </summary>
        private async void updatePriceInGrid()
        {
            try
            {
                if (IsPosted)
                    return;

                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0 && RetrieveCustomerSetting != null)
                {
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (ProcessDocDTEntities[i].DocLineNumber == 0 && !string.IsNullOrEmpty(ProcessDocDTEntities[i].Number) && !string.IsNullOrEmpty(RetrieveCustomerSetting.Pricelist))
                        {
                            // DocumentDate is passed as text through Convert.ToString.
                            decimal price = await GetPricebyDocDate(ProcessDocDTEntities[i].Number, Convert.ToString(DocumentDate), RetrieveCustomerSetting.Pricelist);
                            ProcessDocDTEntities[i].Price = price;
                            GridAfterEdit(Palladium.Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), i, false, false, false, false, false, false, false, false);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Creates a fresh quotation view model and hands it to EventViewQuotation subscribers; it
        /// is discarded when there are none.
        /// </summary>
        private void ViewQuotation()
        {
            CreateQuotationViewModel entity = new CreateQuotationViewModel(WSTransactionType.Quotation, false); ;
            if (EventViewQuotation != null)
                EventViewQuotation(entity);
        }

        /// <summary>
        /// Rebuilds ShipDescription from the address of the chosen delivery location. Index 0 of
        /// DeliveryLocationList is the default entry added by RetrieveCustomerLocation, so choosing
        /// it uses the customer account address; any other entry is looked up by customer and
        /// location name.
        /// </summary>
        private async void DeliveryLocationSelectedChanged()
        {
            string temp = string.Empty;

            if (DeliveryLocationSelected == null)
                return;

            try
            {
                if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))
                {
                    Entities.CustomerEntity CusInfo = await _commonAccessDB.GetCustomerAccountInfo(CustomerName);

                    // Blank parts are skipped. Name and streets each end with a line break, city
                    // and province share a line separated by two spaces, and postal code and
                    // country each start a new line. Name, street, city, province and postal code
                    // therefore give four lines.
                    if (!string.IsNullOrEmpty(CusInfo.Description))
                        temp = CusInfo.Description + Environment.NewLine;

                    if (!string.IsNullOrEmpty(CusInfo.Street1))
                        temp = temp + CusInfo.Street1 + Environment.NewLine;

                    if (!string.IsNullOrEmpty(CusInfo.Street2))
                        temp = temp + CusInfo.Street2 + Environment.NewLine;

                    if (!string.IsNullOrEmpty(CusInfo.City))
                        temp = temp + CusInfo.City + "  ";

                    if (!string.IsNullOrEmpty(CusInfo.Province))
                        temp = temp + CusInfo.Province + "  ";

                    if (!string.IsNullOrEmpty(CusInfo.Postal))
                        temp = temp + Environment.NewLine + CusInfo.Postal;

                    if (!string.IsNullOrEmpty(CusInfo.Country))
                        temp = temp + Environment.NewLine + CusInfo.Country;
                }
                else
                {
                    // Named locations use the same layout, with the location name as the first
                    // line.
                    Entities.CustomerLocEntity LocationInfo = await _salesDB.GetCustomerDeliveryLocation(CustomerName, DeliveryLocationSelected.LocationName);

                    if (!string.IsNullOrEmpty(LocationInfo.LocationName))
                        temp = temp + LocationInfo.LocationName + Environment.NewLine;

                    if (!string.IsNullOrEmpty(LocationInfo.Street1))
                        temp = temp + LocationInfo.Street1 + Environment.NewLine;

                    if (!string.IsNullOrEmpty(LocationInfo.Street2))
                        temp = temp + LocationInfo.Street2 + Environment.NewLine;

                    if (!string.IsNullOrEmpty(LocationInfo.City))
                        temp = temp + LocationInfo.City + "  ";

                    if (!string.IsNullOrEmpty(LocationInfo.Province))
                        temp = temp + LocationInfo.Province + "  ";

                    if (!string.IsNullOrEmpty(LocationInfo.Postal))
                        temp = temp + Environment.NewLine + LocationInfo.Postal;

                    if (!string.IsNullOrEmpty(LocationInfo.Country))
                        temp = temp + Environment.NewLine + LocationInfo.Country;
                }

                // ShipDescription is overwritten only when no serviceable item is selected.
                if (SelectedServiceableItemName == null)
                    ShipDescription = temp;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rebuilds DeliveryLocationList for CustomerName with a " &lt;&lt; Default &gt;&gt; "
        /// entry at index 0, which DeliveryLocationSelectedChanged treats as the account address.
        /// </summary>
        public async void RetrieveCustomerLocation()
        {
            //Get all the location of the particular customer
            DeliveryLocationList = new ObservableCollection<Entities.CustomerLocEntity>();
            DeliveryLocationList.Add(new Palladium.Entities.CustomerLocEntity() { LocationName = " << Default >> " });

            if (CustomerName != null && CustomerName != string.Empty)
            {
                ObservableCollection<Entities.CustomerLocEntity> LocationList = new ObservableCollection<Entities.CustomerLocEntity>(await _commonAccessDB.GetLocationName(CustomerName));

                // The default entry is selected before the customer's own locations are appended
                // after it, in the order returned.
                DeliveryLocationSelected = DeliveryLocationList[0];

                if (LocationList != null && LocationList.Count > 0)
                {
                    foreach (Entities.CustomerLocEntity item in LocationList)
                    {
                        DeliveryLocationList.Add(item);
                    }
                }
                // For an unposted document, the address box becomes read-only and the location
                // picker is enabled, so the address comes from the chosen location. Posted
                // documents keep their current settings.
                if (!IsPosted)
                {
                    IsShipDescriptionReadOnly = true;
                    IsDeliveryLocationEnabled = true;
                }
            }
            else
            {
                // Without a customer, the address is cleared and left editable for manual entry,
                // and the picker is disabled.
                ShipDescription = "";
                IsShipDescriptionReadOnly = false;
                IsDeliveryLocationEnabled = false;
            }
        }
    }
}
