/*
 * Converts an existing sales order into the current order or invoice document by loading its pick
 * tickets and picked quantities, and handles inserting and deleting grid rows. CallForPickTickets
 * drives the conversion. PickTickets loads the ticket headers and passes them to
 * OpenSalesPickTickets, which may clear the form or, when the pick-ticket form reports success,
 * runs AfterOpenSalesPickTickets to compare picked and document quantities per part.
 * CallForPickedItems makes the grid rows match the picked lines, deleting rows with nothing picked
 * and attaching serial/lot entries. Shared fields carry state between these steps:
 * _isShowNotPickedWarning goes from PickTickets to OpenSalesPickTickets, _isPickTicketLoaded goes
 * from CallForPickedItems to CallForPickTickets, and _serialNumbers collects serial entries.
 * Errors are shown through ErrorDialog, and some failures also clear the form.
 */
#region USING DIRECTIVES

using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;

using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;

#endregion  // USING DIRECTIVES

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region METHODS

        #region Document Conversion

        /// <summary>
        /// Runs the conversion only for Order or Invoice transactions that have a source order
        /// number; otherwise it just resets IsLoadingOrConverting. After starting the pick-ticket
        /// and picked-item steps, it re-validates the grid, applies the IS-term lock, recalculates
        /// totals and taxes, and focuses the Qty cell.
        /// </summary>
        async void CallForPickTickets()
        {
            try
            {
                if ((_transactionType == ARSalesType.Order) || (_transactionType == ARSalesType.Invoice))
                {
                    if (!string.IsNullOrEmpty(_existingSoNumber))
                    {
                        try
                        {
                            PickTickets(_existingSoNumber);
                            CallForPickedItems();

                            _isSNLotCancelled = false;

                            // Shows the zero-selling-price notice once, after both loading steps
                            // have been started, when _isShowWarning is set.
                            if (_isShowWarning)
                            {
                                MessageBox.Show(ExceptionMessage.ZeroSellingPrice, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }

                            int lastRow = SalesEntities.Count;
                            // When CallForPickedItems has not marked any picked item,
                            // _isPickTicketLoaded is still false. In that case every row is run
                            // through the Qty after-edit logic with true as the third argument, so
                            // quantities copied from the source order are re-evaluated without
                            // forcing a backorder, as the inline note says.
                            if (!_isPickTicketLoaded)
                            {
                                for (int li = 0; li < lastRow; li++)
                                {
                                    this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), li, true);//not forcing backorder for converted sales order
                                }
                                _isSNLotCancelled = false;
                            }
                            ValidateGridAddNewIfNeeded();

                            // An IS term locks the document: deleting and grid editing are turned
                            // off, and _isISTerm records the result either way.
                            if (await IsISTermSelected())
                            {
                                this._isISTerm = true;
                                this._isAllowDeleting = false;
                                SetAllowEditing(false);
                            }
                            else
                            {
                                this._isISTerm = false;
                            }
                            CalcTotals();

                            // When the doc-conversion deserialization flag is set,
                            // ReCalcuateTaxObject is called once for each grid row
                            // (SalesEntities.Count times).
                            if (_isDeserializeExceptionForDocConversion)
                            {
                                for (int i = 0; i < SalesEntities.Count; i++)
                                {
                                    ReCalcuateTaxObject();
                                }
                            }
                            if ((_transactionType == ARSalesType.Order || _transactionType == ARSalesType.Invoice) && SalesEntities.Count > 0)
                            {
                                // Focuses grid row 1, not row 0, in the Qty column, and only when
                                // at least one row exists.
                                FocusedGridCell(1, SalesFieldName.Qty.GetDescriptionAttribute());
                            }
                        }
                        catch (Exception err)
                        {
                            // Clears the form with both flags true, so a half-converted document
                            // is not left in the grid.
                            ErrorDialog.ShowDialog(err, false);
                            await ClearForm(true, true);
                        }
                    }
                }
                // Reached both after success and after a caught conversion error, which ends the
                // loading/converting state.
                IsLoadingOrConverting = false;
            }
            catch (Exception err)
            {
                ErrorDialog.ShowDialog(err, false);
            }
        }

        /// <summary>
        /// Loads the pick-ticket headers for docID into the PickTicketsList of a new
        /// SalesPickTicketsViewModel, copying PkTkDocID, JournalDate, Picked and IsPicked. With no
        /// tickets, the view model is replaced by null, so OpenSalesPickTickets skips opening the
        /// form but can still show the picked-status prompt.
        /// </summary>
        async private void PickTickets(string docID)
        {
            try
            {
                SalesPickTicketsViewModel PickTicketViewModel = new SalesPickTicketsViewModel(string.Empty, string.Empty);
                ObservableCollection<PickTicketsEntity> ticket = new ObservableCollection<PickTicketsEntity>(await _salesDB.GetPickTicketsData(docID));
                if (ticket != null && ticket.Count > 0)
                {
                    for (int j = 0; j < ticket.Count; j++)
                    {
                        PickTicketViewModel.PickTicketsList.Add(new PickTicketsEntity
                        {
                            PkTkDocID = ticket[j].PkTkDocID,
                            JournalDate = ticket[j].JournalDate,
                            Picked = ticket[j].Picked.HasValue ? ticket[j].Picked : null,
                            IsPicked = ticket[j].IsPicked
                        });

                        // Overwritten on each pass, so after the loop the flag holds only the last
                        // ticket's IsPicked value; for example, tickets with IsPicked true then
                        // false leave it false. With no tickets it keeps its earlier value.
                        _isShowNotPickedWarning = ticket[j].IsPicked;
                    }
                }
                else
                {
                    PickTicketViewModel = null;
                }
                OpenSalesPickTickets(PickTicketViewModel);
            }
            catch (Exception err)
            {
                // A failure while loading tickets shows the error and clears the whole form.
                ErrorDialog.ShowDialog(err, false);
                await ClearForm(true, true);
            }
        }

        /// <summary>
        /// When _isShowNotPickedWarning is set, asks a Yes/No question built from
        /// PickedTicketsStatusMessage; answering No clears the form and stops. Otherwise
        /// AfterOpenSalesPickTickets runs only when EventOpenPickTicketsForm has a handler, the
        /// view model is non-null and the handler returns true. The null checks come first, so a
        /// missing handler is never invoked.
        /// </summary>
        async private void OpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            if (_isShowNotPickedWarning)
            {
                if (MessageBox.Show(string.Format(ExceptionMessage.PickedTicketsStatusMessage, SystemVariables.PL_MessageDisplay), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.No)
                {
                    await ClearForm(true, true);
                    return;
                }
            }
            if (EventOpenPickTicketsForm != null && salesPickTicketsViewModel != null && EventOpenPickTicketsForm(salesPickTicketsViewModel))
            {
                AfterOpenSalesPickTickets(salesPickTicketsViewModel);
            }
        }

        /// <summary>
        /// Matches each picked line from the source order to grid rows by line-number text and part
        /// number, then makes each matching row agree with the pick. A zero picked quantity deletes
        /// the row. Serial-tracked rows get serial/lot entries, and any other quantity difference
        /// overwrites Qty and re-runs the Qty after-edit logic.
        /// </summary>
        async private void CallForPickedItems()
        {
            try
            {
                ObservableCollection<PickTicketsDTEntity> pickedItem = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickedItemsForDocConversion(_existingSoNumber));
                if (pickedItem != null && pickedItem.Count > 0)
                {
                    foreach (PickTicketsDTEntity item in pickedItem)
                    {
                        if (!_isPickTicketLoaded)
                        {
                            // Any picked line marks the document as pick-ticket loaded, which
                            // makes CallForPickTickets skip its own per-row Qty re-edit.
                            _isPickTicketLoaded = true;
                        }
                        string lineNo = string.Empty; string partNumber = string.Empty; string pickTicket = string.Empty;
                        lineNo = Convert.ToString(item.LineNo);
                        partNumber = item.PartNumber;
                        pickTicket = item.PkTkDocID;

                        for (int i = 0; i < SalesEntities.Count; i++)
                        {
                            if (SalesEntities[i].LineNumber.ToString().Length > 0 && lineNo == Convert.ToString(SalesEntities[i].LineNumber) && partNumber == SalesEntities[i].Number)
                            {
                                // The row is focused first because DeleteRowToolStripMenuItemClick
                                // takes no index; it works on the selection reported through
                                // EventGetIndexOfCell and SelectedSalesItem. The delete still
                                // obeys its own guards on editing and serial/lot rows.
                                if (item.QuantityPicked == decimal.Zero)
                                {
                                    FocusedGridCell(i, SalesFieldName.Number.GetDescriptionAttribute());
                                    DeleteRowToolStripMenuItemClick();
                                    continue;
                                }
                                if (SalesEntities[i].IsInventorySerial)
                                {
                                    try
                                    {
                                        decimal totalQty = new decimal();
                                        ObservableCollection<PickTicketsDTSerialEntity> serial = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(String.Join(",", pickTicket), SalesEntities[i].Number, SalesEntities[i].Location, lineNo));
                                        if (serial != null && serial.Count > 0)
                                        {
                                            foreach (PickTicketsDTSerialEntity p in serial)
                                            {
                                                // Keeps a serial entry when its quantity fits within
                                                // SerialLotQty or when IsMethod is false; only the
                                                // kept entries count toward totalQty.
                                                if (p.Quantity <= p.SerialLotQty || p.IsMethod == false)
                                                {
                                                    // Entries go into the shared _serialNumbers list,
                                                    // tagged with the grid row index i as their
                                                    // LineNumber.
                                                    _serialNumbers.Add(new SerialNumberEntity
                                                    {
                                                        LineNumber = i,
                                                        SerialNumber = p.SerialNumber,
                                                        Location = SalesEntities[i].Location,
                                                        Quantity = p.Quantity,
                                                        Unit = p.Unit,
                                                        IsExpiryDateExists = p.IsExpiryDate,
                                                        ExpiryDate = p.IsExpiryDate == true ? p.ExpiryDate : null,
                                                        SerialLotType = p.SerialLotType,
                                                        IsDimensionExists = p.IsDimensionExists
                                                    });
                                                    totalQty += p.Quantity;
                                                }
                                            }
                                        }
                                        SetDecimal(i);
                                        // totalQty is divided by SellFromStock and rounded to
                                        // _decPlaces, which SetDecimal sets for this row, before
                                        // it is compared with the picked quantity. For example, 24
                                        // at SellFromStock 12 gives 2, so a pick of 2 is Assigned
                                        // and a pick of 3 is Unassigned. A SellFromStock of zero
                                        // makes the division throw, which lands in the catch
                                        // below.
                                        if (item.QuantityPicked == Math.Round(totalQty / SalesEntities.ElementAt(i).SellFromStock, _decPlaces))
                                        {
                                            // The whole shared _serialNumbers list is attached as
                                            // UserData, not only this row's entries.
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
                                    catch (Exception err)
                                    {
                                        // A serial lookup error ends the whole picked-items pass
                                        // after clearing IsLoadingOrConverting, so later picked
                                        // lines are not processed.
                                        ErrorDialog.ShowDialog(err, false);
                                        IsLoadingOrConverting = false;
                                        return;
                                    }
                                }
                                // Qty is written only when it differs, so the after-edit logic
                                // runs only for changed rows; the serial/lot cancellation flag is
                                // passed as its third argument.
                                if (SalesEntities[i].Qty != item.QuantityPicked)
                                {
                                    SalesEntities[i].Qty = item.QuantityPicked;
                                    this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, _isSNLotCancelled);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception err)
            {
                ErrorDialog.ShowDialog(err, false);
            }
        }
        #endregion Document Conversion
        
        #region Transaction

        /// <summary>
        /// Inserts a blank SalesEntity at SelectedRowIndex, pushing the current row down, and
        /// focuses its Number cell. Does nothing when grid-column editing is off, and hands an
        /// empty grid to ValidateGridAddNewIfNeeded instead of inserting.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (!IsAllowEditingGridCol)
                return;
            _isDTLinesChanged = true;
            if (SalesEntities == null || SalesEntities.Count == 0)
            {
                this.ValidateGridAddNewIfNeeded();
                return;
            }
            // Raised before SelectedRowIndex is read, so the view can report the current cell;
            // with no handler, the last stored index is used.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            SalesEntities.Insert(SelectedRowIndex, new SalesEntity());
            FocusedGridCell(SelectedRowIndex, SalesFieldName.Number.GetDescriptionAttribute());
        }

        /// <summary>
        /// Deletes SelectedSalesItem once the editing, empty-grid and serial/lot guards pass,
        /// running BackOrderRequest for the row first. Afterwards it refills an emptied grid,
        /// refocuses a single remaining row, and recalculates contract pricing and totals.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            if (!IsAllowEditingGridCol)
                return;
            if (SalesEntities == null || SalesEntities.Count == 0)
                return;
            _isDTLinesChanged = true;
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            if (!AllowSerialLotRowChange(SelectedRowIndex))
                return;
            BackOrderRequest(SelectedRowIndex, true);
            // Type 11 rows are counted in _buyoutItemSelected, so removing one decrements the
            // count and refreshes the BO cost button.
            if (SelectedSalesItem.Type == 11)
            {
                _buyoutItemSelected--;
                EnableDisableBOCostBtn();
            }
            // The checks above use SelectedRowIndex, while removal is by object reference through
            // SelectedSalesItem, so both must point to the same row.
            SalesEntities.Remove(SelectedSalesItem);
            if (SalesEntities == null || SalesEntities.Count == 0)
            {
                this.ValidateGridAddNewIfNeeded();
            }
            if (SalesEntities.Count == 1)
            {
                FocusedGridCell(1, SalesFieldName.Number.GetDescriptionAttribute());
            }
            this.CalcContractPricing();
            CalcTotals();
            // Upsell items are fetched again only when upsell copying is not suppressed and the
            // document is not an invoice, a credit, or an order whose total went negative.
            if (!_isCopyNoUpsell && _transactionType != ARSalesType.Invoice && !(_transactionType == ARSalesType.Order && Total < 0) && _transactionType != ARSalesType.Credit)
                FetchUpsellItems(string.Empty, true);
        }

        /// <summary>
        /// Builds a per-part comparison of picked quantity (TatalQuantity) against document
        /// quantity (QuantityOnDocument), and fills the ComparisionData of a WHCompareViewModel
        /// with the difference for each part.
        /// </summary>
        async private void AfterOpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            try
            {
                ObservableCollection<WHOrdersEntity> whOrders = new ObservableCollection<WHOrdersEntity>();

                if (salesPickTicketsViewModel != null)
                {
                    // One entry is added per picked line, so a part that appears on several picked
                    // lines gets several entries, and its document quantities are added only to
                    // the first match.
                    ObservableCollection<PickTicketsDTEntity> pickedItem = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickTicketsDTData(_existingSoNumber));
                    if (pickedItem != null)
                    {
                        foreach (PickTicketsDTEntity item in pickedItem)
                        {
                            whOrders.Add(new WHOrdersEntity
                            {
                                PartNumber = item.PartNumber,
                                TatalQuantity = item.QuantityPicked
                            });
                        }
                    }
                }

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    string partNumber = SalesEntities[i].Number;
                    bool doesExists = false;
                    // Rows with no part number are ignored, and matching uses string.Compare,
                    // which is case-sensitive.
                    if (!string.IsNullOrEmpty(partNumber))
                    {
                        foreach (WHOrdersEntity item in whOrders)
                        {
                            if (string.Compare(item.PartNumber, partNumber) == 0)
                            {
                                item.QuantityOnDocument += SalesEntities[i].Qty;
                                doesExists = true;
                                break;
                            }
                        }

                        // A part that is on the document but was not picked gets its own entry
                        // with TatalQuantity 0.
                        if (!doesExists)
                        {
                            WHOrdersEntity entity = new WHOrdersEntity();
                            entity.PartNumber = partNumber;
                            entity.TatalQuantity = 0;
                            entity.QuantityOnDocument += SalesEntities[i].Qty;
                            whOrders.Add(entity);
                        }
                    }
                }

                WHCompareViewModel w = new WHCompareViewModel();
                foreach (WHOrdersEntity item in whOrders)
                {
                    // Equal quantities give a Difference of 0. A part on the document but not
                    // picked gives QuantityOnDocument as a positive value. Otherwise the
                    // Difference is picked minus document: picked 5 with 3 on the document gives
                    // 2, while picked 0 with 4 on the document gives 4 rather than -4.
                    if (item.TatalQuantity == item.QuantityOnDocument)
                    {
                        w.ComparisionData.Add(new WHOrdersEntity()
                                            {
                                                PartNumber = item.PartNumber,
                                                TatalQuantity = item.TatalQuantity,
                                                QuantityOnDocument = item.QuantityOnDocument,
                                                Difference = 0
                                            });
                    }
                    else if (item.QuantityOnDocument != decimal.Zero && item.TatalQuantity == decimal.Zero)
                    {
                        w.ComparisionData.Add(new WHOrdersEntity()
                        {
                            PartNumber = item.PartNumber,
                            TatalQuantity = item.TatalQuantity,
                            QuantityOnDocument = item.QuantityOnDocument,
                            Difference = item.QuantityOnDocument
                        });
                    }
                    else
                    {
                        w.ComparisionData.Add(new WHOrdersEntity()
                                            {
                                                PartNumber = item.PartNumber,
                                                TatalQuantity = item.TatalQuantity,
                                                QuantityOnDocument = item.QuantityOnDocument,
                                                Difference = item.TatalQuantity - item.QuantityOnDocument
                                            });
                    }
                }
            }
            catch (Exception err)
            {
                ErrorDialog.ShowDialog(err, false);
            }
        }
        #endregion
        #endregion //METHODS
    }
}
