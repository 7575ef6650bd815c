/*
 * Keeps two in-memory bin lists in step with the sales grid. _listInvBinExt holds the available
 * quantity per location, part and bin. _listInvBinExtRowid records how much each grid row issues
 * from each bin, plus the availability seen at that moment. UpdateBinQtyAssignList sends a row's
 * bin quantity to a sales-invoice or credit-note handler, which moves availability by the change
 * from the row's previous issue and then picks a display bin for the row. PrepareBinForAdjust
 * rebuilds the row records from the bins saved against the document, and
 * PrepareBinForAdjustStockPick adds one row's records from a pick ticket line and deducts them
 * from availability.
 */
using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Dispatches on _transactionType; any other transaction type leaves both lists and the row
        /// unchanged.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                if (_transactionType == ARSalesType.SalesInvoice)
                {
                    UpdateBinQtyAssignListForSalesInvoice(row, partNumber, binCode, qty, binId);
                }
                else if (_transactionType == ARSalesType.CreditNote)
                {
                    // Credit-note quantities are forced to zero or below, so 5 becomes -5 while -3
                    // and 0 pass unchanged.
                    decimal qty2 = qty > 0 ? (qty) * -1 : qty;
                    UpdateBinQtyAssignListForCreditNote(row, partNumber, binCode, qty2, binId);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Runs the same steps as the sales-invoice handler, with the signs of the availability
        /// adjustment reversed and a quantity that arrives as zero or negative.
        /// </summary>
        private void UpdateBinQtyAssignListForCreditNote(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                // The record built here is the key for both lookups: row id, part number, bin code
                // and the row's location, with only the part number compared ignoring case.
                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.RowId = SalesEntities.ElementAt(row).RowId;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = SalesEntities.ElementAt(row).Location;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                // The availability entry must match the row id as well as location, part and bin;
                // if none matches, neither list is touched and only the display bin below is
                // refreshed.
                int indexBinAssign = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode) && x.RowId.Equals(invBinExt.RowId));
                if (indexBinAssign > -1)
                {
                    // The new quantity is added first and the row's previous quantity is
                    // subtracted next, so availability moves by the difference. With Avail 10, a
                    // previous IssueQty of -2 and a new qty of -5: 10 + -5 = 5, then 5 - (-2) = 7.
                    _listInvBinExt[indexBinAssign].Avail += qty;

                    var indexInvBinRowId = _listInvBinExtRowid.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode));
                    if (indexInvBinRowId > -1)
                    {
                        _listInvBinExt[indexBinAssign].Avail -= _listInvBinExtRowid[indexInvBinRowId].IssueQty;
                        // The existing record is overwritten rather than duplicated, so this path
                        // keeps one record per row, location, part and bin.
                        _listInvBinExtRowid[indexInvBinRowId].IssueQty = qty;
                        _listInvBinExtRowid[indexInvBinRowId].Avail = _listInvBinExt[indexBinAssign].Avail;
                    }
                    else
                    {
                        // This is the first assignment for this row and bin, so the new record
                        // keeps a snapshot of availability after this change.
                        invBinExt.Avail = _listInvBinExt[indexBinAssign].Avail;
                        _listInvBinExtRowid.Add(invBinExt);
                    }

                }

                var index = -1;
                // Rows whose Type is 1 keep their current bin fields.
                if (SalesEntities.ElementAt(row).Type != 1)
                {
                    // Picks the bin shown on the row: the first stocking bin for the location and
                    // part, otherwise the first default bin. This part-number match is
                    // case-sensitive, unlike the lookups above, and ignores the row id.
                    index = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                    if (index < 0)
                    {
                        index = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                    }

                    if (index > -1)
                    {
                        SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
                        SalesEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
                        SalesEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
                    }
                    else
                    {
                        // When no stocking or default bin is found, the row's bin fields are
                        // cleared.
                        SalesEntities.ElementAt(row).BinLocation = string.Empty;
                        SalesEntities.ElementAt(row).BinCode = string.Empty;
                        SalesEntities.ElementAt(row).BinId = 0;
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Uses the same lookup and record update as the credit-note handler, but reduces
        /// availability by the new quantity.
        /// </summary>
        private void UpdateBinQtyAssignListForSalesInvoice(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.RowId = SalesEntities.ElementAt(row).RowId;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = SalesEntities.ElementAt(row).Location;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                int indexBinAssign = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode) && x.RowId.Equals(invBinExt.RowId));
                if (indexBinAssign > -1)
                {
                    // Availability is reduced by the new quantity and then given back the row's
                    // previous quantity, so only the difference is taken. With Avail 10, a
                    // previous 3 and a new 4: 10 - 4 = 6, then 6 + 3 = 9, and the record now
                    // stores IssueQty 4 and Avail 9.
                    _listInvBinExt[indexBinAssign].Avail -= qty;

                    var indexInvBinRowId = _listInvBinExtRowid.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode));
                    if (indexInvBinRowId > -1)
                    {
                        _listInvBinExt[indexBinAssign].Avail += _listInvBinExtRowid[indexInvBinRowId].IssueQty;
                        _listInvBinExtRowid[indexInvBinRowId].IssueQty = qty;
                        _listInvBinExtRowid[indexInvBinRowId].Avail = _listInvBinExt[indexBinAssign].Avail;
                    }
                    else
                    {
                        invBinExt.Avail = _listInvBinExt[indexBinAssign].Avail;
                        _listInvBinExtRowid.Add(invBinExt);
                    }

                }

                var index = -1;
                if (SalesEntities.ElementAt(row).Type != 1)
                {
                    // Makes the same stocking-bin-then-default-bin choice as the credit-note
                    // handler.
                    index = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.StockingBin);
                    if (index < 0)
                    {
                        index = _listInvBinExt.FindIndex(x => x.LocName.Equals(SalesEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.IsDefault);
                    }

                    if (index > -1)
                    {
                        SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
                        SalesEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
                        SalesEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
                    }
                    else
                    {
                        SalesEntities.ElementAt(row).BinLocation = string.Empty;
                        SalesEntities.ElementAt(row).BinCode = string.Empty;
                        SalesEntities.ElementAt(row).BinId = 0;
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rebuilds the per-row bin records from the bins stored against DocNumber, with one
        /// database call per grid row, in row order. Because it is async void, it returns to its
        /// caller at the first await that does not finish at once, so the caller cannot wait for
        /// the list to be complete.
        /// </summary>
        private async void PrepareBinForAdjust()
        {
            try
            {
                if (_listInvBinExtRowid != null)
                {
                    // The list is cleared first so records from an earlier load are not counted
                    // twice; _listInvBinExt availability is not changed anywhere in this method.
                    _listInvBinExtRowid.Clear();
                }

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    List<InvDocDTBinEntity> invoiceDocBin = new List<InvDocDTBinEntity>();
                    invoiceDocBin = new List<InvDocDTBinEntity>(await _commonAccessDB.GetInvoiceDocBin(DocNumber, SalesEntities[i].RowId));
                    if (invoiceDocBin != null)
                    {
                        foreach (InvDocDTBinEntity item in invoiceDocBin)
                        {
                            InvExtBinEntity invBinExt = new InvExtBinEntity();
                            invBinExt.RowId = SalesEntities.ElementAt(i).RowId;
                            invBinExt.PartNumber = SalesEntities.ElementAt(i).Number;
                            invBinExt.LocName = SalesEntities.ElementAt(i).Location;
                            invBinExt.BinCode = item.BinCode;
                            invBinExt.BinId = item.BinId;

                            if (_transactionType == ARSalesType.CreditNote)
                            {
                                // Stored quantities are negated for credit notes to match the
                                // zero-or-negative quantities the credit-note handler works with.
                                invBinExt.IssueQty = (item.Qty) *-1;
                            }
                            else
                            {
                                invBinExt.IssueQty = item.Qty;
                            }
                            
                            // Unlike the update handlers, this lookup ignores the row id. When no
                            // bin matches, Avail is left as constructed.
                            var index = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode));
                            if (index > -1)
                            {
                                invBinExt.Avail = _listInvBinExt[index].Avail;
                            }
                            
                            _listInvBinExtRowid.Add(invBinExt);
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
        /// Adds bin records for one grid row from the lot and serial entries of a pick ticket line
        /// at the row's location. It deducts each entry from availability and writes the bins onto
        /// the row. Records are appended without clearing _listInvBinExtRowid first.
        /// </summary>
        private async void PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, int row)
        {
            try
            {
                List<SerialNumberEntity> lotSerial = new List<SerialNumberEntity>(await _salesDB.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, SalesEntities[row].Location));
                List<InvDocDTBinEntity> invoiceDocBin = new List<InvDocDTBinEntity>();

                string multipleBinCode = string.Empty;
                string multipleBinId = string.Empty;

                foreach (SerialNumberEntity item in lotSerial)
                {
                    if (invoiceDocBin != null)
                    {
                        InvExtBinEntity invBinExt = new InvExtBinEntity();
                        invBinExt.RowId = SalesEntities.ElementAt(row).RowId;
                        invBinExt.PartNumber = SalesEntities.ElementAt(row).Number;
                        invBinExt.LocName = SalesEntities.ElementAt(row).Location;
                        invBinExt.BinCode = item.Bin;
                        invBinExt.BinId = Convert.ToInt64(item.BinId);
                        
                        // A bin-picking entry issues the whole row quantity from that bin; any
                        // other entry uses its own quantity.
                        if (item.IsBinPicking)
                        {
                            invBinExt.IssueQty = SalesEntities.ElementAt(row).Qty;
                        }
                        else
                        {
                            invBinExt.IssueQty = item.Quantity;
                        }

                        var indexListInvBinExt = _listInvBinExt.FindIndex(x => x.LocName == invBinExt.LocName && x.PartNumber.ToLower() == invBinExt.PartNumber.ToLower() && x.BinCode == invBinExt.BinCode);
                        if (indexListInvBinExt > -1)
                        {
                            // The full issue quantity is deducted directly, with no earlier
                            // quantity given back, so calling this twice for the same row deducts
                            // twice.
                            _listInvBinExt.ElementAt(indexListInvBinExt).Avail = _listInvBinExt.ElementAt(indexListInvBinExt).Avail - invBinExt.IssueQty;
                            invBinExt.Avail = _listInvBinExt.ElementAt(indexListInvBinExt).Avail;
                        }

                        _listInvBinExtRowid.Add(invBinExt);

                        // Bins and bin ids are joined into comma lists in the order returned,
                        // duplicates included.
                        multipleBinCode += string.Concat(item.Bin, ",");
                        multipleBinId += string.Concat(item.BinId, ",");
                    }
                }

                // Strips the trailing comma: bins A1 and B2 give "A1,B2", and the bin id list is
                // built the same way; no entries give empty strings.
                multipleBinCode = multipleBinCode.Trim(',');
                multipleBinId = multipleBinId.Trim(',');
                SalesEntities.ElementAt(row).BinLocation = multipleBinCode;
                SalesEntities.ElementAt(row).BinId = multipleBinId;

                // A comma means more than one entry, so the row shows <Multiple> while BinLocation
                // and BinId keep the full lists; a single bin is shown by its own code.
                if (multipleBinCode.Contains(','))
                {
                    SalesEntities.ElementAt(row).BinCode = "<Multiple>";
                }
                else
                {
                    SalesEntities.ElementAt(row).BinCode = multipleBinCode.Trim(',');
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // Only the error path resets IsLoadingOrConverting here.
                IsLoadingOrConverting = false;
            }
        }
    }
}
