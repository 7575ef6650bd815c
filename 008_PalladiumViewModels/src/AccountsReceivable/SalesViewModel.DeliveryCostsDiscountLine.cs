/*
 * Adds generated lines to the sales grid and opens helper forms through the view model's events.
 * DeliveryCostsAdd adds delivery charge lines, either from the prepared DeliveryCostList or by
 * pricing the selected delivery method's rate rows against the order's weight, volumetric value,
 * units, pallets and distance. SaveDiscountLine adds one discount line priced from Discount and
 * DiscountVAT. Both write into the shared SalesEntities collection with the same sequence:
 * ValidateGridAddNewIfNeeded, replace the last row, set Number, run the Number edit handler, set
 * values, run the Qty handler, remove rows without a part number, then hide the row and raise
 * EventHideSalesGridRow. Each sets _isDiscountLine to true while it inserts rows and sets it back
 * to false afterwards. The remaining methods raise Open events with the data their forms need, and
 * RecordEnabled sets screen flags from IsRecordEnabled.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Enums.Messaging;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Report;
using Palladium.ViewModels.HelperClasses;
using GalaSoft.MvvmLight;
using System.Windows.Forms;
using Palladium.Common;
using System.Windows;
using Palladium.ViewModels.Inventory;
using GrapeCity.ActiveReports.Export.Excel;
using Newtonsoft.Json;
using System.Windows.Controls;
using System.ComponentModel.Design;
using DevExpress.Pdf.Native;
using Palladium.Reports;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.AccountsReceivable;
using Newtonsoft.Json.Linq;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region  Delivery Cost Methods

        /// <summary>
        /// Add/Edit Delivery cost
        /// </summary>
        public async void DeliveryCostsAdd()
        {
            // These five values describe the rate run currently being built in the rate-table
            // branch. They live outside the loop so the final flush after the loop can still write
            // the last run.
            string partNumber=string.Empty;
            string taxCode=string.Empty;
            int billingMethod = 0;
            decimal minCharge = 0;
            decimal deliveryCost = 0;
            decimal distance = 0;
            // Nothing is added, and _isDiscountLine is left as it was, unless the delivery method
            // is visible and a method is selected.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // palletItem sums the quantities of pallet parts and totalOrdersUnits sums every
                // other quantity. These totals feed the PerPallet and PerOrderUnit rates.
                string orderNumbers = string.Empty;
                decimal palletItem= 0;
                decimal totalOrdersUnits = 0;
                // Builds a comma-separated list of the grid's part numbers for GeInvData. For
                // example, rows "P1" and "P2" give "P1,P2," and the Substring below trims the
                // trailing comma to "P1,P2".
                foreach (var item in SalesEntities)
                {
                    orderNumbers += item.Number + ",";
                }
                orderNumbers = orderNumbers.Substring(0, orderNumbers.Length - 1);
                var _InvData = await (_salesDB.GeInvData(orderNumbers));
                List<InvEntity> invDataList = new List<InvEntity>(_InvData);
                try
                {
                    var isPalletItem = false;
                    // GetPallet gives a broader inventory list. It is used only for parts that the
                    // order-specific data from GeInvData does not contain.
                    var allInvDataList = new List<InvEntity>(await _salesDB.GetPallet());
                    foreach (SalesEntity item in SalesEntities)
                    {
                        try
                        {
                            
                            // Lookup order: the order-specific data comes first, then the full
                            // pallet list. FirstOrDefault yields false when no row matches, so an
                            // unknown part counts as an ordinary unit.
                            if (invDataList.Any(x => x.PartNumber == item.Number))
                            {
                                isPalletItem = invDataList.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                            }
                            else
                            {
                                try
                                {
                                    isPalletItem = allInvDataList.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                                }
                                catch
                                {
                                }
                            }
                            // A pallet row adds its Qty to palletItem only, and continue skips the
                            // unit total, so each row is counted once. For example, a pallet row
                            // with Qty 3 and a plain row with Qty 5 give palletItem 3 and
                            // totalOrdersUnits 5.
                            if (isPalletItem)
                            {
                                try
                                {
                                    palletItem += item.Qty;
                                    continue;
                                }
                                catch
                                {
                                    continue;
                                }
                            }
                        }
                        catch
                        {
                        }
                        try
                        {
                            totalOrdersUnits += item.Qty;
                        }
                        catch
                        {
                        }
                    }
                    // The distance is looked up from the customer name and the selected delivery
                    // location. Any exception in this block is swallowed, so the counts keep
                    // whatever they reached and distance stays 0. In that case PerDistance rates
                    // can match only a range that starts at 0.
                    distance = await (_salesDB.GetDistance(CustName, DeliveryLocationSelected.LocationName));
                }
                catch
                {
                }
                // Stays true through every row insertion below and is cleared only after both
                // branches finish.
                _isDiscountLine = true;
                // A non-empty DeliveryCostList is used as it stands, with one line per included
                // entry. Only when it is empty is the cost computed from the delivery method's
                // rate table.
                if (DeliveryCostList != null && DeliveryCostList.Count > 0)
                {
                    var rowCount = 0;
                    foreach (DeliveryCostsEntity dcitem in DeliveryCostList)
                    {
                        if (dcitem.IsInclude)
                        {
                            // A per-pallet charge is skipped when the order has no pallet
                            // quantity. Enum.Parse on the numeric string also accepts values that
                            // name no defined member.
                            if (EnumDeliveryBillingMethod.PerPallet == (EnumDeliveryBillingMethod)Enum.Parse(typeof(EnumDeliveryBillingMethod), dcitem.BillingMethod.ToString()) && palletItem == 0)
                            {
                                continue;
                            }
                            // The validate call leaves a spare row at the end. That last row is
                            // replaced by a fresh entity and selected, so the edit handlers below
                            // act on it.
                            ValidateGridAddNewIfNeeded(false, false, false, true);
                            rowCount = SalesEntities.Count - 1;
                            SalesEntities[rowCount].IsVisible = false;
                            SalesEntities[rowCount] = new SalesEntity();
                            SelectedSalesItem = SalesEntities[rowCount];
                            SalesEntities.ElementAt(rowCount).Number = dcitem.PartNumber;
                            SalesEntities.ElementAt(rowCount).Qty = 1;
                            ValidateGridAddNewIfNeeded(false, false, false, true);
                            // The Number handler runs before Price, TaxCode, IsCostDel and
                            // BillingMethod are assigned, so the values set here are the ones on
                            // the row when the Qty handler runs.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), rowCount, false, false, false, false, false, false, false, false);
                            SalesEntities.ElementAt(rowCount).Price = dcitem.DeliveryCost;
                            SalesEntities.ElementAt(rowCount).TaxCode = dcitem.TaxCode;
                            SalesEntities.ElementAt(rowCount).IsCostDel = true;
                            SalesEntities.ElementAt(rowCount).BillingMethod = dcitem.BillingMethod;
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount, false, false, false, false, false, false, false, false);
                            // Drops every row with an empty part number, such as the spare row
                            // created by ValidateGridAddNewIfNeeded, so only filled lines remain.
                            for (int items = 0; items < SalesEntities.Count; items++)
                            {
                                var deleteSalesEntity = SalesEntities.ElementAt(items);
                                if (string.IsNullOrEmpty(deleteSalesEntity.Number))
                                {
                                    SalesEntities.Remove(deleteSalesEntity);
                                }
                            }
                            // The delivery line is marked invisible and the view is told through
                            // EventHideSalesGridRow to hide it.
                            SalesEntities[rowCount].IsVisible = false;
                            if (this.EventHideSalesGridRow != null)
                            {
                                this.EventHideSalesGridRow.Invoke();
                            }
                        }
                        
                    }
                }
                else
                {
                    try
                    {
                        int rowCount = 0;
                        // Rate rows for the selected method are grouped into runs of consecutive
                        // rows that share part number, billing method, minimum charge and tax
                        // code, and each run produces one sales line. Only adjacent rows are
                        // compared, so the same key split by another key yields two lines.
                        _deliveryMethodRateBillingList = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await (_salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod)));
                        foreach (var item in _deliveryMethodRateBillingList)
                        {
                            try
                            {
                                // A key change closes the previous run. On the first row
                                // partNumber is still empty, so nothing is written and only the
                                // cost is reset.
                                if (partNumber != item.PartNumber || billingMethod != item.BillingMethods || minCharge != item.MinCharge || taxCode != item.TaxCode)
                                {
                                    if (partNumber != string.Empty)
                                    {
                                        // A per-pallet run is written only when the order has
                                        // pallet quantity. Runs of any other billing method are
                                        // always written.
                                        if (EnumDeliveryBillingMethod.PerPallet != (EnumDeliveryBillingMethod)Enum.Parse(typeof(EnumDeliveryBillingMethod), billingMethod.ToString()) || palletItem != 0)
                                        {
                                            ValidateGridAddNewIfNeeded(false, false, false, true);
                                            rowCount = SalesEntities.Count - 1;
                                            SalesEntities[rowCount].IsVisible = false;
                                            SalesEntities[rowCount] = new SalesEntity();
                                            SelectedSalesItem = SalesEntities[rowCount];
                                            SalesEntities.ElementAt(rowCount).Number = partNumber;
                                            SalesEntities.ElementAt(rowCount).Qty = 1;
                                            ValidateGridAddNewIfNeeded(false, false, false, true);
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), rowCount, false, false, false, false, false, false, false, false);
                                            // The line is charged the larger of the summed cost
                                            // and the minimum charge. For example, a summed cost
                                            // of 9.60 with MinCharge 15 gives a Price of 15, and a
                                            // summed cost of 22 gives 22.
                                            SalesEntities.ElementAt(rowCount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                            SalesEntities.ElementAt(rowCount).TaxCode = taxCode;
                                            SalesEntities.ElementAt(rowCount).IsCostDel = true;
                                            SalesEntities.ElementAt(rowCount).BillingMethod = billingMethod;
                                            // Bin items are loaded for the new row's part number,
                                            // location and RowId under this document before the
                                            // Qty handler runs.
                                            GetAllBinItems(SalesEntities.ElementAt(rowCount).Number, SalesEntities.ElementAt(rowCount).Location, SalesEntities.ElementAt(rowCount).RowId, DocNumber);
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount, false, false, false, false, false, false, false, false);
                                            for (int items = 0; items < SalesEntities.Count; items++)
                                            {
                                                var deleteSalesEntity = SalesEntities.ElementAt(items);
                                                if (string.IsNullOrEmpty(deleteSalesEntity.Number))
                                                {
                                                    SalesEntities.Remove(deleteSalesEntity);
                                                }
                                            }
                                            SalesEntities[rowCount].IsVisible = false;
                                            if (this.EventHideSalesGridRow != null)
                                            {
                                                this.EventHideSalesGridRow.Invoke();
                                            }
                                        }
                                    }
                                    // The cost is reset only on a key change, so matching rows
                                    // within one run add up. For example, a fixed 5 and a fixed 3
                                    // in the same run give 8.
                                    deliveryCost = 0;
                                }
                                partNumber = item.PartNumber;
                                taxCode = item.TaxCode;
                                minCharge = item.MinCharge;
                                billingMethod = item.BillingMethods;
                                // Each case adds to the run only when its measure lies in the
                                // row's From/To range. A Fixed rate type adds Amount, and a Weight
                                // rate type adds Amount times the measure. A billing method value
                                // that names no case adds nothing.
                                switch ((EnumDeliveryBillingMethod)Enum.Parse(typeof(EnumDeliveryBillingMethod), item.BillingMethods.ToString()))
                                {
                                    case EnumDeliveryBillingMethod.PerOrder:
                                        deliveryCost = deliveryCost + item.Amount;
                                        break;
                                    case EnumDeliveryBillingMethod.PerPhysicalWeight:
                                        // Physical weight uses the range From <= weight < To, so a
                                        // weight equal to one band's To falls into the next band.
                                        // With bands 0–10 and 10–50, weight 10 matches only the
                                        // second band.
                                        if (this.Weight >= item.From && this.Weight < item.To)
                                        {
                                            if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + item.Amount;
                                            }
                                            else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + (item.Amount * this.Weight);
                                            }
                                        }
                                        break;
                                    case EnumDeliveryBillingMethod.PerVolumetricWeight:
                                        // Volumetric weight is inclusive at both ends, so a value
                                        // on a shared boundary, such as 10 with bands 0–10 and
                                        // 10–50, matches both rows, and both amounts are added
                                        // when they are in the same run.
                                        if (this.Volumetric >= item.From && this.Volumetric <= item.To)
                                        {
                                            if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + item.Amount;
                                            }
                                            else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + (item.Amount * this.Volumetric);
                                            }
                                        }
                                        break;
                                    case EnumDeliveryBillingMethod.PerWhicheverHigher:
                                        // Volumetric is used when it is at least the physical
                                        // weight, so ties go to volumetric, and its range excludes
                                        // To. Otherwise the physical weight is used with an
                                        // inclusive range. For example, weight 8 and volumetric 12
                                        // are priced on 12.
                                        if (this.Volumetric >= this.Weight)
                                        {
                                            if (this.Volumetric >= item.From && this.Volumetric < item.To)
                                            {
                                                if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * this.Volumetric);
                                                }
                                            }
                                        }
                                        else
                                        {
                                            if (this.Weight >= item.From && this.Weight <= item.To)
                                            {
                                                if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * this.Weight);
                                                }
                                            }
                                        }
                                        break;
                                    case EnumDeliveryBillingMethod.PerOrderUnit:
                                        // totalOrdersUnits excludes pallet quantities, so pallet
                                        // rows never count towards per-unit bands.
                                        if (totalOrdersUnits >= item.From && totalOrdersUnits <= item.To)
                                        {
                                            if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + item.Amount;
                                            }
                                            else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                            {
                                                deliveryCost = deliveryCost + (item.Amount * totalOrdersUnits);
                                            }
                                        }
                                        break;
                                    case EnumDeliveryBillingMethod.PerDistance:
                                        try
                                        {
                                            // With a Weight rate type the amount is multiplied by
                                            // the distance. For example, a rate of 0.5 over 40
                                            // adds 20.
                                            if (distance >= item.From && distance <= item.To)
                                            {
                                                if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * distance);
                                                }
                                            }
                                        }
                                        catch (Exception)
                                        {
                                        }
                                        break;
                                    case EnumDeliveryBillingMethod.PerPallet:
                                        try
                                        {
                                            // Requires pallet quantity as well as the range, so a
                                            // band starting at 0 still charges nothing on an order
                                            // without pallets.
                                            if (palletItem != 0 && palletItem >= item.From && palletItem <= item.To)
                                            {
                                                if (EnumBillingType.Fixed == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (EnumBillingType.Weight == (EnumBillingType)Enum.Parse(typeof(EnumBillingType), item.DeliveryRateType.ToString()))
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * palletItem);
                                                }
                                            }
                                        }
                                        catch (Exception)
                                        {
                                        }
                                        break;
                                }
                            }
                            catch (Exception)
                            {
                                // The rethrow ends the loop. The outer catch then shows it; the
                                // lines already added stay and no more are added.
                                throw;
                            }
                        }
                        // A run is written only when the next key appears, so the last run is
                        // written here. An empty rate list leaves partNumber empty and adds no
                        // line.
                        if (partNumber != string.Empty)
                        {
                            if (EnumDeliveryBillingMethod.PerPallet != (EnumDeliveryBillingMethod)Enum.Parse(typeof(EnumDeliveryBillingMethod), billingMethod.ToString()) || palletItem != 0)
                            {
                                ValidateGridAddNewIfNeeded(false, false, false, true);
                                rowCount = SalesEntities.Count - 1;
                                SalesEntities[rowCount].IsVisible = false;
                                SalesEntities[rowCount] = new SalesEntity();
                                SelectedSalesItem = SalesEntities[rowCount];
                                SalesEntities.ElementAt(rowCount).Number = partNumber;
                                SalesEntities.ElementAt(rowCount).Qty = 1;
                                ValidateGridAddNewIfNeeded(false, false, false, true);
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), rowCount, false, false, false, false, false, false, false, false);
                                SalesEntities.ElementAt(rowCount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                SalesEntities.ElementAt(rowCount).TaxCode = taxCode;
                                SalesEntities.ElementAt(rowCount).IsCostDel = true;
                                SalesEntities.ElementAt(rowCount).BillingMethod = billingMethod;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount, false, false, false, false, false, false, false, false);
                                for (int items = 0; items < SalesEntities.Count; items++)
                                {
                                    var deleteSalesEntity = SalesEntities.ElementAt(items);
                                    if (string.IsNullOrEmpty(deleteSalesEntity.Number))
                                    {
                                        SalesEntities.Remove(deleteSalesEntity);
                                    }
                                }
                                SalesEntities[rowCount].IsVisible = false;
                                if (this.EventHideSalesGridRow != null)
                                {
                                    this.EventHideSalesGridRow.Invoke();
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }
                // Cleared after either branch, including when the rate branch ended in the error
                // dialog.
                _isDiscountLine = false;
            }
        }

        #endregion

        #region Save Discount Line
        /// <summary>
        /// Appends one discount line for the current Discount. It is skipped when the grid has no
        /// row with a part number or when no discount part number can be found. Errors are shown in
        /// the error dialog.
        /// </summary>
        public async void SaveDiscountLine()
        {
            try
            {
                if (!this.SalesEntities.Any(a => !string.IsNullOrEmpty(a.Number)))
                {
                    return;
                }
                // A null result means the user declined to set up the journal code, and
                // GetPartNumber has already zeroed the discount.
                var account = await GetPartNumber();
                if (account == null)
                {
                    return;
                }
                LinkedAccount linkedAccount = account.Item1;
                string partNumbersData = account.Item2;
                _isDiscountLine = true;
                // Follows the same spare-row replacement as the delivery lines, here with the
                // discount part number, its inventory location and the linked account's discount
                // description.
                this.ValidateGridAddNewIfNeeded(true, false, false, true);
                int rowCount = this.SalesEntities.Count - 1;
                this.SalesEntities[rowCount] = new SalesEntity();
                this.SalesEntities.ElementAt(rowCount).Number = partNumbersData;
                this.SalesEntities.ElementAt(rowCount).Location = await this.FetchInvLocation(partNumbersData);
                this.SalesEntities.ElementAt(rowCount).Description = linkedAccount.SalesDiscountDESC;
                // The quantity sign decides whether the line adds to or subtracts from the total.
                // It is +1 when the credit button is selected, or when the total is zero or below
                // and the row's Qty is negative. Otherwise it is -1, a line that subtracts
                // Discount.
                if (_isCreditBtnSelected || (Total <= 0 && this.SalesEntities.ElementAt(rowCount).Qty < 0))
                {
                    this.SalesEntities.ElementAt(rowCount).Qty = 1;
                    this.SalesEntities.ElementAt(rowCount).StockQty = 1;
                }
                else
                {
                    this.SalesEntities.ElementAt(rowCount).Qty = -1;
                    this.SalesEntities.ElementAt(rowCount).StockQty = -1;
                }
                this.SalesEntities.ElementAt(rowCount).Price = this.Discount;
                this.SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;
                this.ValidateGridAddNewIfNeeded(true, false, false, true);
                // The Number handler runs here, and the sign is set again after it so that it is
                // still in place when the Qty handler runs.
                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), rowCount, false, false, false, false, false, false, false, false);
                this.SalesEntities.ElementAt(rowCount).IsDiscountTAX = true;
                if (_isCreditBtnSelected || (Total <= 0 && this.SalesEntities.ElementAt(rowCount).Qty < 0))
                {
                    this.SalesEntities.ElementAt(rowCount).Qty = 1;
                    this.SalesEntities.ElementAt(rowCount).StockQty = 1;
                }
                else
                {
                    this.SalesEntities.ElementAt(rowCount).Qty = -1;
                    this.SalesEntities.ElementAt(rowCount).StockQty = -1;
                }
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount, false, false, false, false, false, false, false, false);
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), rowCount, false, false, false, false, false, false, false, false);
                // After the Qty and TaxCode handlers, Price and Amount are both forced to Discount
                // and Tax to DiscountVAT, so these values replace whatever the handlers computed.
                this.SalesEntities.ElementAt(rowCount).Price = this.SalesEntities.ElementAt(rowCount).Amount = this.Discount;
                this.SalesEntities.ElementAt(rowCount).Tax = this.DiscountVAT;
                // The row is kept by reference because removing blank rows below can shift its
                // index.
                var discountRow = this.SalesEntities.ElementAt(rowCount);
                for (int items = 0; items < SalesEntities.Count; items++)
                {
                    var deleteSalesEntity = SalesEntities.ElementAt(items);
                    if (string.IsNullOrEmpty(deleteSalesEntity.Number))
                    {
                        this.SalesEntities.Remove(deleteSalesEntity);
                    }
                }
                // The flag is cleared before the row is hidden and the view is notified.
                _isDiscountLine = false;
                discountRow.IsVisible = false;
               
                if (this.EventHideSalesGridRow != null)
                {
                    this.EventHideSalesGridRow.Invoke();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns the linked account and the part number mapped to its sales discount code, or
        /// null if the user declines setup. It loops until a part number is found, so it returns
        /// only with a non-empty part number or with null.
        /// </summary>
        private async Task<Tuple<LinkedAccount, string>> GetPartNumber()
        {
            bool isAccount = false;
            LinkedAccount linkedAccount;
            string partNumbersData;
            do
            {
                // A new LinkedAccount is built on each pass, with the current year start, so a
                // code set up in the journal code builder is found on the next try.
                linkedAccount = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                partNumbersData = await _salesDB.GetPartnumbers(linkedAccount.SalesDiscount);
                if (string.IsNullOrEmpty(partNumbersData))
                {
                    // Asks whether to set up the missing journal code. Any answer other than Yes
                    // abandons the discount.
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.JounalCodeNotSetUp, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        // Declining clears the percentage, the amount and the overall discount and
                        // recalculates the totals, so no discount stays applied without a line.
                        DiscountPercent = 0;
                        Discount = 0;
                        _overAllDisc = 0;
                        CalcTotals(false);
                        return null;
                    }
                    else
                    {
                        // When no handler is attached, nothing opens and the loop asks the same
                        // question again.
                        if (this.EventOpenInvJournalCodes != null)
                        {
                            InvJournalCodesViewModel form = new InvJournalCodesViewModel();
                            form.OpenCodeBuilder();
                            this.EventOpenInvJournalCodes(form);
                        }
                    }
                }
                else
                {
                    isAccount = true;
                }
            } while (!isAccount);
            return new Tuple<LinkedAccount, string>(linkedAccount, partNumbersData);
            #endregion
        }

        /// <summary>
        /// Sends the part number of the row at SelectedRowIndex to the price check form, or an
        /// empty string when the grid has no rows.
        /// </summary>
        public void OpenPriceStockCheck()
        {
            string partNumber = string.Empty;
            if (this.SalesEntities.Count > 0)
            {
                partNumber = this.SalesEntities.ElementAt(SelectedRowIndex).Number;
            }
            if (this.EventOpenPriceCheck!= null )
	        {
                this.EventOpenPriceCheck(partNumber);
	        }
        }

        /// <summary>
        /// Opens the images form for the selected row's part number. It does nothing when no
        /// handler is attached, no row is selected or the row has no part number.
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                if (EventOpenImagesForm != null && SelectedSalesItem != null)
                {
                    if (String.IsNullOrEmpty(SelectedSalesItem.Number))
                    {
                        return;
                    }
                    EventOpenImagesForm(SelectedSalesItem.Number);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Shows who entered the document and when. This works only for a posted document whose
        /// user record exists; otherwise the thrown exception is caught and shown in the error
        /// dialog.
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                #region Exceptions
                if(!IsPosted)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                // Looks up the entry record by transaction type and document number.
                var orderDocItem = await _salesDB.GetUserData(_transactionType,DocNumber);
                if (orderDocItem == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }
                #endregion Exceptions
                OpenUserEntered(orderDocItem.UserName, orderDocItem.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Passes the user name and entry date to the handler, if one is attached.
        /// </summary>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// Opens the attachments browser for this transaction type. Sales types that have no
        /// matching browser type map to None.
        /// </summary>
        public void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
            {
                FileBrowserTransactionTypes transType;
                switch (_transactionType)
                {
                    case ARSalesType.Cash:
                        transType = FileBrowserTransactionTypes.Cash;
                        break;
                    case ARSalesType.CreditNote:
                        transType = FileBrowserTransactionTypes.CreditNote;
                        break;
                    case ARSalesType.Invoice:
                        transType = FileBrowserTransactionTypes.Invoice;
                        break;
                    case ARSalesType.Proforma:
                        transType = FileBrowserTransactionTypes.Proforma;
                        break;
                    case ARSalesType.Quotation:
                        transType = FileBrowserTransactionTypes.Quotation;
                        break;
                    case ARSalesType.SalesOrder:
                        transType = FileBrowserTransactionTypes.SalesOrder;
                        break;
                    default:
                        transType = FileBrowserTransactionTypes.None;
                        break;
                }

                // The browser is keyed by _tempGuid with an empty third argument and is given the
                // customer name.
                FileBrowserViewModel form = new FileBrowserViewModel(transType, _tempGuid, string.Empty);
                form.CustomerName = this.CustName;
                EventOpenFileBrowserForm(form);
            }
        }

        /// <summary>
        /// Opens the proof-of-delivery browser for _pODGuid, a comma-separated list. When entries
        /// contain "DA-" it narrows the list to those entries and shows them as a delivery advice
        /// list.
        /// </summary>
        public void OpenPODFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
            {
                    bool isDeliveryAdvice = false;
                    ObservableCollection < string> deliveryAdviceList= new ObservableCollection<string>();
                    List<string> pODGuid= new List<string>();
                    // The list is split only when it contains a comma. A single value leaves
                    // pODGuid empty and is handled whole below.
                    if (_pODGuid.Contains(","))
                    {
                         pODGuid = _pODGuid.Split(',').ToList();
                    }
                    
                    if (!string.IsNullOrEmpty(_pODGuid) && _pODGuid.Contains("DA-"))
                    {
                        isDeliveryAdvice = true;
                        deliveryAdviceList.Clear();
                        if (pODGuid != null && pODGuid.Count > 0)
                        {
                            // The field itself is rewritten to keep only the "DA-" entries. For
                            // example, "X1,DA-12,DA-13" becomes "DA-12,DA-13", and both entries
                            // are added to the list.
                            _pODGuid = string.Empty;
                            foreach (var item in pODGuid)
                            {
                                if (item.Contains("DA-"))
                                {
                                    deliveryAdviceList.Add(item);
                                    _pODGuid = _pODGuid + item + ",";
                                }
                            }
                            if (_pODGuid.Length > 0)
                                _pODGuid = _pODGuid.Substring(0, _pODGuid.Length - 1);
                        }
                        else
                        {
                            // A single value containing "DA-" is listed as it is.
                            isDeliveryAdvice = true;
                            deliveryAdviceList.Clear();
                            deliveryAdviceList.Add(_pODGuid);
                        }
                    }
                    
                    // The browser is opened under PriceCondtionAgreement with the "POD" tag and
                    // the (possibly narrowed) _pODGuid.
                    FileBrowserViewModel form = new FileBrowserViewModel(FileBrowserTransactionTypes.PriceCondtionAgreement, _pODGuid, "POD");
                    form.IsDeliveryAdviceVisible = isDeliveryAdvice;
                    form.DeliveryAdviceList = deliveryAdviceList;
                    EventOpenFileBrowserForm(form);                
            }
        }

        /// <summary>
        /// Sets the menu, project, CRM and apply-to-credit-note flags from IsRecordEnabled, reloads
        /// both attachment lists for DocNumber and sets column and buyout states.
        /// </summary>
        public void RecordEnabled()
        {
            IsMenuFileRecordEnabled= IsRecordEnabled;
            IsProjectEnabled = !IsRecordEnabled;
            IsCRMEnabled = !IsRecordEnabled;
            SetAttachedFiles(DocNumber);
            SetPODAttachedFiles(DocNumber);
            // The open quantity column is shown only for invoices and credit notes when
            // IsRecordEnabled is false.
            IsOpenQuantityGridColShow = (((this._transactionType == ARSalesType.Invoice) || (this._transactionType == ARSalesType.CreditNote)) && !IsRecordEnabled) ? true : false;
            IsSerialOrLotVisible = IsSerialOrLotVisible ? true : false;
            IsApplyToCNEnable = IsRecordEnabled ? false : true;
            // Buyout cost can be edited only when the grid contains a buyout line and
            // IsRecordEnabled is true.
            if (GridContainsBuyout() && IsRecordEnabled)
            {
                IsBuyoutCostEnabled = true;
            }
            else
            {
                IsBuyoutCostEnabled = false;
            }
        }

    }
}
