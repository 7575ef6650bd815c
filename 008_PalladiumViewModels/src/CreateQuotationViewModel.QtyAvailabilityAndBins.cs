/*
 * Keeps each document line's bin choice and the quantity it issues from that bin in step with bin
 * availability. CheckQuantityAvailable picks a bin for a line: the location's default bin, the
 * line's current bin rechecked against stock, or none. It writes the choice into BinLocation,
 * BinCode and BinId. For sales invoices, UpdateBinQtyAssignList then adjusts Avail in
 * _listInvBinExt and records each line's issued quantity in _listInvBinExtRowid, matched by row
 * id, location, part and bin. PrepareBinForAdjust rebuilds _listInvBinExtRowid from the bins
 * already saved for the document, so later rechecks can credit back what each line issued.
 */
namespace Palladium.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using System.Windows;
    using System.Windows.Input;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;
    using Palladium.Model;

    public partial class CreateQuotationViewModel : BaseViewModel
	{
		/// <summary>
		/// Calls GetAllBinItems for the line first, then searches _listInvBinExt. It compares the
		/// line's UsedQty against its OldQty and OldLocation from the previous call.
		/// </summary>
		private void CheckQuantityAvailable(int row)
		{
			try
			{
				// Lines in the CR record state and discount lines keep whatever bin they have.
				if (_isInCRRecord)
				{
					return;
				}

				if (_isDiscountLine)
				{
					return;
				}

				GetAllBinItems(ProcessDocDTEntities[row].Number, ProcessDocDTEntities[row].Location, ProcessDocDTEntities[row].LineNumber, "");

				string locationName = ProcessDocDTEntities.ElementAt(row).Location;
				string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
				decimal qty = ProcessDocDTEntities.ElementAt(row).UsedQty;
				decimal oldQty = ProcessDocDTEntities.ElementAt(row).OldQty;
				string binCode = ProcessDocDTEntities.ElementAt(row).BinLocation;
				int rowId = String.IsNullOrEmpty(System.Convert.ToString(ProcessDocDTEntities.ElementAt(row).RowId)) ? 0 : ProcessDocDTEntities.ElementAt(row).RowId;

				bool isSerialLot = ProcessDocDTEntities.ElementAt(row).IsInventorySerial;
				var itemRow = -1;
				var isCallback = false;

				if (ProcessDocDTEntities.ElementAt(row).Type == (int)LineType.Item)
				{
					// No bin chosen yet, so the part's default bin in this location is sought.
					if (string.IsNullOrEmpty(binCode))
					{
						// With bin control on, the default bin is accepted only for sales
						// invoices. Its Avail must cover qty, unless negative inventory is allowed
						// and the part is not serial or lot tracked. For other transaction types
						// itemRow stays -1 and the fallback below applies.
						if (SystemVariables.PL_BinAllow)
						{
							if (_transactionType == WSTransactionType.SalesInvoices)
							{
								itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
							}
						}
						else
						{
							itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);
						}

						if (itemRow > -1)
						{
							ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
							ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;

							UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[itemRow].BinCode, qty, (long)_listInvBinExt[itemRow].BinId);
						}
						else
						{
							// Fallback: the default bin is taken regardless of stock, and no
							// quantity is booked against it. With no default bin, the bin fields
							// are cleared and BinId becomes 0.
							itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);

							if (itemRow > -1)
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;
							}
							else
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
								ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
								ProcessDocDTEntities.ElementAt(row).BinId = 0;
							}
						}
					}
					else
					{
						// The location changed since the last call. AdjustPreviousLocationQty runs
						// before a bin is chosen in the new location.
						if (locationName != ProcessDocDTEntities.ElementAt(row).OldLocation)
						{
							AdjustPreviousLocationQty(row);

							if (SystemVariables.PL_BinAllow)
							{
								if (_transactionType == WSTransactionType.SalesInvoices)
								{
									itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true && (x.Avail >= qty || (_isAllowNegInv && !isSerialLot)));
								}
							}
							else
							{
								itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);
							}

							if (itemRow > -1)
							{
								ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
								ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;

								// Drops every issued-quantity record for this row so the new bin's
								// record is the only one left.
								_listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId);

								UpdateBinQtyAssignList(row, partNumber, _listInvBinExt[itemRow].BinCode, qty, (long)_listInvBinExt[itemRow].BinId);

								// A serial or lot line whose Qty changed is marked "Unassigned"
								// unless it already reads "Assigned".
								if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty && !ProcessDocDTEntities.ElementAt(row).SerialOrLot.Equals("Assigned"))
								{
									ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
								}
							}
							else
							{
								itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);

								if (itemRow > -1)
								{
									ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
									ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
									ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;
								}
								else
								{
									ProcessDocDTEntities.ElementAt(row).BinLocation = string.Empty;
									ProcessDocDTEntities.ElementAt(row).BinCode = string.Empty;
									ProcessDocDTEntities.ElementAt(row).BinId = 0;
								}
							}
						}
						else
						{
							if (!isCallback)
							{
								// Same location and a bin already set. When BinId's text form
								// contains a comma, the bin is left alone and only the serial or
								// lot status is reset.
								var conv = String.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId)) ? "0" : Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);

								if (conv.Contains(',') == false)
								{
									var lastBinId = String.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId)) ? 0 : Convert.ToInt64(ProcessDocDTEntities.ElementAt(row).BinId);

									// The bin is rechecked only when exactly one issued-quantity
									// record exists for this row, location, part and bin.
									if (_listInvBinExtRowid.Where(x => x.RowId == rowId && x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode)).ToList().Count == 1)
									{
										if (SystemVariables.PL_BinAllow)
										{
											// The quantity recorded at the last call is added back
											// before comparing. For example, Avail 3, oldQty 5 and
											// qty 7 gives 8 ≥ 7, so the bin is kept.
											itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode) && (x.Avail + oldQty >= qty || (_isAllowNegInv && !isSerialLot)));
										}
										else
										{
											itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.BinCode.Equals(binCode));
										}

										if (itemRow > -1)
										{
											ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
											ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
											ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;

											// Books against lastBinId, the BinId the line held
											// before this check.
											UpdateBinQtyAssignList(row, partNumber, binCode, qty, lastBinId);

											if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty)
											{
												ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
											}
										}
									}
								}
								else
								{
									if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial && ProcessDocDTEntities.ElementAt(row).Qty != ProcessDocDTEntities.ElementAt(row).OldQty)
									{
										ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
									}
								}
							}
						}
					}

					if (isCallback)
					{
						if (EventGridLastrowFocus != null) EventGridLastrowFocus();
					}
					else
					{
						// Saves this call's quantity and location as the baseline that the next
						// call compares against.
						ProcessDocDTEntities.ElementAt(row).OldQty = qty;
						ProcessDocDTEntities.ElementAt(row).OldLocation = locationName;
					}
				}
				else
				{
					// Non-item lines get the default bin or cleared fields, with no stock check or
					// quantity booking.
					itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(locationName) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);

					if (itemRow > -1)
					{
						ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow].BinId;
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
				// Exceptions are shown in a dialog and not rethrown, so the caller carries on.
				ErrorDialog.ShowDialog(ex);
			}
		}

		/// <summary>
		/// Only sales invoices keep bin quantity records; other transaction types leave both lists
		/// unchanged.
		/// </summary>
		private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId, bool isFromJobConversion=false, bool isFromAdjust = false)
		{
			try
			{
				if (_transactionType == WSTransactionType.SalesInvoices)
				{
					UpdateBinQtyAssignListForSalesInvoice(row, partNumber, binCode, qty, binId, isFromJobConversion, isFromAdjust);
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}

		/// <summary>
		/// The entry in _listInvBinExt must match location, part, bin and this line's RowId. If
		/// none matches, no quantity is booked.
		/// </summary>
		private void UpdateBinQtyAssignListForSalesInvoice(int row, string partNumber, string binCode, decimal qty, long binId, bool isFromJobConversion=false, bool isFromAdjust=false)
		{
			try
			{
				InvExtBinEntity invBinExt = new InvExtBinEntity();
				invBinExt.RowId = ProcessDocDTEntities.ElementAt(row).RowId;
				invBinExt.PartNumber = partNumber;
				invBinExt.BinCode = binCode;
				invBinExt.LocName = ProcessDocDTEntities.ElementAt(row).Location;
				invBinExt.IssueQty = qty;
				invBinExt.BinId = binId;
				// The quantity is also kept as a requisition quantity only when it comes from a
				// job conversion.
				invBinExt.BinQtyFromRequision = isFromJobConversion ? qty : 0;

				var item = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode) && x.RowId.Equals(invBinExt.RowId));

				if (item > -1)
				{
					// Net effect: Avail = Avail − qty + the previously issued quantity. For
					// example, Avail 10, earlier IssueQty 4 and new qty 6 gives 10 − 6 + 4 = 8.
					_listInvBinExt[item].Avail = _listInvBinExt[item].Avail - qty;

					var itemRow = _listInvBinExtRowid.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode));

					if (itemRow > -1)
					{
						_listInvBinExt[item].Avail = _listInvBinExt[item].Avail + _listInvBinExtRowid[itemRow].IssueQty;

						// When isFromAdjust is set, the stored IssueQty stays as it was while
						// Avail is still updated.
						if (isFromAdjust)
						{
							_listInvBinExtRowid[itemRow].IssueQty = _listInvBinExtRowid[itemRow].IssueQty;
						}
						else
						{
							_listInvBinExtRowid[itemRow].IssueQty = qty;
						}

						// The record keeps a copy of the bin's new Avail.
						_listInvBinExtRowid[itemRow].Avail = _listInvBinExt[item].Avail;
					}
					else
					{
						// First booking for this row and bin; the record carries the already
						// reduced Avail.
						invBinExt.Avail = _listInvBinExt[item].Avail;
						_listInvBinExtRowid.Add(invBinExt);
					}
				}

				// re-defaulting bincode for lines that are not items
				int itemRow1 = -1;

				// Non-item lines are moved back to the location's default bin, or cleared if there
				// is none.
				if (ProcessDocDTEntities.ElementAt(row).Type != (int)LineType.Item)
				{
					itemRow1 = _listInvBinExt.FindIndex(x => x.LocName.Equals(ProcessDocDTEntities.ElementAt(row).Location) && x.PartNumber.Equals(partNumber) && x.IsDefault == true);

					if (itemRow1 > -1)
					{
						ProcessDocDTEntities.ElementAt(row).BinLocation = _listInvBinExt[itemRow1].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinCode = _listInvBinExt[itemRow1].BinCode;
						ProcessDocDTEntities.ElementAt(row).BinId = _listInvBinExt[itemRow1].BinId;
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
		/// Declared async void, so callers cannot await it. _listInvBinExtRowid fills only as each
		/// awaited query finishes, one line after another.
		/// </summary>
		private async void PrepareBinForAdjust()
		{
			try
			{
				if (_listInvBinExtRowid != null)
				{
					// Emptied so it holds only the saved bins of this document.
					_listInvBinExtRowid.Clear();
				}

				for (var i = 0; i < ProcessDocDTEntities.Count; i++)
				{
					List<InvDocDTBinEntity> listInvDocDTBin = new List<InvDocDTBinEntity>();

					// Lines with an empty Number are not queried and add no records.
					if (ProcessDocDTEntities[i].Number.Length > 0)
					{
						// Saved bin rows are merged per DocId and BinId, with quantities summed
						// and the other fields taken from the first row. For example, two rows for
						// one bin with Qty 2 and 3 become one row with Qty 5.
						listInvDocDTBin = (from x in new List<InvDocDTBinEntity>(await _commonAccessDB.GetInvoiceDocBin(DocNumber, ProcessDocDTEntities[i].RowId))
										   group x by new { x.DocId, x.BinId } into y
										   select new InvDocDTBinEntity()
										   {
											   Id = y.FirstOrDefault().Id,
											   DocId = y.Key.DocId,
											   BinId = y.Key.BinId,
											   BinCode = y.FirstOrDefault().BinCode,
											   LineNo = y.FirstOrDefault().LineNo,
											   Qty = y.Sum(x => x.Qty),
											   PickingBin = y.FirstOrDefault().PickingBin,
											   JBDocID = y.FirstOrDefault().JBDocID
										   }).ToList();
					}

					if (listInvDocDTBin != null)
					{
						foreach (InvDocDTBinEntity item in listInvDocDTBin)
						{
							InvExtBinEntity invBinExt = new InvExtBinEntity();
							invBinExt.RowId = ProcessDocDTEntities.ElementAt(i).RowId;
							invBinExt.PartNumber = ProcessDocDTEntities.ElementAt(i).Number;
							invBinExt.LocName = ProcessDocDTEntities.ElementAt(i).Location;
							invBinExt.BinCode = item.BinCode;
							invBinExt.BinId = item.BinId;
							invBinExt.IssueQty = item.Qty;

							// Avail is copied from the bin entry matching location, part and bin,
							// whatever its row. It stays at its default when no entry matches.
							var itemRow = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode));

							if (itemRow > -1)
							{
								invBinExt.Avail = _listInvBinExt[itemRow].Avail;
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
