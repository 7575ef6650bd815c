/*
 * Chooses a storage bin for each stock line of the document and keeps issued quantities per bin in
 * step with an in-memory availability list. Two lists are shared. _listInvBinExt holds one entry
 * per location, part and bin, with its Avail and IsDefault flag. _listInvBinExtRowid holds what
 * each document row has issued from each bin. CheckQuantityAvailable selects a bin or opens the
 * bin picker, and calls UpdateBinQtyAssignList to move quantity between the two lists.
 * PrepareBinForAdjust rebuilds the per-row list from the bins saved with the document, so later
 * checks start from those issued quantities.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Transactions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.Report.CS;
using Palladium.Common.Enums;



namespace Palladium.ViewModels.Workshop
{
	public partial class CreateQuotationViewViewModel :BaseViewModel
	{
		private void CheckQuantityAvailable(int row)
		{
			try
			{
				// Nothing is checked or changed while _isInCRRecord is set.
				if (_isInCRRecord)
				{
					return;
				}

				var locationName = ProcessDocDTEntities.ElementAt(row).Location;
				var partNumber = ProcessDocDTEntities.ElementAt(row).Number;
				var qty = ProcessDocDTEntities.ElementAt(row).UsedQty;
				var oldQty = ProcessDocDTEntities.ElementAt(row).OldQty;
				var binCode = ProcessDocDTEntities.ElementAt(row).BinLocation;
				// Falls back to 0 when the row's RowId has no text form, so the per-row lookups
				// below still have a key.
				var rowId = string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(row).RowId)) ? 0 : ProcessDocDTEntities.ElementAt(row).RowId;
                var isSerialLot = ProcessDocDTEntities.ElementAt(row).IsInventorySerial;

                var index = -1;
				var isShowPicker = false;
				var currentBinCode = ProcessDocDTEntities.ElementAt(row).BinLocation;
				var currentBinId = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);

				// Only Type 1 rows go through availability checks and bin assignment; every other
				// row just receives the location's default bin in the final else branch.
				if (ProcessDocDTEntities.ElementAt(row).Type == 1)
				{
					if (string.IsNullOrEmpty(binCode))
					{
						//check for default qty
						if (SystemVariables.PL_BinAllow)
						{
                            // With bins enabled, only sales invoices search here. A default bin
                            // qualifies if it has enough Avail, or if negative stock is allowed
                            // and the item is not serial/lot tracked. For other transaction types
                            // index stays -1 and the no-default branch runs.
                            if (_transactionType == WSTransactionType.SalesInvoice)
                            {
                                index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && (x.Avail >= qty ||
                                (_isAllowNegInv && isSerialLot == false)));
                            }
						}
						else
						{
							// With bins disabled, the default bin is taken whatever its
							// availability.
							index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
						}
						
						if (index > -1)
						{
							ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
                            // The issue is recorded against the chosen bin, which lowers that
                            // bin's Avail for later rows.
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[index].BinCode, qty, _listInvBinExt[index].BinId);
						}
						else //if no default try again to filter
						{
							// Looks for the location's default bin without any availability
							// condition. When found, it is written to the row without recording an
							// issued quantity.
							index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault );

							if (index > -1)
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
							}
							else
							{
                                ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
                                ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
                                ProcessDocDTEntities.ElementAt(row).BinId = 0;
                            }

                            // With bins enabled, this path always ends in the picker, even when a
                            // default bin was written to the row above.
                            if (SystemVariables.PL_BinAllow)
							{
								isShowPicker = true;
							}
						}
					}
					else if (locationName != ProcessDocDTEntities.ElementAt(row).OldLocation)
					{
						//adjust the previous location qty back
						AdjustPreviousLocationQty(row);

						//locationName has changed, try to find the default properly
						if (SystemVariables.PL_BinAllow)
						{
                            // Same default-bin search as for an empty bin, repeated after the
                            // location change.
                            if (_transactionType == WSTransactionType.SalesInvoice)
                            {
                                index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault && (x.Avail >= qty ||
                                (_isAllowNegInv && isSerialLot == false)));
                            }
						}
						else
						{
							index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault);
						}

						if (index > -1)
						{
							ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
							// Drops every per-row record of this row, including those for the old
							// location. UpdateBinQtyAssignList then adds a fresh record instead of
							// offsetting an old one.
							_listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId);
                            UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[index].BinCode, qty, _listInvBinExt[index].BinId);

                            // A serial item whose Qty differs from OldQty, and whose SerialOrLot
                            // is not already "Assigned", is marked "Unassigned".
                            if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty && !ProcessDocDTEntities.ElementAt(row).SerialOrLot.Equals("Assigned"))
                            {
                                ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                            }
						}
						else //if no default try again to filter
						{
							index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault );

							if (index > -1)
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
							}
							else 
                            {
                                ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
                                ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
                                ProcessDocDTEntities.ElementAt(row).BinId = 0;
							}

							if (SystemVariables.PL_BinAllow)
							{
								isShowPicker = true;
							}
						}
					}
					else if (!(string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId)) ? "0" : Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId)).Contains(','))
					{
						// The row's BinId as a long, or 0 when it has no text. This id, not the
						// list entry's, is what gets recorded.
						var longBinId = string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId)) ? 0 : Convert.ToInt64(ProcessDocDTEntities.ElementAt(row).BinId);

						// Per-row records for this row, location, part and bin. Revalidation goes
						// ahead only when exactly one exists; otherwise no picker opens and
						// OldQty/OldLocation are simply refreshed.
						var listInvBinExtRowidTemp = _listInvBinExtRowid
							.Where(x => 
                                x.RowId == rowId &&
                                x.LocName.Equals(locationName) && 
                                x.PartNumber.Equals(partNumber) &&
								x.BinCode.Equals(binCode)).ToList();
						
						if (listInvBinExtRowidTemp.Count == 1)
						{
							//forced selection of revalidation, check the qty
							if (SystemVariables.PL_BinAllow)
							{
								// oldQty is added back because it was already deducted from Avail.
								// Example: Avail 2, oldQty 3, new qty 4 gives 5 >= 4, so the bin
								// still qualifies.
								index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode) && (x.Avail + oldQty >= qty || 
                                (_isAllowNegInv && isSerialLot == false)));
							}
							else
							{
								index = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode));
							}
							

							if (index > -1)
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
                                UpdateBinQtyAssignList(row, partNumber, binCode, qty, longBinId);
                                if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty)
                                {
                                    ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                }
                            }
							else //if no default try again to filter
							{
								// No bin passed the check. With bins enabled the picker opens;
								// with bins disabled the row is left unchanged.
								if (SystemVariables.PL_BinAllow)
								{
									isShowPicker = true;
								}
							}
						}
					}
					else if (ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty)
					{
						isShowPicker = true;
					}

					// After the picker opens, the grid's last-row focus handler is raised if one
					// is subscribed.
					if (isShowPicker)
					{
						//show the bin child page picker
						OpenInvLocationBinPicker(row);

						if (EventGridLastrowFocus != null) EventGridLastrowFocus();
					}
					else
					{
						// OldQty and OldLocation are updated only when no picker was opened, so
						// the next call compares against the last accepted values.
						ProcessDocDTEntities.ElementAt(row).OldQty = qty;
						ProcessDocDTEntities.ElementAt(row).OldLocation = locationName;
					}
				}
				else
				{
					index = _listInvBinExt.FindIndex(x => 
                        x.LocName.Equals(locationName) && 
                        x.PartNumber.Equals(partNumber) && x.IsDefault);

					if (index > -1)
					{
						ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[index].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[index].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[index].BinId;
					}
					else 
                    {
                         ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
                         ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
                         ProcessDocDTEntities.ElementAt(row).BinId = 0;
                     }
				}
			}
			catch (Exception ex)
			{
				// Errors are shown in a dialog and not rethrown. Row fields already set before the
				// failure stay set.
				ErrorDialog.ShowDialog(ex);
			}
		}

        /// <summary>
        /// Only sales invoices track issued quantities per bin; for every other transaction type
        /// this call changes nothing.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId, bool isFromJobConversion = false, bool isFromAdjust = false)
        {
            try
            {
                if (_transactionType == WSTransactionType.SalesInvoice)
                {
                    UpdateBinQtyAssignListForSalesInvoice(row, partNumber, binCode, qty, binId, isFromJobConversion, isFromAdjust);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void UpdateBinQtyAssignListForSalesInvoice(int row, string partNumber, string binCode, decimal qty, long binId, bool isFromJobConversion = false, bool isFromAdjust = false)
        {
            try
            {
                //update this bin qty
                var invBinExt = new InvExtBinEntity();
                invBinExt.RowId = ProcessDocDTEntities.ElementAt(row).RowId;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = ProcessDocDTEntities.ElementAt(row).Location;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;
                // The quantity is also kept as BinQtyFromRequision only when it comes from a job
                // conversion.
                invBinExt.BinQtyFromRequision = isFromJobConversion ? qty : 0;

                // When no availability entry matches the location, part and bin, neither list is
                // changed.
                var index = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode)); 
                if (index > -1)
                {
                    // The net effect is to deduct only the change in quantity. Example: Avail 10,
                    // a previous issue of 3 and a new qty of 5 give 10 - 5 = 5, then 5 + 3 = 8,
                    // and IssueQty becomes 5.
                    _listInvBinExt[index].Avail = _listInvBinExt[index].Avail - qty;

                    var indexRowBin = _listInvBinExtRowid.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode));

                    if (indexRowBin > -1)
                    {
                        _listInvBinExt[index].Avail = _listInvBinExt[index].Avail + _listInvBinExtRowid[indexRowBin].IssueQty;
                        
                        // When isFromAdjust is set, the stored IssueQty is kept as it is, while
                        // Avail is still recalculated above.
                        if (isFromAdjust)
                        {
                            _listInvBinExtRowid[indexRowBin].IssueQty = _listInvBinExtRowid[indexRowBin].IssueQty;
                        } else {
                            _listInvBinExtRowid[indexRowBin].IssueQty = qty;
                        }
                        _listInvBinExtRowid[indexRowBin].Avail = _listInvBinExt[index].Avail;
                    }
                    else
                    {
                        // A first issue for this row and bin stores Avail as it stands after the
                        // deduction.
                        invBinExt.Avail = _listInvBinExt[index].Avail;
                        _listInvBinExtRowid.Add(invBinExt);
                    }
                }

                //check view bin true for stock
                var indexStock = -1;

                // Non-Type 1 rows have their bin fields reset to the location's default bin, or
                // cleared when there is none. This happens after the quantity bookkeeping.
                if (ProcessDocDTEntities.ElementAt(row).Type != 1)
                {
                    //check if exist if not clear the bin code
                    indexStock = _listInvBinExt.FindIndex(x => x.LocName.Equals(ProcessDocDTEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.IsDefault);

                    if (indexStock > -1)
                    {
                        ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[indexStock].BinCode;
                        ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[indexStock].BinCode;
                        ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[indexStock].BinId;
                    }
                    else
                    {
                        ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
                        ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
                        ProcessDocDTEntities.ElementAt(row).BinId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Because the method is async void, callers cannot await it and continue before all lines
        /// are loaded.
        /// </summary>
        private async void PrepareBinForAdjust()
        {
            try
            {
                if (_listInvBinExtRowid != null)
                {
                    // Cleared first so the rebuild from saved bins does not stack on earlier
                    // per-row records.
                    _listInvBinExtRowid.Clear();
                }

                for (var i=0;i<ProcessDocDTEntities.Count;i++)
                {
                    var listInvBinTemp = new List<InvDocDTBinEntity>();

                    // Loads the bins saved for this line by DocNumber and LineNumber, with one
                    // database call per line.
                    listInvBinTemp = new List<InvDocDTBinEntity>(await _commonAccessDB.GetInvoiceDocBin(DocNumber, ProcessDocDTEntities[i].LineNumber));

                    if (listInvBinTemp != null)
                    {
                        foreach (var invBin in listInvBinTemp)
                        {
                            //create & add to local array
                            var invBinExt = new InvExtBinEntity();
                            invBinExt.RowId = ProcessDocDTEntities.ElementAt(i).RowId;
                            invBinExt.PartNumber = ProcessDocDTEntities.ElementAt(i).Number;
                            invBinExt.LocName = ProcessDocDTEntities.ElementAt(i).Location;
                            invBinExt.BinCode = invBin.BinCode;
                            invBinExt.BinId = invBin.BinId;
                            invBinExt.IssueQty = invBin.Qty;

                            
                            var index = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode)); 
                            if (index > -1)
                            {
                                // Avail is copied from the matching availability entry. When there
                                // is no match it is left unset, but the record is still added.
                                invBinExt.Avail = _listInvBinExt[index].Avail;
                            }

                            _listInvBinExtRowid.Add(invBinExt);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
