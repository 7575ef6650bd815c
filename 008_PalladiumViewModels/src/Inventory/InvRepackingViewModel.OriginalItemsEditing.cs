/*
 * Handles edits to the original-items grid of the repacking screen and keeps each row's quantity,
 * weight and cost figures in step. AfterEditOriginalItems branches on the edited column. A
 * part-number edit looks up inventory details, extended on-hand data and location to fill the row,
 * while the other columns normalise the entered value. Every path that gets past the early returns
 * recomputes the row's derived totals, then calls CalcWeight. CalcWeight sums both grids into the
 * screen totals. ValidateGridAddNewIfNeeded keeps a blank entry row available in each grid.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Transactions;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.Inventory;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        public async void AfterEditOriginalItems(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false)
        {
            // The auto-search text is cleared on every call, including when the screen is closing.
            _autoSearch = string.Empty;
            // While the tag is "Closing", no edit processing happens and CalcWeight is not called.
            if (_tagName == "Closing") return;

            #region AfterEdit
            try
            {
                if (fieldName == OIEnum.PartNo.GetDescriptionAttribute())
                {
                    // The typed number is saved before the row is replaced, so every field of the
                    // row starts from a fresh entity before it is refilled.
                    var num = OriginalItems.ElementAt(row).Number;
                    OriginalItems[row] = new RepackingItemsEntity();
                    // An emptied part cell leaves a blank row; totals are recalculated, and no
                    // lookup is made.
                    if (string.IsNullOrEmpty(num)) { CalcWeight(); return; }
                    try
                    {
                        var part = string.Empty;

                        var invDetails = new InventoryEntity();
                        invDetails = await _invRepackingDB.GetInvDetails(num, num);

                        decimal priceToUse;
                        if (invDetails != null)
                        {
                            part = invDetails.PartNumber;

                            OriginalItems.ElementAt(row).Number = part;
                            OriginalItems.ElementAt(row).Quantity = 1;
                            OriginalItems.ElementAt(row).Description = invDetails.Description;
                            OriginalItems.ElementAt(row).UnitWeight = invDetails.Mass;
                            if (invDetails.IsInvSerialType)
                            {
                                OriginalItems.ElementAt(row).SerialLot = "Unassigned";
                            }

                            OriginalItems.ElementAt(row).IsInventorySerialNumberType = invDetails.IsInvSerialType;
                            OriginalItems.ElementAt(row).SerialDimensionFlag = invDetails.IsSerialDimensionExist;

                            // The fallback cost is the last purchase price divided by BuyToStock
                            // and rounded to 4 places. A zero BuyToStock makes the decimal
                            // division throw, which ends in the outer catch.
                            priceToUse = Math.Round(invDetails.LastPPUnit / invDetails.BuyToStock, 4);
                            OriginalItems.ElementAt(row).Location = await FetchInvLocation(part);
                        }
                        else
                        {
                            // When no inventory record matches, the row is cleared, the part cell
                            // gets focus and the picker opens with the typed text. The method
                            // returns here without calling CalcWeight.
                            OriginalItems[row] = new RepackingItemsEntity();
                            FocusedOriginalItemGridCell(row, OIEnum.PartNo.GetDescriptionAttribute());
                            OpenPickerOriginalItem(row, OIEnum.PartNo.GetDescriptionAttribute(), num);
                            return;
                        }

                        // Serial data belonging to the row's previous part is dropped.
                        OriginalItems.ElementAt(row).UserData = null;
                        var invExtDetails = new InvExtEntity();
                        invExtDetails = await _invRepackingDB.GetInvExtDetails(part, OriginalItems.ElementAt(row).Location);
                        var invExtOH = invExtDetails.OnHand;
                        // With no stock on hand, the derived last purchase price is used;
                        // otherwise the cost is the average stock value, e.g. Value 250 over
                        // OnHand 100 gives 2.5.
                        if (invExtOH <= 0)
                        {
                            OriginalItems.ElementAt(row).UnitCost = priceToUse;
                        }
                        else
                        {
                            OriginalItems.ElementAt(row).UnitCost = Math.Round(invExtDetails.Value / invExtOH, 4);
                        }

                        // Quantity is 1 at this point, so the amount equals the unit cost. It is
                        // recomputed again from quantity and unit cost near the end of the method.
                        OriginalItems.ElementAt(row).Amount = OriginalItems.ElementAt(row).UnitCost;

                        if (OriginalItems.ElementAt(row).SerialDimensionFlag)
                        {
                            RefreshSerialNumbersOriginalItems(row);
                        }

                        // A new blank row may be appended here, so the collection is rebuilt and
                        // the edited row reselected afterwards.
                        ValidateGridAddNewIfNeeded();

                        // The property gets a new collection holding the same row entities, and
                        // SelectedOriginalItems is taken from that new collection.
                        OriginalItems = new ObservableCollection<RepackingItemsEntity>(OriginalItems);
                        SelectedOriginalItems = OriginalItems.ElementAt(row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }

                if (fieldName == OIEnum.Quantity.GetDescriptionAttribute())
                {
                    // A zero quantity becomes 1 and a negative one is made positive, so later
                    // divisions by Quantity get a positive value after a quantity edit.
                    if (OriginalItems.ElementAt(row).Quantity == 0) OriginalItems.ElementAt(row).Quantity = 1;
                    if (OriginalItems.ElementAt(row).Quantity < 0)
                    {
                        OriginalItems.ElementAt(row).Quantity = OriginalItems.ElementAt(row).Quantity * -1;
                    }
                    OriginalItems.ElementAt(row).Quantity = Math.Round(OriginalItems.ElementAt(row).Quantity, 4);

                    // Serial checks are skipped when the edit comes from cancelling an assignment
                    // or for non-serial parts. With no serial list yet, nothing more happens.
                    if (!isCancelAssign && OriginalItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        var oldList = new List<SerialNumberEntity>();
                        oldList = OriginalItems.ElementAt(row).UserData;

                        if (oldList != null)
                        {
                            decimal totalQty;
                            totalQty = 0;

                            foreach (var item in oldList)
                            {
                                totalQty += item.Quantity;
                            }

                            // A warning appears only when serials were already assigned (total
                            // above zero), the call is not a serial/lot edit, and the new quantity
                            // differs from the assigned total. In every case with a list, the
                            // serial numbers are refreshed.
                            if (!isSerialLot && totalQty > 0 && OriginalItems.ElementAt(row).Quantity != totalQty)
                            {
                                if (OriginalItems.ElementAt(row).Quantity > totalQty)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.QuantityIncreasedMessage),
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                                if (OriginalItems.ElementAt(row).Quantity < totalQty)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.QuantityDecreasedMessage),
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                                RefreshSerialNumbersOriginalItems(row);
                            }
                            else
                            {
                                RefreshSerialNumbersOriginalItems(row);
                            }
                        }
                    }
                }

                if (fieldName == OIEnum.Weight.GetDescriptionAttribute())
                {
                    // Negative weights are made positive; zero stays zero.
                    if (OriginalItems.ElementAt(row).UnitWeight <= 0)
                    {
                        OriginalItems.ElementAt(row).UnitWeight = OriginalItems.ElementAt(row).UnitWeight * -1;
                    }
                }

                if (fieldName == OIEnum.TotalWeight.GetDescriptionAttribute())
                {
                    if (OriginalItems.ElementAt(row).TotalWeight <= 0)
                    {
                        OriginalItems.ElementAt(row).TotalWeight = OriginalItems.ElementAt(row).TotalWeight * -1;
                    }
                    try
                    {
                        // The entered total sets the unit weight, e.g. total 10 over quantity 4
                        // gives 2.5. If the division throws, as for a zero quantity, the unit
                        // weight becomes 0.
                        OriginalItems.ElementAt(row).UnitWeight = Math.Round(OriginalItems.ElementAt(row).TotalWeight / OriginalItems.ElementAt(row).Quantity, 4);
                    }
                    catch (Exception)
                    {
                        OriginalItems.ElementAt(row).UnitWeight = 0;
                    }
                }

                if (fieldName == OIEnum.UnitCost.GetDescriptionAttribute())
                {
                    if (OriginalItems.ElementAt(row).UnitCost <= 0)
                    {
                        OriginalItems.ElementAt(row).UnitCost = OriginalItems.ElementAt(row).UnitCost * -1;
                    }
                }

                if (fieldName == OIEnum.Amount.GetDescriptionAttribute())
                {
                    // Editing Amount derives the unit cost rounded to 2 places. For example, 10
                    // over quantity 3 gives 3.33, while Amount itself stays 10 because of the
                    // check below.
                    OriginalItems.ElementAt(row).UnitCost =
                        Math.Round(OriginalItems.ElementAt(row).Amount / OriginalItems.ElementAt(row).Quantity, 2);
                }


                // The column the user typed into is not overwritten. Otherwise total weight is
                // quantity times unit weight, e.g. 3 × 1.2 = 3.6.
                if (fieldName != OIEnum.TotalWeight.GetDescriptionAttribute())
                {
                    OriginalItems.ElementAt(row).TotalWeight =
                        Math.Round(OriginalItems.ElementAt(row).Quantity * OriginalItems.ElementAt(row).UnitWeight, 2);
                }

                // Amount likewise becomes quantity times unit cost unless Amount was the edited
                // column.
                if (fieldName != OIEnum.Amount.GetDescriptionAttribute())
                {
                    OriginalItems.ElementAt(row).Amount =
                        Math.Round(OriginalItems.ElementAt(row).Quantity * OriginalItems.ElementAt(row).UnitCost, 2);
                }
            }
            catch (Exception ex)
            {
                // Any failure in the edit shows the error, resets the row to an empty entity and
                // moves focus to its Quantity cell.
                ErrorDialog.ShowDialog(ex, false);
                OriginalItems[row] = new RepackingItemsEntity();
                FocusedOriginalItemGridCell(row, OIEnum.Quantity.GetDescriptionAttribute());
            }

            #endregion AfterEdit

            CalcWeight();
        }

        public void FocusedOriginalItemGridCell(int row, string fieldName)
        {
            // The focus request is raised only when a handler is attached.
            if (EventFocusedOriginalItemGridCell != null) EventFocusedOriginalItemGridCell(row, fieldName);
        }

        /// <summary>
        /// Each grid gets a new blank row only when none of its rows has an empty number or zero
        /// quantity. Focus then moves to the new row's part-number cell.
        /// </summary>
        private void ValidateGridAddNewIfNeeded()
        {
            var addNew = false;
            foreach (var item in OriginalItems)
            {
                if (string.IsNullOrEmpty(item.Number) || item.Quantity == 0)
                {
                    addNew = true;
                }
            }
            if (!addNew)
            {
                OriginalItems.Add(new RepackingItemsEntity());
                EventFocusedOriginalItemGridCell(OriginalItems.Count - 1, OIEnum.PartNo.GetDescriptionAttribute());
            }

            addNew = false;
            foreach (var item in RepackagedItems)
            {
                if (string.IsNullOrEmpty(item.Number) || item.Quantity == 0)
                {
                    addNew = true;
                }
            }
            if (!addNew)
            {
                RepackagedItems.Add(new RepackingItemsEntity());
                EventFocusedRepackItemGridCell(RepackagedItems.Count - 1, OIEnum.PartNo.GetDescriptionAttribute());
            }
        }

        /// <summary>
        /// Screen totals are rebuilt from scratch on each call by summing every row's TotalWeight
        /// and Amount, with blank rows counting as their entity values.
        /// </summary>
        private void CalcWeight()
        {
            decimal oWeight = 0;
            decimal rWeight = 0;
            decimal oCost = 0;
            decimal rCost = 0;

            foreach (var item in OriginalItems)
            {
                oWeight = oWeight + item.TotalWeight;
                oCost = oCost + item.Amount;
            }

            foreach (var item in RepackagedItems)
            {
                rWeight = rWeight + item.TotalWeight;
                rCost = rCost + item.Amount;
            }

            OriginalWeight = oWeight;
            RepackagedWeight = rWeight;
            OriginalCost = oCost;
            RepackagedCost = rCost;

            // The colour-update event fires after all four totals are set, so handlers see the new
            // values; GoodToGo runs last.
            if (EventSetForecolor != null) EventSetForecolor();

            GoodToGo();
        }
    }
}
