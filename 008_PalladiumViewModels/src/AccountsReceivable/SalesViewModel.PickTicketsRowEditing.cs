/*
 * Loads pick-ticket data when an invoice or credit invoice is built from an existing sales order,
 * copies picked quantities, bins and serial/lot assignments onto the grid rows in SalesEntities,
 * and builds a warehouse comparison of picked versus document quantities. CallForPickTickets
 * drives the load: it calls PickTickets, which fetches ticket headers and hands them to
 * OpenSalesPickTickets, then calls CallForPickedItems, and afterwards recalculates rows, totals
 * and focus. OpenSalesPickTickets either raises the pick-ticket form event and then builds and
 * shows the comparison, or, when no tickets were found, applies picked detail rows to the grid
 * directly. These methods share _serialNumbers, _isShowNotPickedWarning and _whCompareViewModel,
 * and most of them are async void, so callers continue as soon as the callee reaches its first
 * await. The grid menu handlers insert or delete a row at SelectedRowIndex, which the view
 * refreshes through EventGetIndexOfCell.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Model;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region SalesPickTickets
        /// <summary>
        /// Call for Picktickets
        /// </summary>
        private async void CallForPickTickets()
        {
            // Any exception from the load sequence is shown to the user. The form is left as it
            // is, except where the inner handler clears it.
            try
            {
                // Pick tickets are read only for invoice and credit invoice transactions that were
                // opened from an existing sales order number.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CreditInvoice)
                {
                    if (!string.IsNullOrEmpty(_existingSoNumber))
                    {
                        try
                        {
                            // PickTickets and CallForPickedItems are async void, so each one
                            // returns here at its first await. This catch only sees exceptions
                            // thrown before that point, and each method has its own handler for
                            // the rest.
                            PickTickets(_existingSoNumber);
                            CallForPickedItems();
                        }
                        catch (Exception ex)
                        {
                            // A failed pick-ticket load clears the whole form so that no partially
                            // converted document remains.
                            ErrorDialog.ShowDialog(ex);
                            await ClearForm(true, true);
                        }
                    }
                }
                _isSNLotCancelled = false;

                // _isShowWarning is set elsewhere. Here it only decides whether the
                // zero-selling-price notice appears once, after the load.
                if (_isShowWarning)
                {
                    MessageBox.Show(ExceptionMessage.ZeroSellingPrice, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }

                int totalRecordCount = SalesEntities.Count;

                // When pick tickets were not loaded, every row whose line number converts to a
                // non-empty string is passed through the Qty after-edit logic, so its
                // quantity-dependent values are recomputed. All other flags are false.
                if (!_isPickTicketLoaded)
                {
                    for (int i = 0; i < totalRecordCount; i++)
                    {
                        if (Convert.ToString(SalesEntities[i].LineNumber).Length > 0)
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, true, false, false, false, false, false, false, false);
                    }
                }
                _isSNLotCancelled = false;
                // This runs after the per-row pass so that it checks the final set of rows.
                ValidateGridAddNewIfNeeded(false, false, false, false);
                // With the IS term selected, rows can be neither deleted nor edited. Otherwise
                // only _isISTerm is cleared, and the editing flags are left unchanged.
                if (await IsISTermSelected())
                {
                    _isISTerm = true;
                    _isAllowDeleting = false;
                    SetAllowEditing(false);
                }
                else
                {
                    _isISTerm = false;
                }

                // Totals are recalculated only after the row recalculation and the grid check
                // above.
                CalcTotals(false);

                if (_isDeserializeExceptionForDocConversion)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        ReCalcuateTaxObject();
                    }
                }

                // After an invoice load, the caret is placed on the Qty cell of the first row, but
                // only if that row exists.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CreditInvoice)
                {
                    if (SalesEntities.Count > 0)
                    {
                        FocusedGridCell(0, SalesFieldName.Qty.GetDescriptionAttribute());
                    }
                }
                // The loading/converting flag is cleared only after every step above has finished.
                // The catch path leaves the flag unchanged.
                IsLoadingOrConverting = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        /// <summary>
        /// Get live data for the pick ticket DT table
        /// </summary>
        /// <param name="docID">If non empty string, filter result for the given document ID</param>
        private async void PickTickets(string docID)
        {
            try
            {
                // A fresh view model is built whose list receives copies of the fetched headers.
                // It is not filled with the fetched collection itself.
                SalesPickTicketsViewModel salesPickTicketsViewModel = new SalesPickTicketsViewModel("", "");
                salesPickTicketsViewModel.PickTicketsList = new ObservableCollection<PickTicketsEntity>();
                // docID narrows the query to the pick tickets of one document.
                ObservableCollection<PickTicketsEntity> pickTickets = new ObservableCollection<PickTicketsEntity>(await _salesDB.GetPickTicketsData(docID));
                if (pickTickets != null && pickTickets.Count > 0)
                {
                    for (int i = 0; i < pickTickets.Count; i++)
                    {
                        salesPickTicketsViewModel.PickTicketsList.Add(new PickTicketsEntity
                        {
                            PkTkDocID = pickTickets[i].PkTkDocID,
                            JournalDate = pickTickets[i].JournalDate,
                            Picked = pickTickets[i].Picked ?? null,
                            IsPicked = pickTickets[i].IsPicked ? true : false
                        });
                        // The flag is overwritten on every pass, so it reflects only the last
                        // ticket. For example, with tickets [picked, not picked] it ends false,
                        // and with [not picked, picked] it ends true.
                        if (pickTickets[i].IsPicked)
                        {
                            _isShowNotPickedWarning = true;
                        }
                        else
                        {
                            _isShowNotPickedWarning = false;
                        }
                    }
                }
                else
                {
                    // A null model tells OpenSalesPickTickets to skip the pick-ticket form and
                    // apply the picked detail rows directly to the grid.
                    salesPickTicketsViewModel = null;
                }

                OpenSalesPickTickets(salesPickTicketsViewModel);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // ClearForm is awaited inside this method's own catch, because the caller cannot
                // catch exceptions raised after this method's first await.
                await ClearForm(true, true);
            }
        }
        /// <summary>
        /// Display Sales Pick Tickets Pop up if pick tickets exist
        /// </summary>
        /// <param name="salesPickTicketsViewModel"></param>
        private async void OpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            // If the user answers No to the picked-status prompt, the form is cleared and nothing
            // further is loaded.
            if (_isShowNotPickedWarning)
            {
                if (MessageBox.Show(string.Format(ExceptionMessage.PickedTicketsStatusMessage, SystemVariables.PL_MessageDisplay), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.No)
                {
                    await ClearForm(true, true);
                    return;
                }
            }
            // Both a subscriber and a model are needed to show the form. The event's return value
            // decides whether the comparison is built and the warehouse compare form is raised.
            if (EventOpenPickTicketsForm != null && salesPickTicketsViewModel != null)
            {
                if (EventOpenPickTicketsForm(salesPickTicketsViewModel))
                {
                    AfterOpenSalesPickTickets(salesPickTicketsViewModel);
                    if (EventOpenWHCompareForm != null && _whCompareViewModel != null)
                    {
                        EventOpenWHCompareForm(_whCompareViewModel);
                    }
                }
            }
            else if (salesPickTicketsViewModel == null)
            {
                // This branch runs only when no ticket headers were found. It reads detail rows
                // for the existing order, passing false as the second argument.
                var pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickTicketDTData(_existingSoNumber, false));
                if (pickedItems != null && pickedItems.Count > 0)
                {
                    foreach (var pickedItem in pickedItems)
                    {
                        string lineNo = string.Empty;
                        string partNumber = string.Empty;
                        string pickTicket = string.Empty;
                        lineNo = Convert.ToString(pickedItem.LineNo);
                        partNumber = pickedItem.PartNumber;
                        pickTicket = pickedItem.PkTkDocID;

                        // Every picked row is compared with each grid row, so one picked row can
                        // update several grid rows that share its line number and part.
                        for (int i = 0; i < SalesEntities.Count; i++)
                        {
                            // Each picked row is applied only to the grid line whose line number
                            // and part match it.
                            if (lineNo != Convert.ToString(SalesEntities[i].LineNumber) || partNumber != SalesEntities[i].Number)
                            {
                                continue;
                            }
                            // Bin information for the matched row is prepared before any serial
                            // handling, because the serial entries below copy BinId and BinCode
                            // from the row.
                            PrepareBinForAdjustStockPick(pickTicket, Convert.ToInt32(lineNo), i);
                            // Rows for non-serial items get only the bin preparation. Serial items
                            // also get serial/lot entries and an Assigned or Unassigned status.
                            if (SalesEntities[i].IsInventorySerial)
                            {
                                try
                                {
                                    decimal totalQty = 0;
                                    ObservableCollection<PickTicketsDTSerialEntity> pickTicketsDTSerialRow = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(string.Join(",", pickTicket), SalesEntities[i].Number, SalesEntities[i].Location, lineNo));

                                    if (pickTicketsDTSerialRow != null && pickTicketsDTSerialRow.Count > 0)
                                    {
                                        _serialNumbers = new List<SerialNumberEntity>();
                                        foreach (var pickTicktsDTSERow in pickTicketsDTSerialRow)
                                        {
                                            // A serial/lot record is skipped when its quantity
                                            // exceeds its SerialLotQty and IsMethod is set. The
                                            // skipped quantity is also left out of totalQty.
                                            if (pickTicktsDTSERow.Quantity > pickTicktsDTSERow.SerialLotQty && pickTicktsDTSERow.IsMethod)
                                            {
                                                continue;
                                            }

                                            var obj = new SerialNumberEntity();
                                            // Serial entries built here record the one-based row
                                            // position (i + 1).
                                            obj.LineNumber = i + 1;
                                            obj.SerialNumber = pickTicktsDTSERow.SerialNumber;
                                            obj.Location = SalesEntities[i].Location;
                                            if (pickTicktsDTSERow.SerialLotType == 1)
                                            {
                                                obj.Quantity = pickTicktsDTSERow.Quantity;
                                                totalQty = totalQty + pickTicktsDTSERow.Quantity;
                                            }
                                            else
                                            {
                                                obj.Quantity = pickTicktsDTSERow.Quantity;
                                                totalQty = totalQty + pickTicktsDTSERow.Quantity;
                                            }
                                            obj.Unit = pickTicktsDTSERow.Unit;
                                            obj.IsExpiryDateExists = pickTicktsDTSERow.IsExpiryDate;
                                            if (pickTicktsDTSERow.IsExpiryDate)
                                            {
                                                obj.ExpiryDate = pickTicktsDTSERow.ExpiryDate;
                                            }
                                            obj.SerialLotType = pickTicktsDTSERow.SerialLotType;
                                            obj.IsDimensionExists = pickTicktsDTSERow.IsDimensionExists;
                                            obj.Dimension = pickTicktsDTSERow.Dimension;
                                            // A row with a single bin passes that bin to every
                                            // serial entry. When the row shows "<Multiple>", each
                                            // entry keeps the bin from its own pick record.
                                            if (SalesEntities[i].BinCode != "<Multiple>")
                                            {
                                                obj.BinId = SalesEntities[i].BinId;
                                                obj.Bin = SalesEntities[i].BinCode;
                                            }
                                            else
                                            {
                                                obj.BinId = pickTicktsDTSERow.BinId;
                                                obj.Bin = pickTicktsDTSERow.BinCode;
                                            }

                                            _serialNumbers.Add(obj);
                                        }
                                    }
                                    // SetDecimal(i) runs before the comparison because the
                                    // comparison rounds to _decPlaces.
                                    SetDecimal(i);
                                    // The serial total, converted to selling units, must equal the
                                    // picked quantity. For example, serial quantities 4 + 2 = 6
                                    // with SellFromStock 3 and two decimal places give 2.00, so a
                                    // QuantityPicked of 2 marks the row Assigned. A SellFromStock
                                    // of zero throws a divide-by-zero error, which the catch below
                                    // handles.
                                    if (pickedItem.QuantityPicked == Math.Round(totalQty / SalesEntities.ElementAt(i).SellFromStock, _decPlaces))
                                    {
                                        SalesEntities[i].UserData = _serialNumbers;
                                        SalesEntities[i].SerialOrLot = "Assigned"; continue;
                                    }
                                    // Partial assignments are still attached to the row, so the
                                    // entries already found are kept, but the row is marked
                                    // Unassigned.
                                    if (_serialNumbers.Count > 0)
                                    {
                                        SalesEntities[i].UserData = _serialNumbers;
                                    }
                                    SalesEntities[i].SerialOrLot = "Unassigned";
                                    continue;
                                }
                                catch (Exception ex)
                                {
                                    // An error while reading serials shows a message, clears the
                                    // loading flag and abandons every remaining picked row.
                                    ErrorDialog.ShowDialog(ex);
                                    IsLoadingOrConverting = false;
                                    return;
                                }
                            }
                            continue;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// retrieve data from pick ticketsDT database table
        /// </summary>
        private async void CallForPickedItems()
        {
            try
            {
                // Picked detail rows for the existing order come from the document-conversion
                // query, which can differ from the detail query used in OpenSalesPickTickets.
                var pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickedItemsForDocConversion(_existingSoNumber));
                if (pickedItems != null && pickedItems.Count > 0)
                {
                    foreach (var pickedItem in pickedItems)
                    {
                        string lineNo = string.Empty;
                        string partNumber = string.Empty;
                        string pickTicket = string.Empty;
                        lineNo = Convert.ToString(pickedItem.LineNo);
                        partNumber = pickedItem.PartNumber;
                        pickTicket = pickedItem.PkTkDocID;

                        for (int i = 0; i < SalesEntities.Count; i++)
                        {
                            // Rows with line number 0 are never matched. A match needs the same
                            // line number and the same part number.
                            if (SalesEntities[i].LineNumber != 0 && lineNo == Convert.ToString(SalesEntities[i].LineNumber) && partNumber == SalesEntities[i].Number)
                            {
                                // A line with nothing picked is deleted. The row is focused first
                                // because the delete handler removes the currently selected item,
                                // not the item at index i.
                                if (pickedItem.QuantityPicked == 0m)
                                {
                                    FocusedGridCell(i, SalesFieldName.Number.GetDescriptionAttribute());
                                    DeleteRowToolStripMenuItemClick();
                                }
                                else
                                {
                                    PrepareBinForAdjustStockPick(pickTicket, Convert.ToInt32(lineNo), i);
                                    if (SalesEntities[i].IsInventorySerial)
                                    {
                                        try
                                        {
                                            decimal totalQty = 0;
                                            // The serial list is recreated for every matched row,
                                            // so serials from earlier rows never carry over.
                                            _serialNumbers = new List<SerialNumberEntity>();
                                            ObservableCollection<PickTicketsDTSerialEntity> pickTicketsDTSerialRow = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(string.Join(",", pickTicket), SalesEntities[i].Number, SalesEntities[i].Location, lineNo));
                                            if (pickTicketsDTSerialRow != null && pickTicketsDTSerialRow.Count > 0)
                                            {
                                                foreach (var pickTicktsDTSERow in pickTicketsDTSerialRow)
                                                {
                                                    if (pickTicktsDTSERow.Quantity > pickTicktsDTSERow.SerialLotQty && pickTicktsDTSERow.IsMethod)
                                                    {
                                                        continue;
                                                    }

                                                    var obj = new SerialNumberEntity();
                                                    // Serial entries built here record the zero-based
                                                    // grid index i.
                                                    obj.LineNumber = i;
                                                    obj.SerialNumber = pickTicktsDTSERow.SerialNumber;
                                                    obj.Location = SalesEntities[i].Location;
                                                    obj.Quantity = pickTicktsDTSERow.Quantity;
                                                    obj.Unit = pickTicktsDTSERow.Unit;
                                                    obj.IsExpiryDateExists = pickTicktsDTSERow.IsExpiryDate;
                                                    if (pickTicktsDTSERow.IsExpiryDate)
                                                    {
                                                        obj.ExpiryDate = pickTicktsDTSERow.ExpiryDate;
                                                    }
                                                    obj.SerialLotType = pickTicktsDTSERow.SerialLotType;
                                                    obj.IsDimensionExists = pickTicktsDTSERow.IsDimensionExists;
                                                    obj.Dimension = pickTicktsDTSERow.Dimension;
                                                    if (SalesEntities[i].BinCode != "<Multiple>")
                                                    {
                                                        obj.BinId = SalesEntities[i].BinId;
                                                        obj.Bin = SalesEntities[i].BinCode;
                                                    }
                                                    else
                                                    {
                                                        obj.BinId = pickTicktsDTSERow.BinId;
                                                        obj.Bin = pickTicktsDTSERow.BinCode;
                                                    }

                                                    _serialNumbers.Add(obj);
                                                    // Only the kept serial records add to totalQty, so
                                                    // skipped records can leave the row Unassigned.
                                                    totalQty = totalQty + pickTicktsDTSERow.Quantity;
                                                }
                                            }

                                            SetDecimal(i);
                                            // This is the same picked-versus-serial comparison as
                                            // in OpenSalesPickTickets, with the same rounding and
                                            // the same divide-by-zero case.
                                            if (pickedItem.QuantityPicked == Math.Round(totalQty / SalesEntities.ElementAt(i).SellFromStock,_decPlaces))
                                            {
                                                SalesEntities[i].UserData = _serialNumbers;
                                                SalesEntities[i].SerialOrLot = "Assigned";
                                            }
                                            else
                                            {
                                                if (_serialNumbers.Count > 0)
                                                {
                                                    SalesEntities[i].UserData = _serialNumbers;
                                                }
                                                SalesEntities[i].SerialOrLot = "Unassigned";
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ErrorDialog.ShowDialog(ex);
                                            IsLoadingOrConverting = false;
                                            return;
                                        }
                                    }
                                    // The row quantity is overwritten with the picked quantity
                                    // only when the two differ.
                                    if (SalesEntities[i].Qty != pickedItem.QuantityPicked)
                                    {
                                        SalesEntities[i].Qty = pickedItem.QuantityPicked;
                                        // OldQty is set to the same value, so later
                                        // quantity-change logic sees no difference and does not
                                        // move quantity on hand.
                                        SalesEntities[i].OldQty = pickedItem.QuantityPicked; // set OldQty to keep Unchanged QOH
                                        continue;
                                    }
                                }
                            }
                            continue;
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Grid Control Sub Menu's
        /// <summary>
        /// Insert Row above the Selected Row Index
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            // When grid editing is not allowed, the insert does nothing.
            if (!IsAllowEditingGridCol) { return; }
            _isDTLinesChanged = true;
            // An empty grid gets its rows from ValidateGridAddNewIfNeeded instead of an insert at
            // SelectedRowIndex.
            if (SalesEntities == null || SalesEntities.Count == 0)
            {
                ValidateGridAddNewIfNeeded(false, false, false, false);
            }
            else
            {
                // The view updates SelectedRowIndex through this event before the insert. The new
                // row then takes that index and pushes the selected row down one place.
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                SalesEntities.Insert(SelectedRowIndex, new SalesEntity());
                FocusedGridCell(SelectedRowIndex, SalesFieldName.Number.GetDescriptionAttribute());
            }
            // Row renumbering starts from the position after the new row, and true marks the
            // change as an insert.
            CorrectRowNumberForAddDeleteRow(SelectedRowIndex + 1, true);
        }

        /// <summary>
        /// Delete Selected row 
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            if (!IsAllowEditingGridCol) { return; }
            // An empty or null grid has nothing to delete, so the method returns before any flag
            // is set.
            if (SalesEntities == null || SalesEntities.Count == 0) { return; }
            _isDTLinesChanged = true;
            if (EventGetIndexOfCell != null)
            {
                // SelectedRowIndex must be current before the serial/lot check and the backorder
                // request, because both use it.
                EventGetIndexOfCell();
            }
            // The serial/lot check can veto the delete, and in that case nothing else changes.
            bool allowRowChange = AllowSerialLotRowChange(SelectedRowIndex);
            if (!allowRowChange)
            {
                return;
            }
            if (_transactionType == ARSalesType.CreditInvoice || _transactionType == ARSalesType.Invoice)
            {
                // Quantity adjustments on delete apply only to invoice and credit invoice
                // documents.
                AdjustQtyOnRowDelete();
            }
            BackOrderRequest(SelectedRowIndex, true);
            // Deleting a buyout labor row lowers the buyout count, and the cost button is then
            // enabled or disabled from the new count.
            if (SelectedSalesItem.Type == (int)ItemType.BuyoutLabor)
            {
                _buyoutItemSelected--;
                EnableDisableBOCostBtn();
            }
            // The selected item object is removed, not the item at an index, so the view's
            // selection decides which row goes.
            SalesEntities.Remove(SelectedSalesItem);
            if (SalesEntities == null || SalesEntities.Count == 0)
            {
                // A grid emptied by the delete is refilled through the same routine used for an
                // empty insert.
                ValidateGridAddNewIfNeeded(false, false, false, false);
            }
            if (SalesEntities.Count == 1)
            {
                FocusedGridCell(1, SalesFieldName.Number.GetDescriptionAttribute());
            }
            // Contract pricing is recalculated before totals, so the totals use the updated
            // prices.
            CalcContractPricing(false);
            CalcTotals(false);
            // Upsell items are fetched again only when upsell is not suppressed for a copy, the
            // document is not a credit invoice or credit quote, and the document is not an invoice
            // with a negative total.
            if (!_isCopyNoUpsell && _transactionType != ARSalesType.CreditInvoice && _transactionType != ARSalesType.CreditQuote)
            {
                // Hide the upsell message for an invoice with a negative total
                if (!(_transactionType == ARSalesType.Invoice && Total < 0))
                {
                    FetchUpsellItems(string.Empty, true, -1);
                }
            }
            // Rows are renumbered from the position after the deleted row, and false marks the
            // change as a delete.
            CorrectRowNumberForAddDeleteRow(SelectedRowIndex + 1, false);
        }
        /// <summary>
        /// Calculate the row count, order quantity, WH quantity, and the difference column
        /// </summary>
        /// <param name="salesPickTicketsViewModel"></param>
        private async void AfterOpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            try
            {
                // whOrders gathers one entry for each picked row, then adds document quantities by
                // part number.
                ObservableCollection<WHOrdersEntity> whOrders = new ObservableCollection<WHOrdersEntity>();
                if (salesPickTicketsViewModel != null)
                {
                    var pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickTicketsDTData(_existingSoNumber));
                    if (pickedItems != null)
                    {
                        // Picked rows are not merged, so two picked rows for the same part produce
                        // two entries. Document quantities are added only to the first of them.
                        foreach (var pickedItem in pickedItems)
                        {
                            var obj = new WHOrdersEntity();
                            obj.PartNumber = pickedItem.PartNumber;
                            obj.TatalQuantity = pickedItem.QuantityPicked;
                            whOrders.Add(obj);
                        }
                    }
                }
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    string partNumber = SalesEntities[i].Number;
                    bool isAdded = false;
                    // Grid rows with no part number are left out of the comparison.
                    if (!string.IsNullOrEmpty(partNumber))
                    {
                        foreach (WHOrdersEntity obj in whOrders)
                        {
                            // string.Compare here is case-sensitive and uses the current culture,
                            // so parts that differ only in case are treated as different.
                            if (string.Compare(obj.PartNumber, partNumber) == 0)
                            {
                                obj.QuantityOnDocument = obj.QuantityOnDocument + SalesEntities[i].Qty;
                                isAdded = true;
                                break;
                            }
                        }
                        // A part that is on the document but was never picked gets an entry with a
                        // picked total of 0.
                        if (!isAdded)
                        {
                            var obj = new WHOrdersEntity();
                            obj.PartNumber = partNumber;
                            obj.TatalQuantity = 0;
                            obj.QuantityOnDocument = obj.QuantityOnDocument + SalesEntities[i].Qty;
                            whOrders.Add(obj);
                        }
                    }

                }
                // A new comparison model replaces any previous one, and it is the one later passed
                // to the warehouse compare form.
                _whCompareViewModel = new WHCompareViewModel();
                _whCompareViewModel.ComparisionData = new ObservableCollection<WHOrdersEntity>();
                foreach (WHOrdersEntity dataObj in whOrders)
                {
                    // Difference is 0 when the quantities match. When nothing was picked it equals
                    // the document quantity: picked 0 and document 4 gives 4. In every other case
                    // it is picked minus document: picked 5 and document 3 gives 2, and picked 3
                    // and document 5 gives -2.
                    if (dataObj.TatalQuantity == dataObj.QuantityOnDocument)
                    {
                        _whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                        {
                            PartNumber = dataObj.PartNumber,
                            TatalQuantity = dataObj.TatalQuantity,
                            QuantityOnDocument = dataObj.QuantityOnDocument,
                            Difference = 0
                        });
                    }
                    else if (dataObj.QuantityOnDocument != 0 && dataObj.TatalQuantity == 0)
                    {
                        _whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                        {
                            PartNumber = dataObj.PartNumber,
                            TatalQuantity = dataObj.TatalQuantity,
                            QuantityOnDocument = dataObj.QuantityOnDocument,
                            Difference = dataObj.QuantityOnDocument
                        });
                    }
                    else
                    {
                        _whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                        {
                            PartNumber = dataObj.PartNumber,
                            TatalQuantity = dataObj.TatalQuantity,
                            QuantityOnDocument = dataObj.QuantityOnDocument,
                            Difference = dataObj.TatalQuantity - dataObj.QuantityOnDocument
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
