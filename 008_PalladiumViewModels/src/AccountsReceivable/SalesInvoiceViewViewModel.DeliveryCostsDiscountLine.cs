/*
 * Adds hidden cost rows to the sales grid and opens related forms for a sales document.
 * DeliveryCostsAdd either replays the delivery-cost lines that ConvertDeliveryAdviceClick stores
 * in _deliveryCostList, or prices new ones from the delivery method's rate rows using pallet
 * counts, unit totals, weight, volume and distance. SaveDiscountLine asks GetPartNumber for the
 * discount part number and then writes one discount row. Both methods insert rows the same way:
 * they fill the last grid row, run GridAfterEdit for the edited fields, drop rows with no part
 * number, hide the row and raise EventHideSalesGridRow, with _isDiscountLine held true while this
 * happens. Most of the remaining methods gather a part number, a document type or a user record
 * and pass it to a form through the matching event.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Data;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.BusinessService;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Threading.Tasks;
using Palladium.Common.Helpers;
using Newtonsoft.Json;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable {
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo {

        #region [Delivery Costs]
        /// <summary>
        /// Appends delivery-cost rows only when the delivery method field is shown and a method is
        /// picked. Quantities are gathered first, and then one of two branches writes the rows. If
        /// _deliveryCostList already holds lines, they are replayed with their stored prices.
        /// Otherwise costs are computed from the rate rows.
        /// </summary>
        public async void DeliveryCostsAdd()
        {
            // These track the key of the rate group being accumulated (part number, tax code,
            // billing method, minimum charge) and its running cost. A line is written only while
            // partNumber is non-empty.
            string partNumber = string.Empty;
            string taxCode = string.Empty;
            int billingMethod = 0;
            decimal minCharge = 0;
            decimal deliveryCost = 0;
            // Stays 0 if the lookup below fails, so distance-based rates then match only ranges
            // that include 0.
            decimal distance = 0;

            if (IsDeliveryMethodVisible)
            {
                if (!string.IsNullOrEmpty(SelectedDeliveryMethod))
                {
                    string custInvNumbers = string.Empty;
                    // Sum of the quantities of rows whose part is flagged as a pallet. For
                    // example, 3 pallet rows with Qty 2, 1 and 4 give 7. Pallet rate rows (billing
                    // method 7) depend on it.
                    decimal palletItem = 0;
                    // Sum of every row's Qty, pallet or not. It is used for unit-range rates
                    // (billing method 5).
                    decimal totalOrdersUnits = 0;

                    //1. Get concatenated Sales Numbers
                    foreach (var invItem in SalesEntities)
                    {
                        // Builds a comma-separated list of part numbers, for example "A1,B2,C3,",
                        // to pass to the inventory lookup.
                        custInvNumbers = custInvNumbers + invItem.Number + ",";
                    }

                    // Cuts off the trailing comma, so "A1,B2,C3," becomes "A1,B2,C3".
                    custInvNumbers = custInvNumbers.Substring(0, custInvNumbers.Length - 1);

                    var invDataList = new List<InvEntity>(await _salesDB.GeInvData(custInvNumbers));
                        
                    try
                    {
                        // Reassigned in both branches for every row, so one row's pallet flag
                        // never carries into the next. FirstOrDefault yields false when the part
                        // is not found.
                        bool isPalletItem = false;
                        // The general pallet list acts as a fallback for parts that the
                        // invoice-specific lookup did not return.
                        var palletData = new List<InvEntity>(await _salesDB.GetPallet());
                        foreach (var item in SalesEntities)
                        {
                            try
                            {
                                // The per-invoice data takes priority. The pallet list is
                                // consulted only when this lookup has no entry for the part.
                                if (invDataList.Any(x => x.PartNumber == item.Number))
                                {
                                    isPalletItem = invDataList.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                                }
                                else
                                {
                                    try
                                    {
                                        isPalletItem = palletData.Where(x => x.PartNumber == item.Number).Select(y => y.IsPallet).FirstOrDefault();
                                    }
                                    catch { }
                                }

                                if (isPalletItem)
                                {
                                    try
                                    {
                                        if (isPalletItem) palletItem += item.Qty; //taking pallets only
                                    }
                                    catch { }
                                }
                            }
                            catch { }


                            // Counted separately from the pallet check, so a failure there does
                            // not drop the row from the unit total.
                            try
                            {
                                //This is the correct value to check against minimum order units
                                totalOrdersUnits = totalOrdersUnits + item.Qty;
                            }
                            catch { }
                        }
                        // If anything in this block throws, the outer catch swallows it. Whatever
                        // totals were reached by then are kept, and distance stays 0.
                        distance = await _salesDB.GetDistance(CustName, DeliveryLocationSelected.LocationName);
                    }
                    catch
                    { }

                    // Held true while the cost rows are inserted and reset once both branches
                    // finish.
                    _isDiscountLine = true;

                    // A non-empty _deliveryCostList means delivery-cost lines were lifted from a
                    // converted delivery advice, so they are re-added as stored instead of being
                    // recalculated.
                    if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                    {
                        foreach (var costItem in _deliveryCostList)
                        {
                            if (costItem.IsInclude)
                            {
                                // Pallet-range lines (billing method 7) are skipped when the order
                                // has no pallet items. All other included lines are written.
                                if (!(7 == costItem.BillingMethod && palletItem == 0))
                                {
                                    // The last grid row is hidden, replaced by a blank entity and
                                    // selected, and then receives the cost part number with
                                    // quantity 1.
                                    ValidateGridAddNewIfNeeded();
                                    int rowCount = SalesEntities.Count - 1;
                                    SalesEntities[rowCount].IsVisible = false;
                                    SalesEntities[rowCount] = new SalesEntity();
                                    SelectedSalesItem = SalesEntities[rowCount];
                                    SalesEntities.ElementAt(rowCount).Number = costItem.PartNumber;
                                    SalesEntities.ElementAt(rowCount).Qty = 1;
                                    ValidateGridAddNewIfNeeded();
                                    // Runs the part-number edit handler first. Price, tax code,
                                    // cost flag and billing method are set afterwards, so they
                                    // take precedence over anything that handler assigns to them.
                                    GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                    SalesEntities.ElementAt(rowCount).Price = costItem.DeliveryCost;
                                    SalesEntities.ElementAt(rowCount).TaxCode = costItem.TaxCode;
                                    SalesEntities.ElementAt(rowCount).IsCostDel = true;
                                    SalesEntities.ElementAt(rowCount).BillingMethod = costItem.BillingMethod;
                                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                    // Clears out rows left with no part number, such as the extra
                                    // row the second ValidateGridAddNewIfNeeded call may add.
                                    for (int i = 0; i < SalesEntities.Count; i++)
                                    {

                                        SalesEntity data1 = SalesEntities.ElementAt(i);
                                        if (string.IsNullOrEmpty(data1.Number))
                                        {
                                            SalesEntities.Remove(data1);
                                        }
                                    }
                                    // The cost row stays in SalesEntities for totals but is
                                    // flagged invisible, and subscribers are told to hide it in
                                    // the grid.
                                    SalesEntities[rowCount].IsVisible = false;
                                    if (EventHideSalesGridRow != null)
                                    {
                                        EventHideSalesGridRow();
                                    }
                                }
                            }
                        }
                    }
                    else
                    {
                        try
                        {
                            // Rate rows for the selected method are fetched here, but the loop
                            // below reads _deliveryMethodRateBillingList.
                            var delData = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod));

                            foreach (var item in _deliveryMethodRateBillingList)
                            {
                                try
                                {
                                    // A change in part number, billing method, minimum charge or
                                    // tax code ends the current group. When a group ends, its line
                                    // is written if a part number is tracked, and the running cost
                                    // restarts at 0.
                                    if (partNumber != item.PartNumber || billingMethod != item.BillingMethods || minCharge != item.MinCharge || taxCode != item.TaxCode)
                                    {
                                        //add line
                                        if (partNumber != string.Empty)
                                        {
                                            if (!(7 == billingMethod && palletItem == 0))
                                            {
                                                ValidateGridAddNewIfNeeded();
                                                int rowCount = SalesEntities.Count - 1;
                                                SalesEntities[rowCount].IsVisible = false;
                                                SalesEntities[rowCount] = new SalesEntity();
                                                SelectedSalesItem = SalesEntities[rowCount];
                                                SalesEntities.ElementAt(rowCount).Number = partNumber;
                                                SalesEntities.ElementAt(rowCount).Qty = 1;
                                                ValidateGridAddNewIfNeeded();
                                                GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                                // Charges at least the minimum. For example, an
                                                // accumulated cost of 12.50 with a minimum charge of
                                                // 20 gives 20, and a cost of 35 gives 35.
                                                SalesEntities.ElementAt(rowCount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                                SalesEntities.ElementAt(rowCount).TaxCode = taxCode;
                                                SalesEntities.ElementAt(rowCount).IsCostDel = true;
                                                SalesEntities.ElementAt(rowCount).BillingMethod = billingMethod;
                                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                                for (int i = 0; i < SalesEntities.Count; i++)
                                                {

                                                    SalesEntity data1 = SalesEntities.ElementAt(i);
                                                    if (string.IsNullOrEmpty(data1.Number))
                                                    {
                                                        SalesEntities.Remove(data1);
                                                    }
                                                }
                                                SalesEntities[rowCount].IsVisible = false;
                                                if (EventHideSalesGridRow != null)
                                                {
                                                    EventHideSalesGridRow();
                                                }
                                            }
                                        }
                                        deliveryCost = 0;
                                    }

                                    // Each billing method tests one measure against the rate row's
                                    // From..To range. Rate type 2 adds the flat Amount, rate type
                                    // 3 adds Amount times the measure, and any other rate type
                                    // adds nothing.
                                    switch (item.BillingMethods)
                                    {
                                        case 1:      //per Shipment
                                            deliveryCost = deliveryCost + item.Amount;
                                            break;
                                        // The weight range is half-open: From is included and To
                                        // is excluded. For example, with From 0 and To 50, a
                                        // Weight of 50 falls to the next band. With Amount 0.5 and
                                        // rate type 3, a Weight of 40 adds 20.
                                        case 2:      //Weight: Range Lb
                                            if (Weight >= item.From && Weight < item.To)
                                            {
                                                //flat
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * Weight);
                                                }
                                            }
                                            break;
                                        case 3:      //Measurement-l x w x h(cf ft3)
                                            // Unlike the weight case, both ends of the volume
                                            // range are included.
                                            if (Volumetric >= item.From && Volumetric <= item.To)
                                            {
                                                //flat
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * Volumetric);
                                                }
                                            }
                                            break;
                                        case 4:      //Weight/Vol 
                                            // Uses whichever of volume and weight is larger, and
                                            // ties go to volume. The volume band excludes To, but
                                            // the weight band includes it.
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= item.From && Volumetric < item.To)
                                                {
                                                    //flat
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost = deliveryCost + item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost = deliveryCost + (item.Amount * Volumetric);
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= item.From && Weight <= item.To)
                                                {
                                                    //flat
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost = deliveryCost + item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost = deliveryCost + (item.Amount * Weight);
                                                    }
                                                }
                                            }
                                            break;
                                        case 5:
                                            // Tests the total units of all rows. For example, 120
                                            // units in a 100..200 band at rate type 3 with Amount
                                            // 0.1 adds 12.
                                            if (totalOrdersUnits >= item.From && totalOrdersUnits <= item.To)
                                            {
                                                //flat
                                                if (item.DeliveryRateType == 2)
                                                {
                                                    deliveryCost = deliveryCost + item.Amount;
                                                }
                                                else if (item.DeliveryRateType == 3)
                                                {
                                                    deliveryCost = deliveryCost + (item.Amount * totalOrdersUnits);
                                                }
                                            }
                                            break;
                                        case 6:      //distance route
                                            try
                                            {
                                                // Matches only if the distance lookup succeeded, or
                                                // if 0 falls inside the band.
                                                if (distance >= item.From && distance <= item.To)
                                                {
                                                    //flat
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost = deliveryCost + item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
                                                    {
                                                        deliveryCost = deliveryCost + (item.Amount * distance);
                                                    }
                                                }
                                            }
                                            catch (Exception)
                                            {

                                            }
                                            break;

                                        case 7:     //pallet qty range
                                            try
                                            {
                                                // Requires at least one pallet, so a band starting
                                                // at 0 never matches an order without pallets.
                                                if (palletItem != 0 && palletItem >= item.From && palletItem <= item.To)
                                                {
                                                    //flat
                                                    if (item.DeliveryRateType == 2)
                                                    {
                                                        deliveryCost = deliveryCost + item.Amount;
                                                    }
                                                    else if (item.DeliveryRateType == 3)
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
                                    // Rethrows, so a failure on any rate row ends the whole
                                    // calculation and is shown by the error dialog below.
                                    throw;

                                }
                            }
                            // Writes the final group after the loop. This happens only when a part
                            // number is tracked, the group's billing method is not 7, and the
                            // order has pallet items.
                            if (partNumber != string.Empty)
                            {
                                if (7 != billingMethod && palletItem != 0)
                                {
                                    ValidateGridAddNewIfNeeded();
                                    int rowCount = SalesEntities.Count - 1;
                                    SalesEntities[rowCount].IsVisible = false;
                                    SalesEntities[rowCount] = new SalesEntity();
                                    SelectedSalesItem = SalesEntities[rowCount];
                                    SalesEntities.ElementAt(rowCount).Number = partNumber;
                                    SalesEntities.ElementAt(rowCount).Qty = 1;
                                    ValidateGridAddNewIfNeeded();
                                    GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                    SalesEntities.ElementAt(rowCount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                    SalesEntities.ElementAt(rowCount).TaxCode = taxCode;
                                    SalesEntities.ElementAt(rowCount).IsCostDel = true;
                                    SalesEntities.ElementAt(rowCount).BillingMethod = billingMethod;
                                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                                    for (int i = 0; i < SalesEntities.Count; i++)
                                    {

                                        SalesEntity data1 = SalesEntities.ElementAt(i);
                                        if (string.IsNullOrEmpty(data1.Number))
                                        {
                                            SalesEntities.Remove(data1);
                                        }
                                    }
                                    SalesEntities[rowCount].IsVisible = false;
                                    if (EventHideSalesGridRow != null)
                                    {
                                        EventHideSalesGridRow();
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }
                    // Reset here, on the path that both branches reach.
                    _isDiscountLine = false;
                }
            }
        }
        #endregion

        #region GridEventMethods

        /// <summary>
        /// Adds one hidden discount row for the current Discount and DiscountVAT. It does nothing
        /// when no grid row carries a part number. Errors are shown in the error dialog instead of
        /// propagating.
        /// </summary>
        public async void SaveDiscountLine()
        {
            try
            {
                if (SalesEntities.Any(a => !string.IsNullOrEmpty(a.Number)))
                {
                    var linkedAccountAndPartNumber = await GetPartNumber();

                    // A null result means the user declined to set up the discount journal code.
                    // GetPartNumber has already cleared the discount in that case.
                    if (linkedAccountAndPartNumber == null)
                    {
                        return;
                    }

                    //Create line to be added
                    _isDiscountLine = true;
                    LinkedAccount linkedAccount = linkedAccountAndPartNumber.Item1;
                    string partNumber = linkedAccountAndPartNumber.Item2;

                    // Called with true before and after the row is filled, so the grid has a last
                    // row to overwrite and a spare row afterwards.
                    ValidateGridAddNewIfNeeded(true);

                    int rowCount = SalesEntities.Count - 1;
                    // Replaces the last row outright instead of editing it, so no values from the
                    // previous row carry over.
                    SalesEntities[rowCount] = new SalesEntity();
                    SalesEntities.ElementAt(rowCount).Number = partNumber;
                    SalesEntities.ElementAt(rowCount).Location = await FetchInvLocation(partNumber, false, "");
                    SalesEntities.ElementAt(rowCount).Description = linkedAccount.SalesDiscountDESC;
                    // The sign of the quantity decides the direction of the discount. It is +1 on
                    // a credit note, or when the total is not positive and the row's quantity is
                    // negative. In every other case it is -1.
                    if (_isCreditBtnSelected || (Total <= 0 && SalesEntities.ElementAt(rowCount).Qty < 0))
                    {
                        SalesEntities.ElementAt(rowCount).Qty = 1;
                        SalesEntities.ElementAt(rowCount).StockQty = 1;
                    }
                    else
                    {
                        SalesEntities.ElementAt(rowCount).Qty = -1;
                        SalesEntities.ElementAt(rowCount).StockQty = -1;
                    }
                    SalesEntities.ElementAt(rowCount).Price = Discount;
                    SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;

                    // The second call may append a blank row. That row is removed by the
                    // empty-number sweep below.
                    ValidateGridAddNewIfNeeded(true);

                    GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);

                    // Flag and sign are set again after the part-number edit handler, so they hold
                    // no matter what that handler assigned.
                    SalesEntities.ElementAt(rowCount).IsDiscountTAX = true;
                    if (_isCreditBtnSelected || (Total <= 0 && SalesEntities.ElementAt(rowCount).Qty < 0))
                    {
                        SalesEntities.ElementAt(rowCount).Qty = 1;
                        SalesEntities.ElementAt(rowCount).StockQty = 1;
                    }
                    else
                    {
                        SalesEntities.ElementAt(rowCount).Qty = -1;
                        SalesEntities.ElementAt(rowCount).StockQty = -1;
                    }
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                    GridAfterEdit(SalesFieldName.TaxCode.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                    // Price and Amount are both forced to Discount and Tax to DiscountVAT after
                    // the edit handlers run. This overrides any amount or tax they derived from
                    // quantity and tax code.
                    SalesEntities.ElementAt(rowCount).Price = SalesEntities.ElementAt(rowCount).Amount = Discount;
                    SalesEntities.ElementAt(rowCount).Tax = DiscountVAT;
                    // The row is captured before the sweep because removing empty rows can shift
                    // indexes, and then rowCount would no longer point at the discount row.
                    var discountRow = SalesEntities.ElementAt(rowCount);

                    
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {

                        SalesEntity data = SalesEntities.ElementAt(i);
                        if (string.IsNullOrEmpty(data.Number))
                        {
                            SalesEntities.Remove(data);
                        }
                    }

                    _isDiscountLine = false;
                    discountRow.IsVisible = false;
                    if (EventHideSalesGridRow != null)
                    {
                        EventHideSalesGridRow();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion


        #region Helper Methods
        /// <summary>
        /// Keeps asking until a part number is linked to the sales discount account or the user
        /// gives up. On success it returns the linked account with the part number. On refusal it
        /// returns null.
        /// </summary>
        private async Task<Tuple<LinkedAccount, string>> GetPartNumber()
        {
            //Get Linked Account
            LinkedAccount linkedAccount;
            bool isAccount = false;
            string partNumber;
            do
            {
                // The linked account is rebuilt on every pass, so changes made in the journal-code
                // form are picked up on the retry.
                linkedAccount = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan);
                partNumber = await _salesDB.GetPartnumbers(linkedAccount.SalesDiscount);
                if (string.IsNullOrEmpty(partNumber))
                {
                    // Any answer other than Yes cancels. The discount percent, amount and overall
                    // discount are zeroed and totals are recalculated, so no discount is left
                    // without its line.
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.JounalCodeNotSetUp, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        DiscountPercent = 0;
                        Discount = 0;
                        _overAllDisc = 0;
                        CalcTotals();
                        return null;
                    }
                    // On Yes the journal-code builder opens through the event, and then the loop
                    // queries again. If no handler is attached, the same question is simply asked
                    // again.
                    if (EventOpenInvJournalCodes != null)
                    {
                        var invCodesInstance = new InvJournalCodesViewModel();
                        invCodesInstance.OpenCodeBuilder();
                        EventOpenInvJournalCodes(invCodesInstance);
                    }
                }
                else
                {
                    isAccount = true;
                }
            } while (!isAccount);
            return new Tuple<LinkedAccount, string>(linkedAccount, partNumber);
        }

        /// <summary>
        /// Forwards the user name and entry date to the user-entered form, if a handler is
        /// attached.
        /// </summary>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }
        #endregion

        #region Price Check / Stock Check

        /// <summary>
        /// Method for Price Check / Stock Check
        /// </summary>
        public void OpenPriceStockCheck()
        {
            // An empty grid sends an empty part number, so the price check opens without a part.
            string partNumber = string.Empty;
            if (SalesEntities.Count > 0)
            {
                // Reads the selected row's part number whenever the grid has rows.
                partNumber = SelectedSalesItem.Number;
            }

            if (EventOpenPriceCheck != null)
            {
                EventOpenPriceCheck(partNumber);
            }
        }

        /// <summary>
        /// Method for Image
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                if(EventOpenImagesForm != null)
                {
                    // Nothing is opened for a row without a part number.
                    if (string.IsNullOrEmpty(SelectedSalesItem.Number))
                    {
                        return;
                    }

                    EventOpenImagesForm(SelectedSalesItem.Number);
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region User Entered
        public async void OpenUserForm()
        {
            try
            {
                // Only posted documents carry user entry data. Throwing here routes the message
                // into the catch block below, which shows it in the error dialog.
                if (!IsPosted)
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);

                // The record is looked up by the current transaction type and document number.
                OrderDocEntity result = await _salesDB.GetUserData(_transactionType, DocNumber);
                if (result == null)
                {
                    // A missing record is reported through the same error dialog path.
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }
                OpenUserEntered(result.UserName, result.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Attachments
        /// <summary>
        /// Open File Browser
        /// </summary>
        public void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
            {
                // Maps the sales transaction type to its attachment category. Any type not listed
                // here uses Blank.
                FileBrowserTransactionTypes type;
                switch (_transactionType)
                {
                    case ARSalesType.Credit:
                        type = FileBrowserTransactionTypes.ArCreditNotes;
                        break;
                    case ARSalesType.Invoice:
                        type = FileBrowserTransactionTypes.ArInvoices;
                        break;
                    case ARSalesType.Reprint:
                        type = FileBrowserTransactionTypes.ArReprint;
                        break;
                    case ARSalesType.DA:
                        type = FileBrowserTransactionTypes.ArDeliveryAdvice;
                        break;
                    case ARSalesType.Quote:
                        type = FileBrowserTransactionTypes.ArQuotes;
                        break;
                    default:
                        type = FileBrowserTransactionTypes.Blank;
                        break;
                }
                // _tempGuid is passed together with the category, so files attach to this document
                // session even before it has a number.
                EventOpenFileBrowserForm(type, _tempGuid);
            }
        }
        #endregion

        #region Form Methods
        /// <summary>
        /// Toggles if the form is Enabled
        /// </summary>
        public void RecordEnabled()
        {
            // These toggles follow IsRecordEnabled. File-record menus follow it directly, while
            // the project field and the apply-to-credit-note control take the opposite state.
            IsMenuFileRecordEnabled = IsRecordEnabled;
            IsProjectEnabled = !IsRecordEnabled;
            // The attached-files state is refreshed for the current document number each time the
            // enabled state changes.
            SetAttachedFiles(DocNumber);
            // The open-quantity column is shown only for quotes that are not in edit mode.
            IsOpenQuantityGridColShow = _transactionType == ARSalesType.Quote && !IsRecordEnabled;

            if (!IsSerialOrLotVisible)
            {
                IsSerialOrLotVisible = false;
            }

            else
            {
                IsSerialOrLotVisible = true;
            }

            IsApplyToCNEnable = IsRecordEnabled ? false : true;
        }

        /// <summary>
        /// Converts a Delivery Advice
        /// </summary>
        private async void ConvertDeliveryAdviceClick()
        {
            try
            {
                // Conversion applies only to invoices and credit notes. Other document types
                // ignore the command.
                if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.Credit)
                {
                    return;
                }

                // Normally the form is cleared before the picker opens. When
                // IsLaunchConvertDeliveryAdvice is set, clearing waits until the user confirms a
                // pick, so cancelling leaves the form untouched. ClearForm returning false aborts
                // in both cases.
                if (!IsLaunchConvertDeliveryAdvice)
                {
                    if (!await ClearForm(false, true))
                        return;
                }

                // The picker is limited to delivery advice documents within the picker date range,
                // with the current customer preselected.
                SalesDocPickerViewModel salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Delivery, PickerStartDate, PickerEndDate, true, true, false, "", IsSPLineLevel) { PickedCustomer = CustName };
                if (EventOpenSalesDocPickerForm != null)
                {
                    // A false result means the picker was cancelled.
                    if (EventOpenSalesDocPickerForm(salesDocPickerViewModel))
                    {
                        if (IsLaunchConvertDeliveryAdvice)
                        {
                            if (!await ClearForm(false, true))
                                return;
                        }
                        // A single picked document is loaded directly. Otherwise the checked
                        // documents are joined into one comma-separated list.
                        if (!String.IsNullOrEmpty(salesDocPickerViewModel.PickedDocNumber))
                        {
                            LoadDAForConversion(salesDocPickerViewModel.PickedDocNumber);
                            // Delivery-cost rows are taken out of the loaded lines and kept in
                            // _deliveryCostList. DeliveryCostsAdd later re-adds them at their
                            // stored prices instead of repricing them.
                            _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
                            if (SalesEntities != null)
                            {
                                try
                                {
                                    // A failure while recalculating totals is ignored, so the
                                    // loaded lines remain on screen.
                                    CalcTotals();
                                }
                                catch { }
                            }
                        }
                        else
                        {
                            string docNumber = string.Empty;
                            foreach (var deliverySelection in salesDocPickerViewModel.CheckedSalesDocData)
                            {
                                // Joins the document numbers without a leading comma. For example,
                                // DA1, DA2 and DA3 become "DA1,DA2,DA3".
                                docNumber = string.IsNullOrEmpty(docNumber) ? deliverySelection.DocumentNumber : docNumber + "," + deliverySelection.DocumentNumber;
                            }

                            IsMultipleDA = true;
                            LoadMultipleDAsForConversion(docNumber);
                            // SalesEntities is null-checked here before the list is passed on.
                            _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities == null ? null : SalesEntities.ToList(), true));
                            if (SalesEntities != null)
                            {
                                try
                                {
                                    CalcTotals();
                                }
                                catch { }
                            }
                        }
                        // Buyout cost entry is enabled and highlighted only when the loaded lines
                        // include a buyout item and the record is editable.
                        if (GridContainsBuyout() && IsRecordEnabled)
                        {
                            IsBuyoutCostEnabled = true;
                            _isBuyoutItemSelected = true;
                            BuyoutCostBackColor = "#1e90ff";
                        }
                        else
                        {
                            _isBuyoutItemSelected = false;
                        }
                    }
                    else
                    {
                        // Cancelling resets the launch flag, so the next conversion clears the
                        // form before showing the picker.
                        IsLaunchConvertDeliveryAdvice = false;
                        return;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
