/*
 * Picks a storage bin for one sales line and decides whether the user must choose bins by hand.
 * CheckQuantityAvailable reads the line at a given index of SalesEntities and searches
 * _listInvBinExt for a record with the same location name and part number. The search tries a
 * stocking bin first, then a default bin, then a bin whose RowId matches the line, but only when
 * exactly one such bin exists. A match is copied into the line's BinLocation, BinCode and BinId.
 * If the line needs a manual choice, it is handed to OpenInvLocationBinPicker; otherwise OldQty
 * and OldLocation are saved as the baseline for the next call.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Windows;
    using System.Windows.Controls;
    using DevExpress.Xpf.Grid;
    using GalaSoft.MvvmLight.CommandWpf;
    using GalaSoft.MvvmLight.Messaging;
    using Common.Constants;
    using Common.Enums;
    using Common.Helpers;
    using Common.Shared;
    using CustomControls;
    using Entities;
    using System.Linq;
    using System.Data;
    using System.Collections.ObjectModel;
    using System.Windows.Threading;

    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {

        /// <summary>
        /// Works on the line at index row and changes only that line and the bin lists. The branch
        /// depends on the line's state: no bin yet, location changed since the last accepted check,
        /// a single bin already set, or several bin ids already set. Any exception is caught and
        /// shown through ErrorDialog, so callers never see a failure.
        /// </summary>
        public void CheckQuantityAvailable(int row)
        {
            try
            {
                // While _isInCRRecord is set, the method returns at once and leaves the line and
                // both bin lists unchanged.
                if (_isInCRRecord)
                {
                    return;
                }

                // Each ElementAt call walks SalesEntities again, so the line's fields are read
                // once here and reused in the search predicates below.
                var locationName = SalesEntities.ElementAt(row).Location;
                var partNumber = SalesEntities.ElementAt(row).Number;
                var qty = SalesEntities.ElementAt(row).Qty;
                var oldQty = SalesEntities.ElementAt(row).OldQty;
                var binCode = SalesEntities.ElementAt(row).BinLocation;
                // Falls back to 0 when the RowId's string form is empty, so the RowId comparisons
                // below always get a value.
                var rowId = string.IsNullOrEmpty(Convert.ToString(SalesEntities.ElementAt(row).RowId)) ? 0 : SalesEntities.ElementAt(row).RowId;
                var isSerialLot = SalesEntities.ElementAt(row).IsInventorySerial;
                // -1 means no bin record matched, the same sentinel that List.FindIndex returns.
                var dupIdx = -1;
                var isOpenPicker = false;
                // Kept as a string because a line can hold several bin ids separated by commas,
                // which the branch at 222 tests for.
                var currBinId = Convert.ToString(SalesEntities.ElementAt(row).BinId);

                // Only lines with Type 1 go through bin checks and the picker; every other type
                // gets a plain bin lookup with no stock test at 276.
                if (SalesEntities.ElementAt(row).Type == 1)
                {
                    // An empty bin code means no bin is assigned yet, so one is chosen
                    // automatically.
                    if (string.IsNullOrEmpty(binCode))
                    {
                        if (SystemVariables.PL_BinAllow)
                        {
                            // For invoices a bin qualifies if Avail covers qty, or if negative
                            // inventory is allowed and the part is not serial or lot tracked. For
                            // example, with Avail 3 and qty 5 and _isAllowNegInv set, a non-serial
                            // part is accepted but a serial part is rejected.
                            if (_transactionType == ARSalesType.Invoice)
                            {
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                if (dupIdx < 0)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    // The RowId tier is used only when exactly one bin matches.
                                    // With two matching bins Count() is 2, so dupIdx stays -1 and
                                    // the code falls through to the no-stock fallback.
                                    if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot))).Count() == 1)
                                    {
                                        dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    }

                                }
                            }
                            else if (_transactionType == ARSalesType.PickingList)
                            {
                                // Picking lists have no negative-inventory exception: the bin must
                                // have Avail of at least qty. For any transaction type other than
                                // Invoice or PickingList, dupIdx stays -1 here.
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin && x.Avail >= qty);
                                if (dupIdx < 0)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && x.Avail >= qty);
                                    if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && x.Avail >= qty).Count() == 1)
                                    {
                                        dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && x.Avail >= qty);
                                    }
                                }
                            }
                        }
                        else
                        {
                            // With PL_BinAllow off, stock is not checked, so the first stocking,
                            // default or single RowId bin is accepted whatever its Avail.
                            dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                            if (dupIdx < 0)
                            {
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                                if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber));
                                }
                            }

                        }

                        if (dupIdx > -1)
                        {
                            SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                            SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                            SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                            // Only a bin that passed the stock test is recorded through
                            // UpdateBinQtyAssignList. The fallback at 102 sets the line's bin
                            // fields without calling it.
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[dupIdx].BinCode, qty, _listInvBinExt[dupIdx].BinId);
                        }
                        else
                        {

                            // No bin had enough stock, so the same three-tier search is repeated
                            // without the stock condition. The line still shows a bin, but the
                            // picker is opened when bin checking is on.
                            dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                            if (dupIdx < 0)
                            {
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                                if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber));
                                }
                            }

                            if (dupIdx > -1)
                            {
                                SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                            }
                            else
                            {
                                // With no bin for this location and part, all three bin fields are
                                // cleared and BinId is set to 0.
                                SalesEntities.ElementAt(row).BinLocation = string.Empty;
                                SalesEntities.ElementAt(row).BinCode = string.Empty;
                                SalesEntities.ElementAt(row).BinId = 0;
                            }

                            if (SystemVariables.PL_BinAllow)
                            {
                                isOpenPicker = true;
                            }
                        }
                    }
                    else if (locationName != SalesEntities.ElementAt(row).OldLocation)
                    {
                        // Called before the new search, while the line's fields still hold the old
                        // assignment.
                        AdjustPreviousLocationQty(row);
                        if (SystemVariables.PL_BinAllow)
                        {
                            if (_transactionType == ARSalesType.Invoice)
                            {
                                // Same stock rule as 54: Avail must cover qty unless negative
                                // inventory is allowed for a non-serial part.
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                if (dupIdx < 0)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot))).Count() == 1)
                                    {
                                        dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                                    }

                                }
                            }
                            else if (_transactionType == ARSalesType.PickingList)
                            {
                                // Same rule as 67: picking lists require Avail of at least qty,
                                // with no negative-inventory exception.
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin && x.Avail >= qty);
                                if (dupIdx < 0)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && x.Avail >= qty);
                                    if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && x.Avail >= qty).Count() == 1)
                                    {
                                        dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.RowId == rowId && x.Avail >= qty);
                                    }

                                }
                            }
                        }
                        else
                        {
                            dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                            if (dupIdx < 0)
                            {
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                                if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber));
                                }
                            }

                        }

                        if (dupIdx > -1)
                        {
                            SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                            SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                            SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                            // Entries in _listInvBinExtRowid for this line's RowId are dropped
                            // before UpdateBinQtyAssignList runs, so only the assignment for the
                            // new bin is kept.
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == SalesEntities.ElementAt(row).RowId);
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[dupIdx].BinCode, qty, _listInvBinExt[dupIdx].BinId);
                            // A serial line whose quantity changed is marked Unassigned, unless
                            // its SerialOrLot is already Assigned.
                            if (SalesEntities.ElementAt(row).IsInventorySerial && (SalesEntities.ElementAt(row).Qty != SalesEntities.ElementAt(row).OldQty) && !SalesEntities.ElementAt(row).SerialOrLot.Equals("Assigned"))
                            {
                                SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                            }
                        }
                        else
                        {

                            // Same fallback as 102: the line gets a bin without any stock test,
                            // and the picker opens when PL_BinAllow is set.
                            dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                            if (dupIdx < 0)
                            {
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                                if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber)).Count() == 1)
                                {
                                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber));
                                }
                            }

                            if (dupIdx > -1)
                            {
                                SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).BinLocation = string.Empty;
                                SalesEntities.ElementAt(row).BinCode = string.Empty;
                                SalesEntities.ElementAt(row).BinId = 0;
                            }

                            if (SystemVariables.PL_BinAllow)
                            {
                                isOpenPicker = true;
                            }
                        }
                    }
                    else if (!(string.IsNullOrEmpty(currBinId) ? "0" : currBinId).Contains(","))
                    {
                        // Uses 0 when the BinId's string form is empty; otherwise converts it to a
                        // long for UpdateBinQtyAssignList.
                        var binId = string.IsNullOrEmpty(Convert.ToString(SalesEntities.ElementAt(row).BinId)) ? 0 : Convert.ToInt64(SalesEntities.ElementAt(row).BinId);
                        // The existing bin is kept only if exactly one _listInvBinExtRowid entry
                        // matches this row, part number (ignoring case) and bin code. Zero or
                        // several entries send the line to the picker.
                        if (_listInvBinExtRowid.Where(x => x.RowId == rowId && locationName.Equals(locationName) && x.PartNumber.ToLower().Equals(partNumber.ToLower()) && x.BinCode.Equals(binCode)).ToList().Count == 1)
                        {
                            if (SystemVariables.PL_BinAllow)
                            {
                                // The line's previous quantity is added back to Avail, because
                                // that stock is already held by this line. For example, with Avail
                                // 2 and oldQty 3, qty 5 passes (5 >= 5) and qty 6 fails.
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.ToLower().Equals(partNumber.ToLower()) && x.BinCode.Equals(binCode) && (x.Avail + oldQty >= qty || (_isAllowNegInv && !isSerialLot)));
                            }
                            else
                            {
                                // With bin checking off, the bin only has to exist for this
                                // location and part.
                                dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.ToLower().Equals(partNumber.ToLower()) && x.BinCode.Equals(binCode));
                            }

                            if (dupIdx > -1)
                            {
                                SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                                SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                                UpdateBinQtyAssignList(row, partNumber, binCode, qty, binId);
                                // Here a serial line whose quantity changed is marked Unassigned
                                // whatever its current SerialOrLot value.
                                if (SalesEntities.ElementAt(row).IsInventorySerial && (SalesEntities.ElementAt(row).Qty != SalesEntities.ElementAt(row).OldQty))
                                {
                                    SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                }
                            }
                            else
                            {
                                // The bin lacks stock for the new quantity, so the user chooses
                                // bins in the picker.
                                if (SystemVariables.PL_BinAllow)
                                {
                                    isOpenPicker = true;
                                }
                            }
                        }
                        else
                        {
                            isOpenPicker = true;
                        }
                    }
                    else if ((SalesEntities.ElementAt(row).Qty != SalesEntities.ElementAt(row).OldQty))
                    {
                        isOpenPicker = true;
                    }

                    // The picker path leaves OldQty and OldLocation as they were, so the next call
                    // still compares against the last accepted values.
                    if (isOpenPicker)
                    {
                        OpenInvLocationBinPicker(row);
                    }
                    else
                    {
                        // Saves the accepted quantity and location; the checks at 131, 184 and 259
                        // compare against them on the next call.
                        SalesEntities.ElementAt(row).OldQty = qty;
                        SalesEntities.ElementAt(row).OldLocation = locationName;
                    }
                }
                else
                {
                    // For lines that are not Type 1, the three-tier search runs with no stock
                    // test, no picker and no bin quantity update.
                    dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                    if (dupIdx < 0)
                    {
                        dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                        if (dupIdx < 0 && _listInvBinExt.Where(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber)).Count() == 1)
                        {
                            dupIdx = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.RowId == rowId && x.PartNumber.Equals(partNumber));
                        }
                    }

                    if (dupIdx > -1)
                    {
                        SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[dupIdx].BinCode;
                        SalesEntities.ElementAt(row).BinCode = _listInvBinExt[dupIdx].BinCode;
                        SalesEntities.ElementAt(row).BinId = _listInvBinExt[dupIdx].BinId;
                    }
                    else
                    {
                        // Clears the bin fields when no record exists for this location and part.
                        SalesEntities.ElementAt(row).BinLocation = string.Empty;
                        SalesEntities.ElementAt(row).BinCode = string.Empty;
                        SalesEntities.ElementAt(row).BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is shown to the user and the method returns normally, so the line may
                // keep whatever fields were set before the exception.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}
