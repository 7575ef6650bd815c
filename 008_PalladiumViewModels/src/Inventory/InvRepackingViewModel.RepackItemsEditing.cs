/*
 * Handles picker actions and cell edits on the repackaged-items grid of the inventory repacking
 * screen. OpenPickerRepackItem chooses by column: the item-number column opens the inventory
 * picker and writes the picks through PopulateResultsToRepackItemsGrid, the location column
 * toggles serial rows between assigned and unassigned, and the serial/lot button refreshes serial
 * numbers. AfterEditRepackItems is the central recalculation: it reloads item details when the
 * number changes, normalizes quantity and weights, keeps total weight, amount and unit cost in
 * step, then calls CalcWeight. The view is reached only through event delegates, whose false
 * return cancels the action, and _autoSearch is cleared after each use so a search term is never
 * reused.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpf.Core;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using Palladium.Model;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        #region Other Methods
        /// <summary>
        /// Compares fieldName with the description strings of OIEnum members to choose a branch;
        /// any exception, including those from the awaited serial-type lookup, ends in ErrorDialog
        /// instead of reaching the caller.
        /// </summary>
        private async void OpenPickerRepackItem(int row, string fieldName, string searchText = "")
        {
            try
            {
                // hanapin sya locally at sa inventory grid
                if (String.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.InvNo, true)) == 0)
                {
                    if (EventOpenInventoryPickerForm != null)
                    {
                        // The picker is seeded with the pending _autoSearch text, which is cleared
                        // right away so the next open starts with no search.
                        InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.Regular, "", _autoSearch, false, "REGULAR", "", false, false, "", false, false);
                        _autoSearch = string.Empty;

                        inventoryPickerViewModel.InitializeData(true);

                        // A false return from the view's handler means the picker was cancelled,
                        // so no row is overwritten.
                        if (!EventOpenInventoryPickerForm(row, fieldName, inventoryPickerViewModel))
                            return;

                        PopulateResultsToRepackItemsGrid(row, fieldName, inventoryPickerViewModel);
                    }
                }
                else if (String.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.Location, true)) == 0)
                {
                    // For serial rows, a location change is refused with a warning as soon as any
                    // serial entry has a LastDoc value; this check runs before the location picker
                    // opens.
                    if (RepackagedItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        #region validations unassign serial tties
                        List<SerialNumberEntity> itemLocationPickerPickedList_p = new List<SerialNumberEntity>();
                        itemLocationPickerPickedList_p = RepackagedItems.ElementAt(row).UserData;
                        if (itemLocationPickerPickedList_p != null)
                        {

                            for (int j = 0; j < itemLocationPickerPickedList_p.Count; j++)
                            {
                                if (!string.IsNullOrEmpty(itemLocationPickerPickedList_p[j].LastDoc))
                                {
                                    MessageBox.Show(string.Format(SystemVariables.LocationNotChangeInvRepackMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    return;
                                }
                            }
                        }
                        #endregion        
                    }

                    if (EventOpenInventoryLocationPicker != null)
                    {
                        String invNo = RepackagedItems.ElementAt(row).Number;
                        // A false return cancels the location change, so GetWarehouseDetailsRI
                        // runs only after a confirmed pick.
                        if (!EventOpenInventoryLocationPicker(row, invNo, true, 1))
                            return;
                        GetWarehouseDetailsRI(row);
                    }

                    // Each serial entry keeps a backup in its Old* fields. When the first entry's
                    // OldLocation is set, the earlier assignment is restored; otherwise the
                    // current values are backed up and cleared, so repeated location changes
                    // switch back and forth.
                    if (RepackagedItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        List<SerialNumberEntity> serialUserData = new List<SerialNumberEntity>();
                        serialUserData = RepackagedItems.ElementAt(row).UserData;

                        if (serialUserData != null)
                        {
                            if (!string.IsNullOrEmpty(serialUserData[0].OldLocation))
                            {
                                RepackagedItems.ElementAt(row).SerialLot = "Assigned";

                                decimal updatedQty = decimal.Zero;

                                foreach (var item in serialUserData)
                                {
                                    item.SerialNumber = item.OldSerialNumber;
                                    item.Location = item.OldLocation;
                                    item.Quantity = item.OldQuantity;
                                    item.ExpiryDate = item.OldExpiryDate;
                                    item.LastDoc = item.OldLastDoc;

                                    item.OldSerialNumber = string.Empty;
                                    item.OldLocation = string.Empty;
                                    item.OldQuantity = 1;
                                    item.OldExpiryDate = DateTime.Now;
                                    item.OldLastDoc = string.Empty;

                                    // The row quantity becomes the sum of the restored entries;
                                    // for example, old quantities 1, 1 and 2 give a row quantity
                                    // of 4.
                                    updatedQty += item.Quantity;
                                }
                                if (updatedQty != RepackagedItems.ElementAt(row).Quantity)
                                {
                                    RepackagedItems.ElementAt(row).Quantity = updatedQty;
                                }
                            }
                            else
                            {
                                RepackagedItems.ElementAt(row).SerialLot = "Unassigned";

                                int type = 1;

                                try
                                {
                                    // If the lookup fails, type stays 1, so each cleared entry
                                    // gets quantity zero; any other type gives each entry a
                                    // quantity of 1.
                                    type = await _salesDB.GetInvSerialType(RepackagedItems.ElementAt(row).Number);
                                }
                                catch (Exception ex)
                                {
                                    ErrorDialog.ShowDialog(ex);
                                }

                                foreach (var item in serialUserData)
                                {
                                    item.OldSerialNumber = item.SerialNumber;
                                    item.OldLocation = item.Location;
                                    item.OldQuantity = item.Quantity;
                                    item.OldExpiryDate = item.ExpiryDate;
                                    item.OldLastDoc = item.LastDoc;

                                    item.SerialNumber = string.Empty;
                                    item.Location = string.Empty;

                                    if (type == 1) item.Quantity = decimal.Zero;
                                    else item.Quantity = 1;

                                    item.ExpiryDate = DateTime.Now;
                                    item.LastDoc = string.Empty;
                                }
                                // Recalculation runs only when the row has serial data; a serial
                                // row with null UserData skips both the refresh and
                                // AfterEditRepackItems.
                                RefreshSerialNumbersRepackItems(row);
                            }

                            // Passed the location field name, so only the general total-weight and
                            // amount updates apply to this row.
                            AfterEditRepackItems(fieldName, row, false);

                            return;
                        }


                    }
                }
                else if (String.Compare(fieldName, EnumHelper.GetDescriptionAttribute(OIEnum.SerialLotButton, true)) == 0)
                {
                    // The serial/lot button does nothing until the row has an item number and a
                    // nonzero quantity.
                    if (String.IsNullOrEmpty(RepackagedItems.ElementAt(row).Number))
                    {
                        return;
                    }

                    if (RepackagedItems.ElementAt(row).Quantity == 0)
                    {
                        return;
                    }

                    RefreshSerialNumbersRepackItems(row);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Writes picked items to consecutive rows starting at row, so rows row through row plus
        /// picks minus one must already exist, or ElementAt throws. Each pick first gets its number
        /// handled as an item-number edit.
        /// </summary>
        private void PopulateResultsToRepackItemsGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            _autoSearch = string.Empty;
            int j = 0;
            decimal DefSaleQty = decimal.One;
            bool IsPress = false;

            // i-exclude ang serial/dimension dahil editing lang at di mao ni adding
            foreach (InventoryEntity _obj in inventoryPickerViewModel.PickedInventoryList)
            {
                RepackagedItems.ElementAt(row + j).Number = _obj.PartNumber;
                AfterEditRepackItems(fieldName, row + j, false);

                // Rows with serial dimensions keep the quantity set by the item-number handling;
                // other rows get the item's default sale quantity.
                if (!RepackagedItems.ElementAt(row + j).SerialDimensionFlag)
                {
                    DefSaleQty = _obj.DefSaleQty;
                    // A default of 0 becomes 1. Quantity 1 sets IsPress, which is passed as
                    // isCancelAssign and skips the serial resync; for example, a default of 12
                    // leaves IsPress false.
                    if (DefSaleQty == 0) DefSaleQty = 1;

                    if (DefSaleQty == 1)
                        IsPress = true;
                    else
                        IsPress = false;

                    RepackagedItems.ElementAt(row + j).Quantity = DefSaleQty;
                    AfterEditRepackItems(EnumHelper.GetDescriptionAttribute(OIEnum.Qty, true), row + j, IsPress);
                }
                j++;
            }
        }
        /// <summary>
        /// The index handler is raised before FieldName and SelectedRowIndex are read, and those
        /// two values then choose the field and row to recalculate.
        /// </summary>
        private void RepackItemsAfterEdit()
        {
            if (EventRepackItemsGetIndexOfCell != null)
            {
                EventRepackItemsGetIndexOfCell();
            }
            AfterEditRepackItems(FieldName, SelectedRowIndex, false);
        }

        /// <summary>
        /// isCancelAssign skips the serial resync after a quantity edit, and isSerialLot suppresses
        /// the quantity-mismatch warnings. While _tagName is "Closing", nothing is recalculated,
        /// not even CalcWeight. A failed edit resets the row to an empty entity.
        /// </summary>
        public async void AfterEditRepackItems(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false)
        {
            _autoSearch = string.Empty;

            if(_tagName == "Closing")
            {
                return;
            }

            try
            {
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.InvNo, true))
                {
                    // The code is read before the row is replaced, because the fresh entity has no
                    // number.
                    var code = RepackagedItems.ElementAt(row).Number;

                    // Replacing the row discards every field of the earlier item, so nothing from
                    // it carries over.
                    RepackagedItems[row] = new RepackingItemsEntity();

                    // An empty number leaves a blank row, and only the weight totals are
                    // refreshed.
                    if (string.IsNullOrEmpty(code))
                    {
                        CalcWeight();
                        return;
                    }


                    try
                    {
                        string part = string.Empty;

                        InventoryEntity objInv = new InventoryEntity();
                        objInv = await _invRepackingDB.GetInvDetails(code, code);

                        decimal priceToUse;

                        if (objInv != null)
                        {
                            part = objInv.PartNumber;
                            RepackagedItems.ElementAt(row).Number = part;
                            RepackagedItems.ElementAt(row).Quantity = decimal.One;
                            RepackagedItems.ElementAt(row).Description = objInv.Description;
                            RepackagedItems.ElementAt(row).UnitWeight = objInv.Mass;

                            if (objInv.IsInvSerialType)
                            {
                                RepackagedItems.ElementAt(row).SerialLot = "Unassigned";
                            }

                            RepackagedItems.ElementAt(row).IsInventorySerialNumberType = objInv.IsInvSerialType;
                            RepackagedItems.ElementAt(row).SerialDimensionFlag = objInv.IsSerialDimensionExist;

                            // Fallback unit cost: LastPPUnit divided by BuyToStock, rounded to 4
                            // places; for example, 120 / 12 gives 10.0000.
                            priceToUse = Math.Round(objInv.LastPPUnit / objInv.BuyToStock, 4);

                            RepackagedItems.ElementAt(row).Location = await FetchInvLocation(part);
                        }
                        else
                        {
                            // When no item matches, the row is cleared, the number cell is
                            // focused, and the picker opens with the typed code as searchText.
                            RepackagedItems[row] = new RepackingItemsEntity();

                            FocusedRepackItemGridCell(row, EnumHelper.GetDescriptionAttribute(OIEnum.InvNo, true));

                            OpenPickerRepackItem(row, EnumHelper.GetDescriptionAttribute(OIEnum.InvNo, true), code);

                            return;
                        }

                        // Serial data from any earlier item is dropped, so serial numbers must be
                        // assigned again.
                        RepackagedItems.ElementAt(row).UserData = null;

                        InvExtEntity objInvExt = new InvExtEntity();

                        objInvExt = await _invRepackingDB.GetInvExtDetails(part, RepackagedItems.ElementAt(row).Location);

                        decimal onHand = objInvExt.OnHand;

                        // With stock on hand, unit cost is stock value over on-hand; for example,
                        // 250 / 20 gives 12.5000. Zero or negative on-hand uses the purchase-based
                        // price instead.
                        if (onHand <= decimal.Zero)
                        {
                            RepackagedItems.ElementAt(row).UnitCost = priceToUse;
                        }
                        else
                        {
                            RepackagedItems.ElementAt(row).UnitCost = Math.Round(objInvExt.Value / onHand, 4);
                        }

                        // Quantity was just set to 1, so the amount equals the unit cost.
                        RepackagedItems.ElementAt(row).Amount = RepackagedItems.ElementAt(row).UnitCost;

                        if (RepackagedItems.ElementAt(row).SerialDimensionFlag)
                        {
                            RefreshSerialNumbersRepackItems(row);
                        }

                        ValidateGridAddNewIfNeeded();

                        // The collection is replaced by a copy of itself, so the grid receives a
                        // new instance; the selected item is then read from that new collection.
                        RepackagedItems = new ObservableCollection<RepackingItemsEntity>(RepackagedItems);

                        SelectedRepackagedItems = RepackagedItems.ElementAt(row);
                    }
                    catch (Exception ex)
                    {
                        // Rethrown so the outer handler shows the error, resets the row and
                        // focuses the quantity cell.
                        throw ex;
                    }
                }

                #region Qty
                // Quantity is made usable: 0 becomes 1, a negative value becomes its absolute
                // value, and the result is rounded to 4 places; for example, -2.5 becomes 2.5.
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Qty, true))
                {
                    // auto set 0 qty to 1
                    if (RepackagedItems.ElementAt(row).Quantity == decimal.Zero)
                        RepackagedItems.ElementAt(row).Quantity = decimal.One;

                    if (RepackagedItems.ElementAt(row).Quantity < decimal.Zero)
                        RepackagedItems.ElementAt(row).Quantity = RepackagedItems.ElementAt(row).Quantity * decimal.MinusOne;

                    RepackagedItems.ElementAt(row).Quantity = Math.Round(RepackagedItems.ElementAt(row).Quantity, 4);

                    // update serial when there's any qty change
                    if (!isCancelAssign && RepackagedItems.ElementAt(row).IsInventorySerialNumberType)
                    {
                        List<SerialNumberEntity> serialUserData = new List<SerialNumberEntity>();
                        serialUserData = RepackagedItems.ElementAt(row).UserData;

                        if (serialUserData != null)
                        {
                            // Sums the entry quantities so the serial total can be compared with
                            // the row quantity.
                            decimal updatedQty = 0;
                            foreach (var item in serialUserData)
                            {
                                updatedQty += item.Quantity;
                            }

                            // Warns only when serials hold a positive total that differs from the
                            // row quantity; for example, row quantity 5 against a serial total of
                            // 3 gives the increased warning. Both branches refresh the serial
                            // numbers.
                            if (!isSerialLot && updatedQty > 0 && RepackagedItems.ElementAt(row).Quantity != updatedQty)
                            {
                                if (RepackagedItems.ElementAt(row).Quantity > updatedQty)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.QuantityIncreasedMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                                if (RepackagedItems.ElementAt(row).Quantity < updatedQty)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.QuantityDecreasedMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }

                                RefreshSerialNumbersRepackItems(row);
                            }
                            else
                            {
                                RefreshSerialNumbersRepackItems(row);
                            }

                        }
                    }

                }
                #endregion

                #region Unit Weight
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.UnitWeight, true))
                {
                    // A negative unit weight becomes positive; zero stays zero, since 0 times -1
                    // is 0.
                    if (RepackagedItems.ElementAt(row).UnitWeight <= decimal.Zero)
                    {
                        RepackagedItems.ElementAt(row).UnitWeight = RepackagedItems.ElementAt(row).UnitWeight * decimal.MinusOne;
                    }
                }
                #endregion

                #region Total Weight
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.TotalWeight, true))
                {
                    if (RepackagedItems.ElementAt(row).TotalWeight <= decimal.Zero)
                    {
                        RepackagedItems.ElementAt(row).TotalWeight = RepackagedItems.ElementAt(row).TotalWeight * decimal.MinusOne;
                    }
                    try
                    {
                        // The entered total drives the unit weight, for example 10 / 4 gives
                        // 2.5000; a zero quantity throws DivideByZeroException, which is caught,
                        // and the unit weight becomes zero.
                        RepackagedItems.ElementAt(row).UnitWeight = Math.Round(RepackagedItems.ElementAt(row).TotalWeight / RepackagedItems.ElementAt(row).Quantity, 4);
                    }
                    catch (Exception)
                    {
                        RepackagedItems.ElementAt(row).UnitWeight = decimal.Zero;
                    }
                }
                #endregion

                #region Update Total Weight
                // For every edit except total weight, the total is rebuilt from quantity times
                // unit weight, rounded to 2 places, so the last edited side always wins.
                if (fieldName != EnumHelper.GetDescriptionAttribute(OIEnum.TotalWeight, true))
                {
                    RepackagedItems.ElementAt(row).TotalWeight = Math.Round(RepackagedItems.ElementAt(row).Quantity * RepackagedItems.ElementAt(row).UnitWeight, 2);
                }
                #endregion

                #region Amount
                // A price edit recomputes the amount from unit cost and quantity.
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Price, true))
                {
                    RepackagedItems.ElementAt(row).Amount = Math.Round(RepackagedItems.ElementAt(row).UnitCost * RepackagedItems.ElementAt(row).Quantity, 2);
                }
                #endregion

                #region Unit Price
                if (fieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Amount, true))
                {
                    // An amount edit recomputes unit cost to 2 places; for example, amount 100
                    // over quantity 3 gives 33.33. A zero quantity throws here and goes to the
                    // outer handler.
                    RepackagedItems.ElementAt(row).UnitCost = Math.Round(RepackagedItems.ElementAt(row).Amount / RepackagedItems.ElementAt(row).Quantity, 2);
                }
                #endregion

                #region Update Amount
                // Every edit except an amount edit rebuilds the amount from quantity times unit
                // cost, rounded to 2 places.
                if (fieldName != EnumHelper.GetDescriptionAttribute(OIEnum.Amount, true))
                {
                    RepackagedItems.ElementAt(row).Amount = Math.Round(RepackagedItems.ElementAt(row).Quantity * RepackagedItems.ElementAt(row).UnitCost, 2);
                }
                #endregion
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // On any failure the row is reset to an empty entity and focus moves to its
                // quantity cell.
                RepackagedItems[row] = new RepackingItemsEntity();

                FocusedRepackItemGridCell(row, EnumHelper.GetDescriptionAttribute(OIEnum.Qty, true));
            }

            // Reached after both a completed edit and a handled failure, so the weight totals
            // always reflect the current rows.
            CalcWeight();
        }

        /// <summary>
        /// Raises EventFocusedOriginalItemGridCell with the row and column when a handler is
        /// attached; otherwise does nothing.
        /// </summary>
        public void FocusedRepackItemGridCell(int row, string fieldName)
        {
            if (EventFocusedOriginalItemGridCell != null)
            {
                EventFocusedOriginalItemGridCell(row, fieldName);
            }
        }
        #endregion
    }
}
