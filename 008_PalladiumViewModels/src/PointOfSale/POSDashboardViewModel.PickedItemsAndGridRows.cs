/*
 * Applies pick-ticket results to the POS sales grid, edits a grid row through a form raised by an
 * event, and removes a row, with void authorization when the user needs it. All of these read and
 * change the shared SalesEntities collection. Picked items set each matching row's quantity and
 * its serial or lot assignment. Edits and removals route into GridAfterEdit, the discount and
 * total refreshes, and focus handling. After a removal, CorrectRowNumberForAddDeleteRow renumbers
 * each row's RowId. It also moves the entries in the bin and BOM side lists keyed to those ids, so
 * they stay attached to the same sales lines.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using PL_POSPriceOpts = NorreLio.Palladium.Common.Settings.mEntEnums.PL_POSPriceOpts;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Loads the picked lines for ExistingSoNumber and copies each one onto every sales row
        /// with the same line number and part number. When the picked quantity is zero, it only
        /// selects the first row. Otherwise it adjusts bins, assigns serials or lots for
        /// serial-tracked items, and sets the row quantity. Because the method is async void, the
        /// outer catch is what reports any failure after an await.
        /// </summary>
        private async void CallForPickedItems(string connectionString = "")
        {
            try
            {
                POSDashboardDB _posDashboardDB = new POSDashboardDB(connectionString);
                // An empty result leaves the grid untouched and leaves _isPickTicketLoaded
                // unchanged.
                var result = new ObservableCollection<PickTicketsDTEntity>(await _posDashboardDB.GetPickedItemsForDocConversion(ExistingSoNumber));
                if ((result != null) && (result.Count > 0))
                {
                    foreach (var pickedItem in result) //--one after another get item from pick ticket
                    {
                        // The flag is raised as soon as at least one picked line comes back,
                        // whether or not any sales row matches it.
                        if (_isPickTicketLoaded == false)
                            _isPickTicketLoaded = true;
                        int lineNo = 0;
                        string partNumber = string.Empty;
                        string pickTicket = string.Empty;
                        lineNo = Convert.ToInt32(pickedItem.LineNo);
                        partNumber = pickedItem.PartNumber;
                        pickTicket = pickedItem.PkTkDocID;
                        int intRow = 0;
                        // The scan does not stop at the first match, so every row that matches the
                        // line number and part number is updated.
                        while (intRow < SalesEntities.Count)
                        {
                            //--match item in pick ticket with sales lines
                            if (SalesEntities.ElementAt(intRow).LineNumber > 0 && (lineNo == SalesEntities.ElementAt(intRow).LineNumber && partNumber == SalesEntities.ElementAt(intRow).Number))
                            {
                                //----if quantity is 0
                                if (pickedItem.QuantityPicked == 0)
                                {
                                    //--select first row
                                    SelectedSalesItem = SalesEntities.FirstOrDefault();
                                }
                                else //--if quantity is not zero
                                {
                                    //----adjust inventory
                                    PrepareBinForAdjustStockPick(pickTicket, Convert.ToInt32(lineNo), intRow, connectionString);
                                    // Serial-tracked rows rebuild _serialNumbers from the pick
                                    // ticket's serial records before the quantity is copied below.
                                    if (SalesEntities[intRow].IsInventorySerial == true)
                                    {
                                        try
                                        {
                                            decimal totalQty = 0.00M;
                                            _serialNumbers = new List<SerialNumberEntity>();
                                            // The serial records are chosen by pick ticket, the
                                            // row's part number and location, and the picked line
                                            // number.
                                            var pickTicketsDTSerialResult = new ObservableCollection<PickTicketsDTSerialEntity>(await _posDashboardDB.GetPickTicketsDTSerialForDocConversion(string.Join(",", pickTicket), SalesEntities[intRow].Number, SalesEntities[intRow].Location, lineNo.ToString()));
                                            if ((pickTicketsDTSerialResult != null) && (pickTicketsDTSerialResult.Count > 0))
                                            {
                                                foreach (var serial in pickTicketsDTSerialResult) //--just to create loop for each serial
                                                {
                                                    // A serial record is kept when its quantity does not
                                                    // exceed SerialLotQty, or when IsMethod is false;
                                                    // all other records are skipped and do not count
                                                    // toward totalQty.
                                                    if (serial.Quantity <= serial.SerialLotQty || serial.IsMethod == false)//--comparing SerialLotQty with quanity
                                                    {
                                                        SerialNumberEntity sn = new SerialNumberEntity();
                                                        // LineNumber here is the row's one-based grid
                                                        // position, not the pick ticket line number.
                                                        sn.LineNumber = intRow + 1;
                                                        sn.SerialNumber = serial.SerialNumber;
                                                        sn.Location = SalesEntities[intRow].Location; //--this is location of sales entity not of PSO
                                                        sn.Quantity = serial.Quantity;
                                                        sn.Unit = serial.Unit;
                                                        sn.IsExpiryDateExists = serial.IsExpiryDate;
                                                        if (serial.IsExpiryDate == true)
                                                        {
                                                            sn.ExpiryDate = serial.ExpiryDate;
                                                        }
                                                        sn.SerialLotType = serial.SerialLotType;

                                                        sn.IsDimensionExists = serial.IsDimensionExists;
                                                        sn.Dimension = serial.Dimension;
                                                        if (SalesEntities[intRow].BinCode != "<Multiple>")
                                                        {
                                                            sn.BinId = SalesEntities[intRow].BinId;
                                                            sn.Bin = SalesEntities[intRow].BinCode;
                                                        }
                                                        sn.BinId = serial.BinId; //--instead of above we will save multiple bin
                                                        sn.Bin = serial.BinCode;  //--instead of above we will save multiple bin selected in PSO

                                                        _serialNumbers.Add(sn);
                                                        // totalQty sums only the kept serial quantities and
                                                        // is compared with the picked quantity below.
                                                        totalQty = totalQty + serial.Quantity;

                                                    }
                                                }
                                            }

                                            // SetDecimal runs before _decPlaces is read for the
                                            // rounding in the next comparison.
                                            SetDecimal(intRow);
                                            //--match serial to pick ticket in grid
                                            if (pickedItem.QuantityPicked == Math.Round(totalQty / SalesEntities.ElementAt(intRow).SellFromStock, _decPlaces))
                                            {
                                                SalesEntities[intRow].UserData = _serialNumbers;
                                                SalesEntities[intRow].SerialOrLot = "Assigned";

                                            }
                                            else
                                            {
                                                // On a mismatch, any partial serial list is still
                                                // attached so it is not lost, but the row is flagged
                                                // Unassigned.
                                                if (_serialNumbers.Count > 0)
                                                {
                                                    SalesEntities[intRow].UserData = _serialNumbers;
                                                }

                                                SalesEntities[intRow].SerialOrLot = "Unassigned";
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            // A failure here clears the loading flag and returns,
                                            // so the picked lines after this one are not applied.
                                            ErrorDialog.ShowDialog(ex, true);
                                            IsLoadingOrConverting = false;
                                            return;
                                        }

                                    }
                                    //----match quantity to pick tickets
                                    if (SalesEntities[intRow].Qty != pickedItem.QuantityPicked)
                                    {
                                        SalesEntities[intRow].Qty = pickedItem.QuantityPicked;
                                        SalesEntities[intRow].OldQty = pickedItem.QuantityPicked;
                                    }
                                }
                            }
                            intRow++;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }

        }

        /// <summary>
        /// Copies row intRow into the Edit properties and opens the edit form through
        /// EventOpenGridEditForm. When the handler returns true, it applies the result named by
        /// EditAction: "edit" writes back quantity, price, discount and extended text, then
        /// recalculates totals; "delete" raises EventDeleteGridCell. When no handler is attached,
        /// nothing is applied and only the search box is refocused.
        /// </summary>
        public async void ChangeGridData(int intRow)
        {
            bool bolUpdated = false;
            EditAction = string.Empty;
            // The price is captured before the form opens, so OrigPrice below holds the value from
            // before this edit.
            decimal origPrice = (decimal)SalesEntities.ElementAt(intRow).Price;


            // Discount and tax rows open with the edit/update button disabled.
            if (SalesEntities.ElementAt(intRow).IsDiscountTAX == true)
            {
                IsEditUpdateButtonEnabled = false;
            }
            else
            {
                IsEditUpdateButtonEnabled = true;
            }
            EditQty = (decimal)SalesEntities.ElementAt(intRow).Qty;
            EditDiscount =  SalesEntities.ElementAt(intRow).DiscountPercentage;
            EditPrice = (decimal)SalesEntities.ElementAt(intRow).Price;
            EditExtendedDescription = SalesEntities.ElementAt(intRow).Extended;

            //--send flag variable to a variable b4 getting decimals
           bool isIterationForTaxOrDiscountRow = SalesEntities.ElementAt(intRow).IsDiscountTAX;



            SetDecimal(intRow);
            // The quantity mask uses embeddedQtyDec for embedded-quantity items and _decPlaces for
            // all others. The value is stored on the row as a string.
            int mask = (SalesEntities.ElementAt(intRow).IsApplyEmbeddedTypeQuantity ? embeddedQtyDec : _decPlaces);
            QtyMask = Convert.ToString(mask);
            SalesEntities.ElementAt(intRow).SalesDecimalQty = QtyMask;
            

            if (EventOpenGridEditForm != null)
                bolUpdated = EventOpenGridEditForm();

            if (bolUpdated == true)
            {
                if (EditAction == "edit")
                {
                    
                    // The change flags are computed before any value is written back, because the
                    // writes below would otherwise make every comparison equal.
                    bool isEditQtyChanged = EditQty != SalesEntities[intRow].Qty;
                    bool isEditDiscountChanged = EditDiscount != SalesEntities[intRow].DiscountPercentage;
                    bool isEditPriceChanged = EditPrice != SalesEntities[intRow].Price;
                    SalesEntities.ElementAt(intRow).Extended = EditExtendedDescription;
                    SalesEntities.ElementAt(intRow).Qty = (decimal)(EditQty);

                    if (isEditQtyChanged)
                    {
                        // Mode 4 runs the after-edit handling for a quantity change and passes
                        // whether the item is serial-tracked.
                        GridAfterEdit(4, intRow, 0, 0, false, true, false, SalesEntities.ElementAt(intRow).IsInventorySerial, false, false, false, "", false, false);
                    }

                    SalesEntities.ElementAt(intRow).OrigPrice = origPrice;
                    // The price is rounded to two places through an N2 string. For example, 12.349
                    // becomes "12.35" and is stored as 12.35.
                    SalesEntities.ElementAt(intRow).Price = Math.Round(Convert.ToDecimal(EditPrice.ToString("N2")), 2);

                    //--grid data after price edit
                    if (isEditPriceChanged)
                    {
                        // Price after-edit handling (mode 6) is skipped when prices are restricted
                        // to the hard-coded base price.
                        if (PL_POSPriceOptions != PL_POSPriceOpts.OnlyAtHardCodedBasePrice)
                        {
                            GridAfterEdit(6, intRow, 0, 0, false, true, false, false, false, false, false, "", false, false);
                        }
                    }

                    // The discount percentage gets the same two-place rounding as the price.
                    SalesEntities.ElementAt(intRow).DiscountPercentage = Math.Round(Convert.ToDecimal(EditDiscount.ToString("N2")), 2);

                    if (isEditDiscountChanged)
                    {
                        // Discount after-edit handling (mode 7) runs only when the current user's
                        // ARBlockDiscounts flag is set.
                        if (CommonProperties.PL_oCurrentUser.ARBlockDiscounts)
                        {
                            GridAfterEdit(7, intRow, 0, 0, false, true, false, false, false, false, false, "", false, false);
                        }
                    }

                    CalcTotals();
                    FocusAutoSerchTextbox();
                }
                else if (EditAction == "delete")
                {
                    EventDeleteGridCell();
                }

                //--refresh combine discount if not discount row and have applied discount
                if (isIterationForTaxOrDiscountRow == false)
                    RefreshApplyDiscount(false);
            }
            FocusAutoSerchTextbox();
        }

        /// <summary>
        /// Raises EventFocussedAutoSearchTextbox when a handler is attached; otherwise it does
        /// nothing.
        /// </summary>
        private void FocusAutoSerchTextbox()
        {
            if (EventFocussedAutoSearchTextbox != null)
            {
                EventFocussedAutoSearchTextbox();
            }

        }

        /// <summary>
        /// Removes row intRow when voids are allowed. A user without the POSDrawers flag must first
        /// pass authorization by a user who has it. Afterward the method cleans up discount state
        /// and any lone discount or tax row, then refreshes the grid, returns and totals. Finally
        /// it renumbers the rows and the side lists keyed to them.
        /// </summary>
        public async void RemoveGridRow(int intRow)
        {
            // A null entry or disabled voids leaves the grid unchanged and only returns focus to
            // the search box.
            if (SalesEntities.ElementAt(intRow) == null)
            {
                FocusAutoSerch();
                return;
            }

            if (PL_POSAllowVoids == false)
            {
                FocusAutoSerch();
                return;
            }


            bool isAuthNeeded = true;

            //--check if user has permission to void, he might be an authorized user
            if (CommonProperties.PL_oCurrentUser.POSDrawers == true)
            {
                isAuthNeeded = false;
            }

            #region Authorization
            if (isAuthNeeded)
            {

                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.POSVoid, isAuthNeeded);
                _authorizationViewModel.WindowTitle = "Remove " + _authorizationViewModel.WindowTitle;

                // Only users with the POSDrawers flag can be chosen as the authorizer.
                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.POSDrawers));

                bool passwordDoesNotMatch = false;
                // The dialog reopens until the password matches. Cancelling it, or having no
                // handler attached, returns without removing the row.
                do
                {
                    passwordDoesNotMatch = false;

                    bool dialogResult = false;
                    if (EventOpenAuthorization != null)
                    {
                        dialogResult = EventOpenAuthorization(_authorizationViewModel);
                    }

                    if (dialogResult != true)
                    {
                        FocusAutoSerch();
                        return;
                    }

                    if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                    {
                        CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        // The password is cleared so the next pass of the loop starts with an
                        // empty entry.
                        _authorizationViewModel.Password = null;
                        passwordDoesNotMatch = true;
                    }
                } while (passwordDoesNotMatch);

                // Each successful authorization adds one tracking record naming both the
                // authorizer and the current user, plus the reason when one was selected.
                AuthorizeTrackingEntity trackObj = new AuthorizeTrackingEntity();
                trackObj.DocType = (int)ARDocType.VOID;
                trackObj.IsAdjust = false; //--under 123291, here isAdjust true gets inserted only in the case of credit authorization
                trackObj.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                trackObj.UserName = CommonProperties.PL_oCurrentUser.UserName;
                trackObj.ChangeType = (int)AuthTrackingGroups.Remove; //--changetype 7 = remove button flow
                if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                {
                    trackObj.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                }
                _authorizeTrackingList.Add(trackObj);
            }
            #endregion

            // The quantity adjustment runs while the row is still in the collection, and only for
            // invoices and only for rows that are not the apply-discount row.
            if (IsInvoiceChecked && SalesEntities.ElementAt(intRow).IsApplyDiscountRow == false)
            {
                AdjustQtyOnRowDelete();
            }

            // Removing the apply-discount row resets both the discount amount and the discount
            // percentage to zero.
            if (SalesEntities.ElementAt(intRow).IsApplyDiscountRow == true)
            {
                Discount = 0;
                DiscountPerc = 0;
            }

            SalesEntities.Remove(SalesEntities.ElementAt(intRow));

            //--description fix
            if (SalesEntities.Count == 1 && SalesEntities.ElementAt(0).IsDiscountTAX == true)
            {
                SalesEntities.Remove(SalesEntities.ElementAt(0));
            }
            GridAfterDeleteRow();
            CheckForReturns();
            FocusAutoSerch();

            //--fix description amount
            UpdateTotalItems();

            //--adjust RowIds associated to table
            CorrectRowNumberForAddDeleteRow(intRow, false);
        }

        /// <summary>
        /// The buyout cost edit stays enabled only while at least one buyout-type row remains. The
        /// grid is then checked to decide whether a new row is needed.
        /// </summary>
        private void GridAfterDeleteRow()
        {
            if (GridContainsBuyout() == true)
            {
                IsEditBuyoutCostEnabled = true;
            }
            else
            {
                IsEditBuyoutCostEnabled = false;
            }

            ValidateGridAddNewIfNeeded();
            
        }

        /// <summary>
        /// Reassigns each row's RowId to its position plus one and moves the side-list entries to
        /// match. _listInvBinExt and _listInvBinExtRowId use zero-based ids (RowId - 1), while
        /// _listInvBinExtRowIdBOM and _listBOM use the one-based RowId. Rows without a part number
        /// get their new id, and any entries at that position are dropped.
        /// </summary>
        public void CorrectRowNumberForAddDeleteRow(int row, bool isRowAdding)
        {

            try
            {

                // In add mode, entries at the insert position are cleared first, and the rows are
                // walked from last to first. Ids only grow on insert, so moving k to k+1 from the
                // top down never catches entries that were already moved.
                if (isRowAdding)
                {
                    //delete current row id associated rows
                    _listInvBinExt.RemoveAll(x => x.RowID == row);
                    _listInvBinExtRowId.RemoveAll(x => x.RowId == row);
                    _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == row + 1);
                    _listBOM.RemoveAll(x => x.MainLineNo == row + 1);

                    //--reverse loop
                    for (int r = SalesEntities.Count() - 1; r >= 0; r--)
                    {
                        if (!string.IsNullOrWhiteSpace(SalesEntities[r].Number))
                        {
                            // The row's current position is its new zero-based id; the stored
                            // RowId still holds the old one-based id used for the matches below.
                            int _rowIdNew = r;
                            int salesRowId = SalesEntities[r].RowId;

                            if (_listInvBinExt.Count() != 0)
                            {
                                //--change rowid of dependent row
                                foreach (InvBinExt item in _listInvBinExt.Where(s => s.RowID == salesRowId - 1))
                                {
                                    item.RowID = _rowIdNew;
                                }
                            }

                            if (_listInvBinExtRowId.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowId.Where(s => s.RowId == salesRowId - 1))
                                {
                                    item.RowId = _rowIdNew;
                                }
                            }

                            if (_listInvBinExtRowIdBOM.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowIdBOM.Where(s => s.MainRowId == salesRowId))
                                {
                                    item.MainRowId = _rowIdNew + 1;
                                }
                            }

                            //--InvBOM
                            if (_listBOM.Count() != 0)
                            {
                                foreach (var item in _listBOM.Where(s => s.MainLineNo == salesRowId))
                                {
                                    item.MainLineNo = _rowIdNew + 1;
                                }
                            }

                            // The row's own RowId is updated only after its dependents have moved,
                            // because those matches need the old id.
                            SalesEntities[r].RowId = _rowIdNew + 1;
                        }
                        else
                        {
                            //--matching qty no and rowid mapping with inserting blank row
                            SalesEntities[r].RowId = r + 1;
                            _listInvBinExt.RemoveAll(x => x.RowID == SalesEntities[r].RowId - 1);
                            _listInvBinExtRowId.RemoveAll(x => x.RowId == SalesEntities[r].RowId - 1);
                            _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SalesEntities[r].RowId);
                            _listBOM.RemoveAll(x => x.MainLineNo == SalesEntities[r].RowId);
                        }
                    }
                }
                else
                {
                    // In delete mode, the rows are walked from first to last because ids only
                    // shrink. For example, with rows 1, 2 and 3 and the first one deleted, the
                    // former row 2 takes entries from zero-based id 1 to 0 and gets RowId 1, then
                    // the former row 3 moves from 2 to 1.
                    for (int r = 0; r < SalesEntities.Count(); r++)
                    {
                        if (!string.IsNullOrWhiteSpace(SalesEntities[r].Number))
                        {
                            int _rowIdNew = r;
                            int salesRowId = SalesEntities[r].RowId;


                            if (_listInvBinExt.Count() != 0)
                            {
                                //--change rowid of dependent row
                                foreach (InvBinExt item in _listInvBinExt.Where(s => s.RowID == salesRowId - 1))
                                {
                                    item.RowID = _rowIdNew;
                                }
                            }

                            if (_listInvBinExtRowId.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowId.Where(s => s.RowId == salesRowId - 1))
                                {
                                    item.RowId = _rowIdNew;
                                }
                            }

                            if (_listInvBinExtRowIdBOM.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowIdBOM.Where(s => s.MainRowId == salesRowId))
                                {
                                    item.MainRowId = _rowIdNew + 1;
                                }
                            }

                            //--InvBOM
                            if (_listBOM.Count() != 0)
                            {
                                foreach (var item in _listBOM.Where(s => s.MainLineNo == salesRowId))
                                {
                                    item.MainLineNo = _rowIdNew + 1;
                                }
                            }

                            SalesEntities[r].RowId = _rowIdNew + 1;
                        }
                        else
                        {
                            //--matching qty no and rowid mapping with inserting blank row
                            SalesEntities[r].RowId = r + 1;
                            _listInvBinExt.RemoveAll(x => x.RowID == SalesEntities[r].RowId - 1);
                            _listInvBinExtRowId.RemoveAll(x => x.RowId == SalesEntities[r].RowId - 1);
                            _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SalesEntities[r].RowId);
                            _listBOM.RemoveAll(x => x.MainLineNo == SalesEntities[r].RowId);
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
        /// Counts the rows with type code 11 into _buyoutItemsSelected, which is reset to zero
        /// first, and returns whether any were found.
        /// </summary>
        private bool GridContainsBuyout()
        {
            bool bolContainsBuyout = false;
            _buyoutItemsSelected = 0;
            for (int task = 0; task < SalesEntities.Count; task++)
            {
                //--might be IsBuyOut
                if (SalesEntities.ElementAt(task).Type == 11)
                {
                    bolContainsBuyout = true;
                    _buyoutItemsSelected++;

                }
            }

            return bolContainsBuyout;
        }
    }
}
