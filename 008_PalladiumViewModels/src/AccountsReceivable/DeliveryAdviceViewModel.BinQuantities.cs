/*
 * Assigns the rows of a delivery advice to inventory bins and keeps a local record of bin stock in
 * step with the quantity each row takes. Two shared lists carry the state: _listInvBinExt holds
 * each bin's Avail, and _listInvBinExtRowId records what each row has issued from each bin
 * (IssueQty), so that amount can be credited back later. CheckQtyAvailableInBin picks a bin after
 * a row changes and falls back to OpenBinPicker when no single bin fits; both book quantities
 * through UpdateBinQtyAssignList. PrepareBinForAdjust rebuilds the issue records from the
 * document's saved bin data, while AdjustPreviousLocationQty and AdjustQtyOnRowDelete return a
 * row's issued stock to Avail. Each method catches its own exceptions and shows them in
 * ErrorDialog.
 */
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using system = System;
using Conf = Palladium.Common;
using System.Windows.Controls;
using Palladium.CustomControls;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        /// <summary>
        /// Chooses and books a bin for one row after its quantity, location or bin changes. When a
        /// bin is booked automatically, it records the booked quantity and location in OldQty and
        /// OldLocation. When no bin is booked, it opens the bin picker instead.
        /// </summary>
        public void CheckQtyAvailableInBin(int row)
        {
            try
            {
                long binid = 0;
                string locationName = OrderDocDADTData[row].Location;
                string PartNumber = OrderDocDADTData[row].PartNumber;
                decimal qty = OrderDocDADTData[row].Qty;
                // OldQty is the quantity last booked for this row, so it is already deducted from
                // the bin's Avail and is added back in the same-bin check below.
                decimal oldQty = OrderDocDADTData[row].OldQty;
                string binCode = OrderDocDADTData[row].BinLocation;
                bool isSerialLot = OrderDocDADTData[row].IsInvSerialType;

                // BinId is read through ToString because it can hold a single number or the
                // comma-joined string written by OpenBinPicker; an empty value gives 0.
                if(string.IsNullOrEmpty(OrderDocDADTData[row].BinId.ToString()))
                {
                    binid = 0;
                }
                else
                {
                    // Commas are removed before Convert.ToInt64; a value that is still not numeric
                    // throws and ends in the error dialog.
                    binid = Convert.ToInt64(OrderDocDADTData[row].BinId.ToString().Replace(",", string.Empty));
                }

                int rowID = OrderDocDADTData[row].RowId;

                int ind = -1;
                bool isNewBinSave = false;
                // Only standard rows get the availability check and issue tracking; every other
                // type goes to the final else branch and only receives a displayed bin.
                if (OrderDocDADTData[row].Type == (int)PlCommon.OrderDetType.STD)
                {
                    // The row has no bin yet, so one is picked automatically if possible.
                    if (string.IsNullOrEmpty(binCode))
                    {
                        // With PL_BinAllow set, a bin qualifies only if its Avail covers qty,
                        // unless negative inventory is allowed and the part is not serial or lot
                        // tracked. A stocking bin is tried before the default bin.
                        if (Conf.Shared.SystemVariables.PL_BinAllow)
                        {
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                            }
                        }
                        else
                        {
                            // Without PL_BinAllow stock levels are ignored, so the first stocking
                            // bin is taken, or else the default bin.
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                            }
                        }

                        // The chosen bin is written to the row and the quantity is booked against
                        // it, which lowers that bin's Avail.
                        if (ind > -1)
                        {
                            OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                            OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                            OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;

                            UpdateBinQtyAssignList(row, PartNumber, _listInvBinExt[ind].BinCode, qty, _listInvBinExt[ind].BinId);
                        }
                        else
                        {
                            // No bin had enough stock, so a stocking or default bin is still shown
                            // on the row, but nothing is booked and the picker opens to split the
                            // quantity. Example: qty 12, the stocking bin has Avail 5, and
                            // negative stock is not allowed, so the row lands here.
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                            }

                            if (ind > -1)
                            {
                                OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;
                            }
                            else
                            {
                                // With no stocking or default bin for this part and location at
                                // all, the row's bin fields are cleared.
                                OrderDocDADTData[row].BinLocation = string.Empty;
                                OrderDocDADTData[row].BinCode = string.Empty;
                                OrderDocDADTData[row].BinId = 0;
                            }

                            isNewBinSave = true;
                        }
                    }
                    else if (locationName != OrderDocDADTData[row].OldLocation)
                    {
                        // This credits this row's bins at the old location, then drops the row's
                        // tracked entries so the same stock cannot be credited twice.
                        AdjustPreviousLocationQty(row);
                        _listInvBinExtRowId.RemoveAll(x => x.RowId == OrderDocDADTData[row].RowId);

                        // The same selection rules as for a row without a bin are applied, now
                        // against the new location.
                        if (Conf.Shared.SystemVariables.PL_BinAllow)
                        {
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
                            }
                        }
                        else
                        {
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                            }
                        }

                        if (ind > -1)
                        {
                            OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                            OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                            OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;

                            // The row's records were already removed above, so
                            // UpdateBinQtyAssignList adds a new record rather than updating one.
                            _listInvBinExtRowId.RemoveAll(x => x.RowId == OrderDocDADTData[row].RowId);
                            UpdateBinQtyAssignList(row, PartNumber, _listInvBinExt[ind].BinCode, qty, _listInvBinExt[ind].BinId);
                            // Unless serials are marked as assigned, the row's serial or lot
                            // selection is cleared and set to Unassigned once its bin moves.
                            if (!_isSerialNumberAssigned && OrderDocDADTData[row].SerialOrLot != "Assigned")
                            {
                                OrderDocDADTData[row].UserData = null;
                                OrderDocDADTData[row].SerialOrLot = "Unassigned";
                            }

                        }
                        else
                        {
                            ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                            if (ind < 0)
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                            }

                            if (ind > -1)
                            {
                                OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;
                            }
                            else
                            {
                                OrderDocDADTData[row].BinLocation = string.Empty;
                                OrderDocDADTData[row].BinCode = string.Empty;
                                OrderDocDADTData[row].BinId = 0;
                            }

                            isNewBinSave = true;
                        }
                    }
                    else
                    {
                        // The location is unchanged and a bin is already set, so the row is
                        // rechecked in place only if its bin matches exactly one of its tracked
                        // records.
                        List<InvExtBinEntity> listInvBinx = new List<InvExtBinEntity>();

                        listInvBinx = _listInvBinExtRowId.Where(x => x.RowId == rowID && x.LocName == locationName && x.PartNumber == PartNumber && x.BinCode == binCode).ToList();

                        // A comma-joined BinLocation from a multi-bin pick matches no single
                        // record, so zero or several matches send the row to the picker.
                        if (listInvBinx.Count == 1)
                        {
                            if (Conf.Shared.SystemVariables.PL_BinAllow)
                            {
                                // OldQty is added back because this row's earlier booking already
                                // lowered Avail. Example: Avail 10 after booking 4, new qty 12: 10
                                // + 4 = 14 >= 12, so the bin still qualifies.
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.BinCode == binCode && (x.Avail + oldQty >= qty || (_isAllowNegInv && !isSerialLot)));
                            }
                            else
                            {
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.BinCode == binCode);
                            }

                            if (ind > -1)
                            {
                                OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                                OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;

                                // binid is the value parsed at the top, which here is the row's
                                // single bin.
                                UpdateBinQtyAssignList(row, PartNumber, binCode, qty, binid);
                                if (!_isSerialNumberAssigned && OrderDocDADTData[row].SerialOrLot != "Assigned")
                                {
                                    OrderDocDADTData[row].UserData = null;
                                    OrderDocDADTData[row].SerialOrLot = "Unassigned";
                                    // This call is not awaited, so the method goes on while serial
                                    // numbers refresh; OpenBinPicker awaits the same call.
                                    RefreshSerialNumbers(row);
                                }
                            }
                            else
                            {
                                // The current bin no longer covers the new quantity, so a fallback
                                // bin is shown and the picker opens.
                                ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                                if (ind < 0)
                                {
                                    ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                                }

                                if (ind > -1)
                                {
                                    OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                                    OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                                    OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;
                                }
                                else
                                {
                                    OrderDocDADTData[row].BinLocation = string.Empty;
                                    OrderDocDADTData[row].BinCode = string.Empty;
                                    OrderDocDADTData[row].BinId = 0;
                                }
                                isNewBinSave = true;
                            }
                        }
                        else
                        {
                            isNewBinSave = true;
                        }
                    }

                    // isNewBinSave means nothing was booked automatically, so the picker decides
                    // the bins and updates OldQty and OldLocation if the user confirms.
                    if (isNewBinSave)
                    {
                        OpenBinPicker(row);
                    }
                    else
                    {
                        // OldQty takes the quantity just assigned, so the next stock check adds
                        // back the amount this row currently holds.
                        OrderDocDADTData[row].OldQty = qty;
                        // OldLocation lets the next call detect a location change and credit this
                        // row's stock back to the old bins.
                        OrderDocDADTData[row].OldLocation = locationName;
                    }
                }
                else
                {
                    // Non-standard rows only get a stocking or default bin for display, with no
                    // availability check and no booking.
                    ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.StockingBin == true);
                    if (ind < 0)
                    {
                        ind = _listInvBinExt.FindIndex(x => x.PartNumber == PartNumber && x.LocName == locationName && x.IsDefault == true);
                    }

                    if (ind > -1)
                    {
                        OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                        OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                        OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;
                    }
                    else
                    {
                        OrderDocDADTData[row].BinLocation = string.Empty;
                        OrderDocDADTData[row].BinCode = string.Empty;
                        OrderDocDADTData[row].BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Lets the user spread the row's quantity over several bins through the form raised by
        /// EventOpenInvLocBinForm, then books the result. If no handler is attached, nothing
        /// happens. Being async void, it returns to its caller at its first await and cannot be
        /// awaited. Cancelling sets Qty back to OldQty.
        /// </summary>
        public async void OpenBinPicker(int row)
        {
            try
            {
                // A row without a part number has nothing to pick.
                if (string.IsNullOrEmpty(OrderDocDADTData[row].PartNumber))
                    return;
                if (OrderDocDADTData[row].Type == (int)PlCommon.OrderDetType.STD)
                {
                    string location = OrderDocDADTData[row].Location;
                    string PartNumber = OrderDocDADTData[row].PartNumber;
                    decimal qty = OrderDocDADTData[row].Qty;
                    string binCode = string.Empty;
                    string binId = string.Empty;
                    if (EventOpenInvLocBinForm != null)
                    {
                        // The picker receives this row's tracked issues and the _listInvBinExt
                        // entries that carry its RowId, so it can show what the row already holds.
                        InvLocBinPickerViewModel invLocationPickerViewModel = new InvLocBinPickerViewModel(Common.Enums.InvLocationBinPickerModuleType.OrderDetail, PartNumber, location, OrderDocDADTData[row].Qty,
                                                                                                                 _listInvBinExtRowId.Where(x => x.RowId == OrderDocDADTData[row].RowId).ToList(), _listInvBinExt.Where(x => x.RowId == OrderDocDADTData[row].RowId).ToList()
                                                                                                                 , false, string.Empty, string.Empty, false, false, false);
                        bool result = EventOpenInvLocBinForm(invLocationPickerViewModel);
                        if (result)
                        {
                            // On a location change the row's old records are dropped before the
                            // new bins are booked. No Avail is credited here;
                            // CheckQtyAvailableInBin does that through AdjustPreviousLocationQty
                            // before it opens the picker.
                            if (location != OrderDocDADTData[row].OldLocation)
                            {
                                _listInvBinExtRowId.RemoveAll(x => x.RowId == OrderDocDADTData[row].RowId);
                            }

                            // Every picker entry is booked, including those with zero IssueQty, so
                            // a bin the user emptied first gets its earlier issue credited back to
                            // Avail.
                            for (int i = 0; i < invLocationPickerViewModel.LocationBinEntities.Count; i++)
                            {
                                UpdateBinQtyAssignList(row, PartNumber, invLocationPickerViewModel.LocationBinEntities[i].BinCode, invLocationPickerViewModel.LocationBinEntities[i].IssueQty, invLocationPickerViewModel.LocationBinEntities[i].BinId);

                                if (invLocationPickerViewModel.LocationBinEntities[i].IssueQty > 0)
                                {
                                    // Each bin with stock issued is appended with a leading comma,
                                    // and the leading comma is trimmed after the loop.
                                    binCode = binCode + "," + invLocationPickerViewModel.LocationBinEntities[i].BinCode;
                                    binId = binId + "," + invLocationPickerViewModel.LocationBinEntities[i].BinId;
                                }
                                else
                                {
                                    // A zero-issue bin loses this row's record, matched by row,
                                    // location, part and bin code.
                                    var bindE = _listInvBinExtRowId.FindIndex(x => x.RowId == OrderDocDADTData[row].RowId && x.LocName == invLocationPickerViewModel.LocationBinEntities[i].LocName
                                                                                  && x.PartNumber == invLocationPickerViewModel.LocationBinEntities[i].PartNumber
                                                                                  && x.BinCode == invLocationPickerViewModel.LocationBinEntities[i].BinCode);
                                    if (bindE > -1)
                                    {
                                        _listInvBinExtRowId.Remove(_listInvBinExtRowId[bindE]);
                                    }

                                }
                            }

                            // Example: bins A (3) and B (2) build ",A,B", which is trimmed to
                            // "A,B"; BinLocation keeps the list and BinCode shows <Multiple>.
                            binCode = binCode.Trim(',');
                            binId = binId.Trim(',');

                            OrderDocDADTData[row].BinLocation = binCode;
                            if (binCode.Contains(","))
                            {
                                OrderDocDADTData[row].BinCode = "<Multiple>";
                            }
                            else
                            {
                                OrderDocDADTData[row].BinCode = binCode;
                            }

                            // BinId gets the joined ids in the same way, for example "5,7" for two
                            // bins.
                            OrderDocDADTData[row].BinId = binId;
                            // OldQty and OldLocation record what is now booked, for the next
                            // CheckQtyAvailableInBin call.
                            OrderDocDADTData[row].OldQty = qty;
                            OrderDocDADTData[row].OldLocation = location;

                            // This sweep covers all rows, not just this one, and removes any
                            // record left with zero issue.
                            _listInvBinExtRowId.RemoveAll(x => x.IssueQty == 0);

                            // For serial or lot parts, the previous selection is cleared once the
                            // bins change, unless serials are marked as assigned.
                            if (OrderDocDADTData[row].IsInvSerialType && !_isSerialNumberAssigned)
                            {
                                OrderDocDADTData[row].UserData = null;
                                OrderDocDADTData[row].SerialOrLot = "Unassigned";

                                await RefreshSerialNumbers(row);
                            }
                        }
                        else
                        {
                            // On cancel, the quantity returns to the last booked value, so Qty
                            // again matches what is booked.
                            OrderDocDADTData[row].Qty = OrderDocDADTData[row].OldQty;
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
        /// Books qty from one bin for a row and keeps that bin's Avail net of what the row issues.
        /// The bin is looked up by location, part, bin code and RowId; if none matches, nothing is
        /// booked or tracked. Example: Avail 10, the row already issued 4, new qty 6: 10 - 6 = 4,
        /// plus the old 4 gives 8, and IssueQty becomes 6.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.RowId = OrderDocDADTData.ElementAt(row).RowId;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                // The location is taken from the row, not from a parameter, so the row's Location
                // must already hold the new value before this call.
                invBinExt.LocName = Convert.ToString(OrderDocDADTData.ElementAt(row).Location);
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                int i = _listInvBinExt.FindIndex(x => x.LocName == invBinExt.LocName && x.PartNumber == invBinExt.PartNumber && x.BinCode == invBinExt.BinCode && x.RowId == invBinExt.RowId);
                if (i > -1)
                {
                    // The new quantity is deducted first and any earlier issue by the same row
                    // from the same bin is added back, so only the difference changes Avail.
                    _listInvBinExt[i].Avail = _listInvBinExt[i].Avail - qty;
                    int ira = _listInvBinExtRowId.FindIndex(x => x.RowId == invBinExt.RowId && x.LocName == invBinExt.LocName && x.PartNumber == invBinExt.PartNumber && x.BinCode == invBinExt.BinCode);
                    if (ira > -1)
                    {
                        _listInvBinExt[i].Avail = _listInvBinExt[i].Avail + _listInvBinExtRowId[ira].IssueQty;
                        _listInvBinExtRowId[ira].IssueQty = qty;
                        // The record keeps a copy of Avail as it stands after this change.
                        _listInvBinExtRowId[ira].Avail = _listInvBinExt[i].Avail;
                    }
                    else
                    {
                        // This is the row's first booking in this bin, so a new record is added
                        // with the current Avail.
                        invBinExt.Avail = _listInvBinExt[i].Avail;
                        _listInvBinExtRowId.Add(invBinExt);
                    }
                }

                int ind = -1;
                // After booking, a non-standard row's displayed bin is reset to the stocking bin,
                // or else the default bin.
                if (OrderDocDADTData.ElementAt(row).Type != (int)PlCommon.OrderDetType.STD)
                {
                    ind = _listInvBinExt.FindIndex(x => x.LocName == OrderDocDADTData.ElementAt(row).Location && x.PartNumber == partNumber && x.StockingBin == true);
                    if (ind < 0)
                    {
                        ind = _listInvBinExt.FindIndex(x => x.LocName == OrderDocDADTData.ElementAt(row).Location && x.PartNumber == partNumber && x.IsDefault == true);
                    }
                    if (ind > -1)
                    {
                        OrderDocDADTData[row].BinLocation = _listInvBinExt[ind].BinCode;
                        OrderDocDADTData[row].BinCode = _listInvBinExt[ind].BinCode;
                        OrderDocDADTData[row].BinId = _listInvBinExt[ind].BinId;
                    }
                    else
                    {
                        OrderDocDADTData[row].BinLocation = string.Empty;
                        OrderDocDADTData[row].BinCode = string.Empty;
                        OrderDocDADTData[row].BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Credits a row's issued quantities at its OldLocation back to Avail. It leaves the issue
        /// records in place, so the caller must remove them afterwards, or a later credit would add
        /// the same stock again. CheckQtyAvailableInBin removes them right after this call.
        /// </summary>
        public void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string locationName = OrderDocDADTData[row].OldLocation;
                string partNumber = OrderDocDADTData[row].PartNumber;

                List<InvExtBinEntity> listInvBinAdjust = new List<InvExtBinEntity>();
                // The filter is by row, location and part, so only this row's entries are credited.
                listInvBinAdjust = _listInvBinExtRowId.Where(x => x.RowId == OrderDocDADTData[row].RowId && x.LocName == locationName && x.PartNumber == partNumber).ToList();
                if (listInvBinAdjust != null)
                {
                    foreach (InvExtBinEntity item in listInvBinAdjust)
                    {
                        // The bin is matched without RowId, so the first entry with the same part,
                        // location and bin code receives the credit.
                        int ind = _listInvBinExt.FindIndex(x => x.PartNumber == item.PartNumber && x.LocName == item.LocName
                                                             && x.BinCode == item.BinCode);
                        if (ind > -1)
                        {
                            _listInvBinExt[ind].Avail = _listInvBinExt[ind].Avail + item.IssueQty;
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
        /// Rebuilds the issue records from the bin allocations saved for DocNumber. Because it is
        /// async void, the caller resumes at the await with the records already cleared, and they
        /// are filled only when the load finishes. Nothing is deducted from _listInvBinExt here.
        /// </summary>
        public async void PrepareBinForAdjust()
        {
            try
            {
                _listInvBinExtRowId.Clear();

                List<InvDocDTBinEntity> BinLocationList = new List<InvDocDTBinEntity>();
                BinLocationList = (await _commonAccessDB.ListOrderDocDADTBin(DocNumber)).ToList();
                
                for (int i = 0; i < OrderDocDADTData.Count; i++)
                {
                    List<InvDocDTBinEntity> listInvDocDTBin = new List<InvDocDTBinEntity>();
                    // Saved allocations are matched to rows by RowId; a row with none gets no
                    // records.
                    listInvDocDTBin = BinLocationList.Where(x => x.RowId == OrderDocDADTData.ElementAt(i).RowId).ToList();
                    
                    if (listInvDocDTBin != null && listInvDocDTBin.Count > 0)
                    {    
                        foreach (InvDocDTBinEntity item in listInvDocDTBin)
                        {
                            InvExtBinEntity invBinExtX = new InvExtBinEntity();
                            invBinExtX.RowId = OrderDocDADTData.ElementAt(i).RowId;
                            invBinExtX.PartNumber = OrderDocDADTData.ElementAt(i).PartNumber;
                            // Location and part come from the row, while the saved entry supplies
                            // bin code, bin id and quantity.
                            invBinExtX.LocName = OrderDocDADTData.ElementAt(i).Location;
                            invBinExtX.BinCode = item.BinCode;
                            invBinExtX.BinId = item.BinId;
                            // IssueQty is the saved quantity, so a later AdjustPreviousLocationQty
                            // or AdjustQtyOnRowDelete credits back exactly what was saved.
                            invBinExtX.IssueQty = item.Qty;

                            // Avail is only a copy for display; it keeps its default when no bin
                            // entry carries this RowId.
                            int ind = _listInvBinExt.FindIndex(x => x.LocName == invBinExtX.LocName && x.PartNumber == invBinExtX.PartNumber && x.BinCode == invBinExtX.BinCode && x.RowId == invBinExtX.RowId);
                            if (ind > -1)
                            {
                                invBinExtX.Avail = _listInvBinExt[ind].Avail;
                            }

                            _listInvBinExtRowId.Add(invBinExtX);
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
        /// Credits all of a row's issued quantities back to Avail and drops its records. It reads
        /// RowId through the row index, so it must run while the row is still in OrderDocDADTData.
        /// </summary>
        public void AdjustQtyOnRowDelete(int row)
        {
            try
            {
                List<InvExtBinEntity> listInvBinAdjust = new List<InvExtBinEntity>();
                listInvBinAdjust = _listInvBinExtRowId.Where(x => x.RowId == OrderDocDADTData.ElementAt(row).RowId).ToList();
                if (listInvBinAdjust != null && listInvBinAdjust.Count > 0)
                {
                    foreach (InvExtBinEntity item in listInvBinAdjust)
                    {
                        // As in AdjustPreviousLocationQty, the match ignores RowId and uses the
                        // location stored on each record, so the stock returns to the bin it was
                        // booked from.
                        int ind = _listInvBinExt.FindIndex(x => x.PartNumber == item.PartNumber && x.LocName == item.LocName
                                                             && x.BinCode == item.BinCode);
                        if (ind > -1)
                        {
                            _listInvBinExt[ind].Avail = _listInvBinExt[ind].Avail + item.IssueQty;
                        }
                    }
                }

                // The records are removed only after crediting, so a second call finds nothing and
                // credits nothing twice.
                _listInvBinExtRowId.RemoveAll(x => x.RowId == OrderDocDADTData.ElementAt(row).RowId);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}
