/*
 * Handles moving between saved requisition documents and reacting to edits in the component grid
 * of the inventory requisition screen. Navigate looks up the neighbouring document number, clears
 * the form, loads that document and then makes the screen read-only. Grid edits enter through
 * CellValueChanged and reach GridAfterEdit, which acts only on the part number, issue quantity and
 * return quantity fields. Issue and return quantities on a row exclude each other, are made
 * positive, and are checked for stock; serial or lot selections held in UserData are kept,
 * refreshed or dropped to match. The view is reached through optional events that are null-checked
 * before use, so the view model still runs with no subscriber.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Model;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows.Forms;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        #region Private Functions

        /// <summary>
        /// Navigation is async void, so a caller cannot await it or see its errors. Any exception
        /// inside the try ends in the same "no document" message, not only a failed lookup;
        /// isCustomer only chooses which of the two messages is shown.
        /// </summary>
        private async void Navigate(bool isPrevious = true, bool isCustomer = false)
        {
            try
            {
                string processDocID = string.Empty;
                // The target number is looked up before the form is cleared, so a failed lookup
                // leaves the current document on screen untouched.
                processDocID = await _serviceableItemsDB.NavigateServiceItemByNumber(_transactionType, DocNumber, isPrevious);

                // A false result from ClearForm stops navigation before DocNumber changes, so the
                // form keeps the document it already had.
                if (!await ClearForm(false))
                {
                    return;
                }
                // The new number is assigned only after the clear has succeeded, so the loading
                // calls below read the document being opened.
                DocNumber = processDocID;

                LoadWIP(DocNumber);
                SetAttachedFiles(_tempGuid);
                // A document reached by navigation is always opened read-only.
                LockDownAfterOpen();
            }
            catch
            {
                if (isCustomer)
                {
                    MessageBox.Show(SystemVariables.NoDocumentCustomerMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else
                {
                    MessageBox.Show(SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
        }

        /// <summary>
        /// Turns off recording, grid editing, adding and deleting components, the job number, the
        /// issue date and file attachment, and marks the screen as posted. It only sets properties,
        /// so the catch reports anything raised by their setters.
        /// </summary>
        private void LockDownAfterOpen()
        {
            try
            {
                IsEnabledRecordBtn = false;
                IsRequisitionGridEnabled = false;
                IsEnabledAddBtn = false;
                IsEnabledDeleteBtn = false;
                IsJobNumberEnabled = false;
                IsEnabledIssueDate = false;
                IsEnabledAttachFile = false;
                IsPosted = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Event
        /// <summary>
        /// The index event is raised before FieldName and SelectedRowIndex are read, so a
        /// subscriber that refreshes them from the grid takes effect for this same edit.
        /// </summary>
        public void CellValueChanged()
        {
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            GridAfterEdit(FieldName, SelectedRowIndex);
        }
        /// <summary>
        /// Dispatches on an exact field name match, and any other field is ignored. The row
        /// argument indexes InventoryRequisitionEntities, so an out-of-range row throws and is
        /// reported by the matching catch. isScaleImport only suppresses the serial refreshes in
        /// the issue quantity branch.
        /// </summary>
        private async void GridAfterEdit(string fieldName, int row, bool isScaleImport = false)
        {
            try
            {
                if (string.Compare(fieldName, "PartNumber") == 0)
                {
                    try
                    {
                        WorkshopWIPCompDTEntity partNumberdetails = new WorkshopWIPCompDTEntity();
                        // Fetches the serial and lot settings for the part number now on the row.
                        partNumberdetails = await _inventoryRequisitionDB.GetSerialLotTypesForPartNumber(InventoryRequisitionEntities.ElementAt(row).PartNumber,
                            InventoryRequisitionEntities.ElementAt(row).PartNumber);
                        if (partNumberdetails != null)
                        {
                            // A row is treated as serial only when both flags on the lookup result
                            // are set; it is then reset to "Unassigned". When the lookup returns
                            // null, the row keeps its previous serial flag.
                            if (partNumberdetails.IsSerailType && partNumberdetails.IsMethod)
                            {
                                InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                InventoryRequisitionEntities.ElementAt(row).IsSerailType = partNumberdetails.IsSerailType;
                            }
                            else
                            {
                                InventoryRequisitionEntities.ElementAt(row).IsSerailType = false;
                            }

                        }

                        // Selections made for the previous part no longer apply, so they are
                        // dropped before bins are reloaded for the new part and location and stock
                        // is rechecked.
                        InventoryRequisitionEntities.ElementAt(row).UserData = null;
                        GetAllBinItems(InventoryRequisitionEntities.ElementAt(row).PartNumber,
                            InventoryRequisitionEntities.ElementAt(row).Location, row, DocNumber);

                        CheckQuantityAvailable(row);
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
                else if (string.Compare(fieldName, "PostQty") == 0)
                {
                    try
                    {

                        // CurrentQtyType 1 marks the row as an issue; the return branch sets 2.
                        InventoryRequisitionEntities.ElementAt(row).CurrentQtyType = 1;
                        // When a return quantity was present, its serial or lot selections
                        // belonged to the return, so they are discarded before the issue is
                        // processed.
                        if (InventoryRequisitionEntities.ElementAt(row).ReturnQty != 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).UserData = null;
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                            { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }

                        }
                        // A row holds either an issue or a return, never both. For example,
                        // ReturnQty 3 followed by PostQty 5 clears the selections and sets
                        // ReturnQty to 0.
                        if (InventoryRequisitionEntities.ElementAt(row).PostQty != 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).ReturnQty = 0;
                        }
                        // A negative entry is flipped and then processed as positive, so -4
                        // becomes 4. A zero entry instead clears the selections and bin quantities
                        // and leaves before any stock check.
                        if (InventoryRequisitionEntities.ElementAt(row).PostQty < 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).PostQty = InventoryRequisitionEntities.ElementAt(row).PostQty * -1;
                        }
                        else if (InventoryRequisitionEntities.ElementAt(row).PostQty == 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).UserData = null;
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                            { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }
                            ClearBinQty(row);
                            return;
                        }

                        CheckQuantityAvailable(row);

                        // For rows without dimensions, an existing serial selection is refreshed
                        // after every change. Rows with dimensions are refreshed only when the
                        // summed selection quantity differs from PostQty.
                        if (!InventoryRequisitionEntities.ElementAt(row).IsDimensionExist)
                        {
                            if (!isScaleImport)
                            {
                                if (InventoryRequisitionEntities.ElementAt(row).IsSerailType && InventoryRequisitionEntities.ElementAt(row).UserData != null)
                                {
                                    RefreshSerialNumbers(row);
                                }
                            }
                        }
                        else
                        {
                            if (InventoryRequisitionEntities.ElementAt(row).UserData != null)
                            {
                                List<SerialNumberEntity> serialNumberForGirdDisplay = InventoryRequisitionEntities.ElementAt(row).UserData;
                                // Example: selections of 2 and 3 sum to 5; a PostQty of 5 keeps
                                // them, while a PostQty of 6 triggers a refresh.
                                decimal serialNumbersCount = default(decimal); serialNumbersCount = serialNumberForGirdDisplay.Sum(x => x.Quantity);
                                if (!isScaleImport)
                                {
                                    if (InventoryRequisitionEntities.ElementAt(row).PostQty != serialNumbersCount)
                                    {
                                        RefreshSerialNumbers(row);
                                    }
                                }
                            }
                        }

                        // Any serial row that still has no selection gets one here, whether or not
                        // it has dimensions, unless the edit came from a scale import.
                        if (!isScaleImport)
                        {
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType && InventoryRequisitionEntities.ElementAt(row).UserData == null)
                            {
                                RefreshSerialNumbers(row);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any failure while handling the issue resets the row: PostQty becomes 0,
                        // bin quantities are cleared and the selections are dropped.
                        ErrorDialog.ShowDialog(ex, false);
                        InventoryRequisitionEntities.ElementAt(row).PostQty = 0;
                        ClearBinQty(row);
                        InventoryRequisitionEntities.ElementAt(row).UserData = null;
                        if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                        { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }
                    }

                }
                else if (string.Compare(fieldName, "ReturnQty") == 0)
                {
                    try
                    {
                        // The return branch mirrors the issue branch: discard issue selections,
                        // zero the other quantity, flip negatives, and stop on zero.
                        InventoryRequisitionEntities.ElementAt(row).CurrentQtyType = 2;
                        if (InventoryRequisitionEntities.ElementAt(row).PostQty != 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).UserData = null;
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                            { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }

                        }
                        if (InventoryRequisitionEntities.ElementAt(row).ReturnQty != 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).PostQty = 0;
                        }
                        if (InventoryRequisitionEntities.ElementAt(row).ReturnQty < 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).ReturnQty = InventoryRequisitionEntities.ElementAt(row).ReturnQty * -1;
                        }
                        else if (InventoryRequisitionEntities.ElementAt(row).ReturnQty == 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).UserData = null;
                            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                            { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }
                            return;
                        }

                        CheckQuantityAvailable(row);
                        // For serial returns, the return quantity is compared with the summed
                        // selection quantities. With a return of 4 and selections totalling 3, the
                        // "increased" warning is shown and the selections are refreshed; equal
                        // totals keep the selections.
                        if (InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0 && InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                        {
                            if (InventoryRequisitionEntities.ElementAt(row).UserData == null)
                            {
                                RefreshSerialNumbers(row);
                            }
                            else
                            {
                                List<SerialNumberEntity> serialNumberForGirdDisplay = InventoryRequisitionEntities.ElementAt(row).UserData;
                                decimal serialNumbersCount = default(decimal); serialNumbersCount = serialNumberForGirdDisplay.Sum(x => x.Quantity);

                                if (InventoryRequisitionEntities.ElementAt(row).ReturnQty > serialNumbersCount)
                                {
                                    MessageBox.Show("Quantity Has Increased.New Serial / Lot Numbers Need To Be Included.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    RefreshSerialNumbers(row);
                                }
                                else if (InventoryRequisitionEntities.ElementAt(row).ReturnQty < serialNumbersCount)
                                {
                                    MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    RefreshSerialNumbers(row);
                                }
                            }
                        }
                        // Rows with a line number cannot return more than was already issued. With
                        // PostedQty 5 and ReturnQty 7, the warning is shown and ReturnQty goes
                        // back to 0. Rows added from the picker get LineNo of at least 1 and
                        // PostedQty 0, so this check rejects any return entered on them.
                        if (InventoryRequisitionEntities.ElementAt(row).LineNo > 0 && InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0)
                        {
                            if (InventoryRequisitionEntities.ElementAt(row).ReturnQty > InventoryRequisitionEntities.ElementAt(row).PostedQty)
                            {
                                MessageBox.Show("Return Quantity cannot be Greater than the Issued Quantity.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                InventoryRequisitionEntities.ElementAt(row).ReturnQty = 0;
                                if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                                { InventoryRequisitionEntities.ElementAt(row).UserData = null; }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failed return resets the row in the same way as a failed issue.
                        ErrorDialog.ShowDialog(ex, false);
                        InventoryRequisitionEntities.ElementAt(row).ReturnQty = 0;
                        ClearBinQty(row);
                        InventoryRequisitionEntities.ElementAt(row).UserData = null;
                        if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
                        { InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned"; }
                    }
                }
            }
            catch (Exception ex)
            {
                // Reports anything thrown outside the per-field handlers.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Asks the view to open the inventory picker for the selected row's part number column.
        /// When a subscriber returns false, focus moves to the last row, ending on its PartNumber
        /// cell. With an empty grid this passes row -1.
        /// </summary>
        private void AddComponentsClick()
        {
            try
            {

                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                if (EventOpenInventoryPickerForm != null && !EventOpenInventoryPickerForm.Invoke(SelectedRowIndex, "PartNumber"))
                {
                    FocusedGridCell(InventoryRequisitionEntities.Count - 1, "Location");
                    FocusedGridCell(InventoryRequisitionEntities.Count - 1, "PartNumber");
                    return;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void DeleteComponentsClick()
        {
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                // Nothing happens when no row is selected or the selected row has no part number.
                if (SelectedInventoryRequisitionEntity == null)
                { return; }
                if (string.IsNullOrEmpty(SelectedInventoryRequisitionEntity.PartNumber))
                {
                    return;
                }
                if (MessageBox.Show(string.Format(SystemVariables.RemoveComponentItem, SystemVariables.PL_MessageDisplay),
                    System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                { return; }
                // Bin quantities are cleared before Remove, while SelectedRowIndex still points at
                // the row being deleted; after removal the indexes of later rows shift.
                ClearBinQty(SelectedRowIndex);
                InventoryRequisitionEntities.Remove(SelectedInventoryRequisitionEntity);
                // Focus goes to an index one past the last remaining row.
                FocusedGridCell(InventoryRequisitionEntities.Count, "PartNumber");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Forwards a focus request to the view; without a subscriber it does nothing.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }

        /// <summary>
        /// The incoming row argument is overwritten with Count, so picked items are always
        /// appended. Parts already in the grid are skipped, and that includes repeats within the
        /// picked list, because each added row is visible to the next check. Example: with 2 rows
        /// present and picks A and B where A already exists, A is skipped and B gets RowId 2 and
        /// LineNo 3.
        /// </summary>
        public async void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                row = InventoryRequisitionEntities.Count;
                if (inventoryPickerViewModel != null)
                {
                    if (inventoryPickerViewModel.PickedInventoryList != null)
                    {
                        if (inventoryPickerViewModel.PickedInventoryList.Count > 0)
                        {
                            foreach (var item in inventoryPickerViewModel.PickedInventoryList)
                            {
                                if (InventoryRequisitionEntities.Where(x => x.PartNumber == item.PartNumber).Count() == 0)
                                {
                                    // Each new row starts with the same location in Location and
                                    // OldLocation, and with the item's default sale quantity as
                                    // both PostQty and OldQty.
                                    var loc = await FetchInvLocation(item.PartNumber, false, "");
                                    var tempWorkshopWIPCompDTEntity = new WorkshopWIPCompDTEntity()
                                    {
                                        RowId = row,
                                        LineNo = row + 1,
                                        PartNumber = item.PartNumber,
                                        PartDesc = item.Description,
                                        Type = (int)item.Type,
                                        ItemType = Convert.ToInt32(item.Type),
                                        TypeDesc = CommonFunctions.GetItemTypeDiscription(item.Type),
                                        Location = loc,
                                        OldLocation = loc,
                                        Unit = await FetchStockUnit(item.PartNumber),
                                        JobQty = 0,
                                        PostedQty = 0,
                                        PostQty = item.DefSaleQty,
                                        ReturnQty = 0,
                                        Amount = 0,
                                        PostedAmount = 0,
                                        PostAmount = 0,
                                        OldQty = item.DefSaleQty,
                                        IsNewAddedRecord = true,
                                        IsSerailType = item.IsInvSerialType,
                                        LastReceivedCost = item.LastPPUnit,
                                        CurrentQtyType = 1,
                                    };
                                    // Only type 4 items get a standard cost, and only type 11
                                    // items enable and run the buyout cost handling.
                                    if (item.Type == 4)
                                    {
                                        tempWorkshopWIPCompDTEntity.StandardCost = await _commonAccessDB.GetStandardCost(item.PartNumber);
                                    }

                                    InventoryRequisitionEntities.Add(tempWorkshopWIPCompDTEntity);

                                    // Runs the post-edit handling for the field name the caller
                                    // passed, on the new row. GridAfterEdit is async void, so the
                                    // loop continues without waiting for it to finish.
                                    GridAfterEdit(fieldName, row);
                                    if (item.Type == 11)
                                    {
                                        IsBuyoutCostEnabled = true;
                                        BuyoutCost();
                                    }
                                    // The row counter advances only when a row is actually added,
                                    // which keeps RowId and LineNo contiguous.
                                    row++;



                                }
                            }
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
        /// On failure the error is shown and an empty string is returned, so the picked row is
        /// still added, just with a blank unit.
        /// </summary>
        private async Task<string> FetchStockUnit(string partNumber)
        {
            try
            {
                return await _inventoryRequisitionDB.FetchStockUnit(partNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return string.Empty;
        }

        /// <summary>
        /// _isRecordInProgress stops a second filing from starting while one is active. It is set
        /// just before FileRecord and reset in finally, and that finally also runs on the early
        /// return.
        /// </summary>
        public void FileRecordClick()
        {
            try
            {
                if (_isRecordInProgress)
                    return;

                // Focus moves to the PartNumber column at index Count before the record is filed.
                FocusedGridCell(InventoryRequisitionEntities.Count, "PartNumber");
                _isRecordInProgress = true;
                bool isFileRecordSuccess = FileRecord();
                // The form closes only when filing succeeded, the screen was opened from a process
                // job, a close subscriber exists, and IsAdjustWithoutChangeInQty is false.
                if (isFileRecordSuccess && IsOpenFromProcessJob && EventCloseInvReqForm != null && !IsAdjustWithoutChangeInQty) { EventCloseInvReqForm(); }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally { _isRecordInProgress = false; }
        }
        #endregion
    }
}
