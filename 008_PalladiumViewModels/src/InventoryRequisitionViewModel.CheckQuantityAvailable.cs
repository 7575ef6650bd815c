/*
 * Chooses and checks the storage bin for one inventory requisition row after its location,
 * quantity or quantity type changes. The method reads the row from InventoryRequisitionEntities
 * and compares it with the bin records in _listInvBinExt, using _listInvBinExtRowid to recheck an
 * existing bin. It then writes BinLocation, BinCode and BinId back onto the row. When a bin is
 * chosen it is passed to UpdateBinQtyAssignList; when bins are enabled and no bin fits, a material
 * row falls through to OpenBinPicker. Material rows that need no picker get OldQty, OldLocation
 * and Type saved as the baseline for the next call.
 */
using System;
using System.Data;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Transactions;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        /// <summary>
        /// Re-evaluates the bin for the row at the given index. Material rows follow one of four
        /// paths: no bin yet, location changed, single existing bin to recheck, or quantity changed
        /// on any other bin. Non-material rows only look up a default bin. Every row access goes
        /// through ElementAt(row), so an index outside the collection throws and is handled by the
        /// catch below.
        /// </summary>
        private void CheckQuantityAvailable(int row)
        {
            // Any exception raised while choosing a bin, including an out-of-range row, is shown
            // through ErrorDialog and is not rethrown.
            try
            {
                decimal qty;
                var binCode = string.Empty;
                // Type holds the quantity type saved on the last committed check. If bins are
                // enabled and the user has switched between the post and return types, the old bin
                // assignment is cleared and binCode stays empty, so the "no bin" path below picks
                // again from scratch.
                if (SystemVariables.PL_BinAllow &&
                    InventoryRequisitionEntities.ElementAt(row).Type != InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                {
                    ClearBinQty(row);
                }
                else
                {
                    // Otherwise the row's current bin is carried forward and decides which path
                    // below is taken.
                    binCode = InventoryRequisitionEntities.ElementAt(row).BinLocation;
                }

                // A null or whitespace location is stored as an empty string, so the LocName
                // comparisons below never compare against null.
                InventoryRequisitionEntities.ElementAt(row).Location =
                   string.IsNullOrWhiteSpace(InventoryRequisitionEntities.ElementAt(row).Location)
                       ? string.Empty
                       : InventoryRequisitionEntities.ElementAt(row).Location;
                var locationName = InventoryRequisitionEntities.ElementAt(row).Location;
                var partNumber = InventoryRequisitionEntities.ElementAt(row).PartNumber;
                qty = 0m;

                // Type 1 checks the posted quantity and type 2 the returned quantity. Any other
                // CurrentQtyType leaves qty at 0, and the switches below then leave indexToUse at
                // -1.
                switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                {
                    case 1:
                        qty = InventoryRequisitionEntities.ElementAt(row).PostQty;
                        break;
                    case 2:
                        qty = InventoryRequisitionEntities.ElementAt(row).ReturnQty;
                        break;
                }

                // oldQty is the quantity accepted on the last committed check. The single-bin
                // recheck counts it back in, so the row is not charged twice for stock it already
                // holds.
                var oldQty = InventoryRequisitionEntities.ElementAt(row).OldQty;
                var isSerialLot = InventoryRequisitionEntities.ElementAt(row).IsSerailType;
                int rowId = string.IsNullOrEmpty(Convert.ToString(InventoryRequisitionEntities.ElementAt(row).RowId)) ? 0 : InventoryRequisitionEntities.ElementAt(row).RowId;
                // indexToUse is -1 until a matching bin record is found. updateDisplayLocation
                // marks a material row whose bin could not be settled automatically.
                int indexToUse = -1;
                bool updateDisplayLocation = false;

                // Material items get the full availability and capacity checks. Every other item
                // type only gets a default-bin lookup in the else branch at the end.
                if (InventoryRequisitionEntities.ElementAt(row).ItemType.Equals(ItemType.Material.ToInt()))
                {
                    // No bin is assigned yet, either because the row never had one or because it
                    // was just cleared above.
                    if (string.IsNullOrEmpty(binCode))
                    {
                        if (SystemVariables.PL_BinAllow)
                        {
                            switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                            {
                                case 1:
                                    // Posting needs a default bin at this location for this part
                                    // that holds enough stock. For example, with qty 5 a bin with
                                    // Avail 3 fails, unless negative inventory is allowed and the
                                    // item is not serial or lot tracked.
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                        && x.PartNumber.Equals(partNumber) && x.IsDefault
                                        && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    // Fallback when no default bin qualifies: a non-default bin
                                    // tied to this RowId is used only if exactly one such record
                                    // passes. Two or more matches leave indexToUse at -1.
                                    if (indexToUse < 0)
                                    {
                                        if (_listInvBinExt.Where(x => x.LocName.Equals(locationName)
                                            && x.PartNumber.Equals(partNumber) && x.RowId.Equals(rowId)
                                            && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot))).Count() == 1)
                                        {
                                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                            && x.PartNumber.Equals(partNumber) && x.RowId.Equals(rowId)
                                            && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                        }
                                    }
                                    break;
                                case 2:
                                    // Returning needs room in the bin, and MaximumQty 0 means no
                                    // limit. For example, with MaximumQty 100, Avail 96 and qty 5,
                                    // the sum 96+5=101 exceeds the limit and the bin is rejected.
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                        x.PartNumber.Equals(partNumber) &&
                                        x.IsDefault &&
                                        (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty));
                                    if (indexToUse < 0)
                                    {
                                        if (_listInvBinExt.Where(x => x.LocName.Equals(locationName)
                                            && x.PartNumber.Equals(partNumber) && x.RowId.Equals(rowId)
                                            && (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty)).Count() == 1)
                                        {
                                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                            && x.PartNumber.Equals(partNumber) && x.RowId.Equals(rowId)
                                            && (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty));
                                        }
                                    }
                                    break;
                            }
                        }
                        else
                        {
                            // With bins disabled, neither stock nor capacity is checked. The
                            // default bin, or else a single RowId match, is used as is.
                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                x.PartNumber.Equals(partNumber) &&
                                x.IsDefault);
                            if (indexToUse < 0)
                            {
                                if (_listInvBinExt.Where(x => x.LocName.Equals(locationName)
                                    && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                    && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber));
                                }
                            }
                        }
                        // A bin passed the checks, so it is written to all three bin fields and
                        // registered with UpdateBinQtyAssignList for this quantity.
                        if (indexToUse > -1)
                        {
                            InventoryRequisitionEntities.ElementAt(row).BinLocation = _listInvBinExt[indexToUse].BinCode;
                            InventoryRequisitionEntities.ElementAt(row).BinCode = _listInvBinExt[indexToUse].BinCode;
                            InventoryRequisitionEntities.ElementAt(row).BinId = _listInvBinExt[indexToUse].BinId;
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[indexToUse].BinCode, qty, _listInvBinExt[indexToUse].BinId);
                        }
                        else
                        {
                            // No bin passed the quantity checks, so the same default or
                            // unique-RowId search runs again without them, only to decide whether
                            // a bin can be shown on the row.
                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                x.PartNumber.Equals(partNumber) &&
                                x.IsDefault);
                            if (indexToUse < 0)
                            {
                                if (_listInvBinExt.Where(x => x.LocName.Equals(locationName)
                                    && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                    && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber));
                                }
                            }
                            if (indexToUse > -1)
                            {
                                // A blank location leaves the bin fields empty. Otherwise the
                                // first record for this location and part that is default or
                                // allowed supplies the bin shown. No quantity is assigned here.
                                InventoryRequisitionEntities.ElementAt(row).BinLocation = string.IsNullOrWhiteSpace(InventoryRequisitionEntities.ElementAt(row).Location)
                                              ? string.Empty
                                              : _listInvBinExt.Find(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && (x.IsDefault || x.IsAllowed)).BinCode;
                                InventoryRequisitionEntities.ElementAt(row).BinCode = string.IsNullOrWhiteSpace(InventoryRequisitionEntities.ElementAt(row).Location)
                                              ? string.Empty
                                              : _listInvBinExt.Find(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && (x.IsDefault || x.IsAllowed)).BinCode;
                                InventoryRequisitionEntities.ElementAt(row).BinId = string.IsNullOrWhiteSpace(InventoryRequisitionEntities.ElementAt(row).Location)
                                               ? 0
                                               : _listInvBinExt.Find(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && (x.IsDefault || x.IsAllowed)).BinId;
                            }
                            else
                            {
                                // There is no bin for this location and part at all, so the row is
                                // left with no bin.
                                InventoryRequisitionEntities.ElementAt(row).BinLocation = string.Empty;
                                InventoryRequisitionEntities.ElementAt(row).BinCode = string.Empty;
                                InventoryRequisitionEntities.ElementAt(row).BinId = 0;
                            }
                            // The quantity check failed, so when bins are enabled the user is
                            // asked to choose through the bin picker.
                            if (SystemVariables.PL_BinAllow)
                            {
                                updateDisplayLocation = true;
                            }
                        }
                    }
                    else if (locationName != InventoryRequisitionEntities.ElementAt(row).OldLocation)
                    {
                        // The location differs from the one last committed.
                        // AdjustPreviousLocationQty runs first, before a bin at the new location
                        // is searched with the same rules as the no-bin path.
                        AdjustPreviousLocationQty(row);

                        if (SystemVariables.PL_BinAllow)
                        {
                            switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                            {
                                case 1:
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                       x.PartNumber.Equals(partNumber) && x.IsDefault && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    if (indexToUse < 0)
                                    {
                                        if (_listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber) && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot))).Count() == 1)
                                        {
                                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                            x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber) && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                        }
                                    }
                                    break;
                                case 2:
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                        x.PartNumber.Equals(partNumber) &&
                                        x.IsDefault &&
                                        (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty));
                                    if (indexToUse < 0)
                                    {
                                        if (_listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber) &&
                                        (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty)).Count() == 1)
                                        {
                                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                            x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber) &&
                                            (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty));
                                        }
                                    }
                                    break;
                            }
                        }
                        else
                        {
                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                x.PartNumber.Equals(partNumber) &&
                                x.IsDefault);
                            if (indexToUse < 0)
                            {
                                if (_listInvBinExt.Where(x => x.LocName.Equals(locationName) &&
                                    x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                                    && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber));
                                }
                            }
                        }
                        if (indexToUse > -1)
                        {
                            InventoryRequisitionEntities.ElementAt(row).BinLocation = _listInvBinExt[indexToUse].BinCode;
                            InventoryRequisitionEntities.ElementAt(row).BinCode = _listInvBinExt[indexToUse].BinCode;
                            InventoryRequisitionEntities.ElementAt(row).BinId = _listInvBinExt[indexToUse].BinId;
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[indexToUse].BinCode, qty, _listInvBinExt[indexToUse].BinId);

                            // A serial or lot tracked row whose quantity changed is marked
                            // "Unassigned", so its serial or lot numbers have to be picked again.
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType && !qty.Equals(InventoryRequisitionEntities.ElementAt(row).OldQty))
                            {
                                InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned";
                            }
                        }
                        else
                        {
                            // No bin at the new location fits, so the picker is requested when
                            // bins are enabled.
                            if (SystemVariables.PL_BinAllow)
                            {
                                updateDisplayLocation = true;
                            }
                        }
                    }
                    else if (!(string.IsNullOrEmpty(Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId)) ? "0" : Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId)).Contains(','))
                    {
                        // Single-bin path: the row keeps its current bin, and that bin is
                        // rechecked against the new quantity. A BinId with empty text is read as
                        // 0.
                        long selectedbinId = string.IsNullOrEmpty(Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId))
                            ? 0 : Convert.ToInt64(InventoryRequisitionEntities.ElementAt(row).BinId);
                        // The recheck runs only if exactly one RowId-linked record matches this
                        // row, location, part and bin code. Zero or several matches send the row
                        // to the picker instead.
                        if (_listInvBinExtRowid.Where(x => x.RowId.Equals(rowId) && x.LocName.Equals(locationName) &&
                       x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode)).ToList().Count == 1)
                        {
                            if (SystemVariables.PL_BinAllow)
                            {
                                switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                                {
                                    case 1:
                                        // The row's earlier quantity is added back to
                                        // availability. For example, with Avail 2, oldQty 4 and
                                        // qty 5, the sum 2+4=6 is at least 5, so the same bin
                                        // still passes.
                                        indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                           x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode) &&
                                           (x.Avail + oldQty >= qty || (_isAllowNegInv && !isSerialLot)));
                                        break;
                                    case 2:
                                        // The earlier quantity is removed from the new load. For
                                        // example, with MaximumQty 10, Avail 8, qty 5 and oldQty
                                        // 3, the load 8+5-3=10 still fits.
                                        indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                            x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode) &&
                                            (x.MaximumQty == 0 || x.MaximumQty >= x.Avail + qty - oldQty));
                                        break;
                                }
                            }
                            else
                            {
                                // With bins disabled, the current bin is kept as long as it exists
                                // for this location and part.
                                indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                                   x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode));
                            }
                            if (indexToUse > -1)
                            {
                                InventoryRequisitionEntities.ElementAt(row).BinLocation = _listInvBinExt[indexToUse].BinCode;
                                InventoryRequisitionEntities.ElementAt(row).BinCode = _listInvBinExt[indexToUse].BinCode;
                                InventoryRequisitionEntities.ElementAt(row).BinId = _listInvBinExt[indexToUse].BinId;
                                // The quantity is re-registered against the bin code and BinId the
                                // row already had before this check.
                                UpdateBinQtyAssignList(row, partNumber, binCode, qty, selectedbinId);
                                // On this path a serial or lot row is always marked "Unassigned"
                                // once its bin is confirmed, whether or not the quantity changed.
                                if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                                {
                                    InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                }
                            }
                            else
                            {
                                if (SystemVariables.PL_BinAllow)
                                {
                                    updateDisplayLocation = true;
                                }
                            }
                        }
                        else
                        {
                            // The row's RowId-linked bin record is missing or not unique, so the
                            // picker is requested when bins are enabled.
                            if (SystemVariables.PL_BinAllow)
                            {
                                updateDisplayLocation = true;
                            }
                        }
                    }
                    else if (!qty.Equals(InventoryRequisitionEntities.ElementAt(row).OldQty))
                    {
                        // The row holds a BinId whose text contains a comma, and its quantity
                        // changed. The split cannot be adjusted automatically, so the picker is
                        // always requested, even when bins are disabled.
                        updateDisplayLocation = true;
                    }

                    // The picker is opened only for material rows, and not while
                    // IsAdjustWithoutChangeInQty is set. In both cases the baseline is left
                    // unchanged.
                    if (updateDisplayLocation)
                    {
                        if (InventoryRequisitionEntities.ElementAt(row).ItemType.Equals(ItemType.Material.ToInt()) && !IsAdjustWithoutChangeInQty)
                        {
                            OpenBinPicker(row);
                        }
                    }
                    else
                    {
                        // The bin settled without user input, so this quantity, location and
                        // quantity type become the baseline that the next call compares against.
                        InventoryRequisitionEntities.ElementAt(row).OldQty = qty;
                        InventoryRequisitionEntities.ElementAt(row).OldLocation = locationName;
                        InventoryRequisitionEntities.ElementAt(row).Type = InventoryRequisitionEntities.ElementAt(row).CurrentQtyType;
                    }
                }
                else
                {

                    // Non-material rows take the default bin for this location and part, or a
                    // single RowId match, with no availability or capacity check. Their baseline
                    // fields are not updated.
                    indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) &&
                        x.PartNumber.Equals(partNumber) &&
                        x.IsDefault);
                    if (indexToUse < 0)
                    {
                        if (_listInvBinExt.Where(x => x.LocName.Equals(locationName) &&
                            x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber)).Count() == 1)
                        {
                            indexToUse = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName)
                            && x.RowId.Equals(rowId) && x.PartNumber.Equals(partNumber));
                        }
                    }
                    if (indexToUse > -1)
                    {
                        InventoryRequisitionEntities.ElementAt(row).BinLocation = _listInvBinExt[indexToUse].BinCode;
                        InventoryRequisitionEntities.ElementAt(row).BinCode = _listInvBinExt[indexToUse].BinCode;
                        InventoryRequisitionEntities.ElementAt(row).BinId = _listInvBinExt[indexToUse].BinId;
                        UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[indexToUse].BinCode, qty, _listInvBinExt[indexToUse].BinId);
                    }
                    else
                    {
                        // With no matching bin record, a non-material row is left with no bin.
                        InventoryRequisitionEntities.ElementAt(row).BinLocation = string.Empty;
                        InventoryRequisitionEntities.ElementAt(row).BinCode = string.Empty;
                        InventoryRequisitionEntities.ElementAt(row).BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is reported to the user, and the row keeps whatever bin fields were
                // already written before the failure.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
