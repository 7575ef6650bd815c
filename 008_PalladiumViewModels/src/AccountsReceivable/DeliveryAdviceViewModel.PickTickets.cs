/*
 * Converts a sales order into this delivery advice by pulling in the order's pick tickets. The
 * flow starts at CallForPickTickets, which awaits PickTickets and then CallForPickedItems. The
 * picked lines they load rewrite the shared OrderDocDADTData rows: their quantities, bins, serial
 * or lot assignments and the Assigned/Unassigned status. After that it re-runs the quantity edit
 * logic on each line and recalculates totals. When tickets exist, the user can review them and
 * then compare picked against document quantities per part. Separate helpers refresh attachment
 * counts and open an existing delivery advice through the document picker.
 */
using DevExpress.Xpf.Grid;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Shared;
using System.Windows.Forms;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.Reports;
using GrapeCity.ActiveReports.Document;
using Palladium.Common;
using Newtonsoft.Json;
using System.Net.Http;
using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
	public partial class DeliveryAdviceViewModel : BaseViewModel
	{
		/// <summary>
		/// Async void, so callers cannot await it; any lookup failure is swallowed and FileCount
		/// keeps its previous value. The empty category asks for the general document count.
		/// </summary>
		private async void SetAttachedFiles(string documentNumber)
		{
			try
			{
				FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "");
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Same pattern as SetAttachedFiles but counts only documents filed under the POD category
		/// into PODFileCount; errors leave the count unchanged.
		/// </summary>
		public async void SetPODAttachedFiles(string documentNumber)
		{
			try
			{
				PODFileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "POD");
			}
			catch (Exception)
			{
			}
		}

		private void ClearPartNumbers()
		{

			// Weight and volumetric totals are zeroed only when there were part numbers to clear,
			// so an already empty or null list leaves them as they are.
			if (_lstPartNumbers != null && _lstPartNumbers.Count() > 0)
			{
				_lstPartNumbers.Clear();
				WeightCL = 0;
				VolumetricCL = 0;
			}
		}

		#region Event Methods

		private async void OpenDeliveryAdvice()
		{
			// ClearForm(false) returning false stops the open, so the current document is kept.
			if (!await ClearForm(false)) return;

			// Pop up the Pick DA/Invoice form.
			if (EventOpenSalesDocPickerForm != null)
			{
				SalesDocPickerViewModel vm = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.DeliveryAdvice, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
				// The picker's dates are stored even when the picker is cancelled, so it reopens
				// on the same range next time.
				if (EventOpenSalesDocPickerForm(vm) == false)
				{
					PickerStartDate = vm.StartDate;
					PickerEndDate = vm.EndDate;
					return;
				}

				PickerStartDate = vm.StartDate;
				PickerEndDate = vm.EndDate;
				LoadDeliveryAdvice(vm.PickedDocNumber);
			}
		}

		#endregion Event Methods

		#region Methods

		#region PickTickets

		private async void CallForPickTickets()
		{
			try
			{
				// Both loads finish before the loops and totals below run on the updated lines.
				await PickTickets(SONumber);
				await CallForPickedItems();
				// The flag is reset here and again after the quantity pass, because the loads
				// above and GridAfterEdit below both run serial and lot handling that may set it.
				_isSNLotCancelled = false;

				if (_isShowWarning)
				{
					MessageBox.Show(ExceptionMessage.ZeroSellingPrice, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
				}

				for (int i = 0; i < OrderDocDADTData.Count; i++)
				{
					if (OrderDocDADTData != null && OrderDocDADTData[i].LineNo > 0)
					{
						// Replays a Qty edit on every real order line (LineNo above zero) so
						// prices, stock and dependent fields follow the quantities
						// CallForPickedItems wrote.
						GridAfterEdit(DAFieldName.Qty.GetDescriptionAttribute(), i, false, true, false, false, false, false, false, false);
					}
				}

				_isSNLotCancelled = false;

				// For IS terms the grid is made read-only through SetAllowEditing(false);
				// otherwise editing is left as it is.
				if (await IsISTermSelected())
				{
					IsISTerm = true;
					SetAllowEditing(false);
				}
				else
				{
					IsISTerm = false;
				}

				// Totals run only after every line has been re-edited, so they reflect the final
				// picked quantities.
				CalcTotals(false);

				if (_isDeserializeExceptionForDocConversion)
				{
					for (int i = 0; i < OrderDocDADTData.Count; i++)
					{
						// Tax is recalculated once for each order row, and only when a deserialize
						// exception was flagged during document conversion.
						ReCalcuateTaxObject();
					}
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}

		//This fetches the Pick Tickets data
		private async Task PickTickets(string docID)
		{
			try
			{
				// The picker model is created before any data arrives and is replaced by null when
				// the order has no tickets. That null tells OpenSalesPickTickets to apply picked
				// detail lines directly instead of showing the ticket form.
				SalesPickTicketsViewModel _salesPickTicketsViewModel = new SalesPickTicketsViewModel("", "");
				ObservableCollection<PickTicketsEntity> pickedItems = new ObservableCollection<PickTicketsEntity>();
				pickedItems = new ObservableCollection<PickTicketsEntity>(await _salesDB.GetPickTicketsData(docID));

				if (pickedItems != null && pickedItems.Count > 0)
				{
					for (int i = 0; i < pickedItems.Count; i++)
					{
						if (_salesPickTicketsViewModel.PickTicketsList == null)
						{
							_salesPickTicketsViewModel.PickTicketsList = new ObservableCollection<PickTicketsEntity>();
						}
						_salesPickTicketsViewModel.PickTicketsList.Add(new PickTicketsEntity()
						{
							PkTkDocID = pickedItems[i].PkTkDocID,
							JournalDate = pickedItems[i].JournalDate,
							Picked = pickedItems[i].Picked != null ? pickedItems[i].Picked : null,
							IsPicked = pickedItems[i].IsPicked == true ? true : false
						});
						// Overwritten on every pass, so after the loop the warning flag holds the
						// state of the last ticket in the list.
						_isShowNotPickedWarning = pickedItems[i].IsPicked == true ? false : true;
					}
				}
				else
				{
					_salesPickTicketsViewModel = null;
				}

				await OpenSalesPickTickets(_salesPickTicketsViewModel);
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
				// A failed load clears the form, so no partly converted order is left on screen.
				await ClearForm(true);
				return;
			}
		}

		private async Task OpenSalesPickTickets(SalesPickTicketsViewModel _salesPickTicketsViewModel)
		{
			// Answering No to the not-picked prompt clears the form and ends the conversion before
			// any ticket data is applied.
			if (_isShowNotPickedWarning == true)
			{
				if (MessageBox.Show(string.Format(ExceptionMessage.PickedTicketsStatusMessage, SystemVariables.PL_MessageDisplay), SystemVariables.ApplicationProductName,
					MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.No)
				{
					await ClearForm(true);
					return;
				}
			}

			if (EventOpenPickTicketsForm != null && _salesPickTicketsViewModel != null)
			{
				// The ticket form's result gates the warehouse comparison; only a true result goes
				// on to AfterOpenSalesPickTickets, which is async void and not awaited.
				if (EventOpenPickTicketsForm(_salesPickTicketsViewModel) == true)
				{
					AfterOpenSalesPickTickets(_salesPickTicketsViewModel);
				}
			}
			else if (_salesPickTicketsViewModel == null)
			{
				ObservableCollection<PickTicketsDTEntity> pickedItems = new ObservableCollection<PickTicketsDTEntity>();
				pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickTicketDTData(SONumber, true));
				if (pickedItems != null && pickedItems.Count > 0)
				{
					foreach (PickTicketsDTEntity pickedItem in pickedItems)
					{
						string lineNo = String.Empty;
						string partNumber = String.Empty;
						string pickTicket = String.Empty;
						lineNo = Convert.ToString(pickedItem.LineNo);
						partNumber = pickedItem.PartNumber;
						pickTicket = pickedItem.PkTkDocID;
						int salesRow = 0;
						// Each picked line is applied only to the order row whose line number and
						// part match it. Serials are looked up with that row's part and location.
						while (salesRow < OrderDocDADTData.Count)
						{
							if (lineNo != Convert.ToString(OrderDocDADTData[salesRow].LineNo) || partNumber != OrderDocDADTData[salesRow].PartNumber)
							{
								salesRow++;
								continue;
							}
							// Bins are prepared for the row before serials are read, because the
							// serial branch below reads the row's BinCode and BinId.
							PrepareBinForAdjustStockPick(pickTicket, Convert.ToInt32(lineNo), salesRow);
							if (OrderDocDADTData[salesRow].IsInvSerialType == true)
							{
								try
								{
									decimal totalQty = 0;
									ObservableCollection<PickTicketsDTSerialEntity> pickedSerialNumbers = new ObservableCollection<PickTicketsDTSerialEntity>();
									// With a single ticket ID, String.Join returns that ID
									// unchanged.
									pickedSerialNumbers = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(String.Join(",", pickTicket), OrderDocDADTData[salesRow].PartNumber, OrderDocDADTData[salesRow].Location, lineNo));
									SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
									if (pickedSerialNumbers != null && pickedSerialNumbers.Count > 0)
									{
										foreach (PickTicketsDTSerialEntity entity in pickedSerialNumbers)
										{
											// A serial is kept when its picked quantity fits
											// within its serial/lot quantity, or whenever IsMethod
											// is false.
											if (entity.Quantity <= entity.SerialLotQty || entity.IsMethod == false)
											{
												SerialNumberEntity serialnum = new SerialNumberEntity();
												serialnum.LineNumber = salesRow + 1;
												serialnum.SerialNumber = entity.SerialNumber;
												serialnum.Location = OrderDocDADTData[salesRow].Location;
												// For SerialLotType 1 the picked entity's quantity is
												// used as the quantity of each serial, and the running
												// total grows by that quantity per serial.
												if (entity.SerialLotType == 1)
												{
													serialnum.Quantity = entity.Quantity;
													totalQty += entity.Quantity;
												}
												else
												{
													serialnum.Quantity = entity.Quantity;
													totalQty += entity.Quantity;
												}
												serialnum.Unit = entity.Unit;
												serialnum.IsExpiryDateExists = entity.IsExpiryDate;
												if (entity.IsExpiryDate == true)
												{
													serialnum.ExpiryDate = entity.ExpiryDate;
												}
												serialnum.SerialLotType = entity.SerialLotType;
												serialnum.IsDimensionExists = entity.IsDimensionExists;
												serialnum.Dimension = entity.Dimension;

												// A row spread over several bins shows "<Multiple>",
												// so each serial then takes the bin recorded on its
												// own picked entry instead of the row's single bin.
												if (OrderDocDADTData[salesRow].BinCode != "<Multiple>")
												{
													serialnum.BinId = OrderDocDADTData[salesRow].BinId;
													serialnum.Bin = OrderDocDADTData[salesRow].BinCode;
												}
												else
												{
													serialnum.BinId = entity.BinId;
													serialnum.Bin = entity.BinCode;
												}
												SerialNumbersEntities.Add(serialnum);
											}
										}
									}
									// SetDecimal runs for this row before the rounding below reads
									// _decPlaces.
									SetDecimal(salesRow);
									// Picked quantity is checked against serial quantity divided
									// by SellFromStock. Example: serials totalling 12 with
									// SellFromStock 6 and 2 decimals give 2.00; a picked quantity
									// of 2 marks the row Assigned. A SellFromStock of zero throws
									// and ends the method in the catch below.
									if (pickedItem.QuantityPicked == Math.Round((totalQty / OrderDocDADTData.ElementAt(salesRow).SellFromStock), _decPlaces))
									{
										OrderDocDADTData[salesRow].UserData = SerialNumbersEntities.ToList();
										OrderDocDADTData[salesRow].SerialOrLot = "Assigned";
										_isSerialNumberAssigned = true;
									}
									else
									{
										// A partial match still stores whatever serials were
										// found, but the row stays Unassigned.
										if (SerialNumbersEntities.Count > 0)
										{
											OrderDocDADTData[salesRow].UserData = SerialNumbersEntities.ToList();
											_isSerialNumberAssigned = true;
										}
										OrderDocDADTData[salesRow].SerialOrLot = "Unassigned";
									}
								}
								catch (Exception ex)
								{
									ErrorDialog.ShowDialog(ex);
									// A serial failure stops processing of all remaining picked
									// lines, not just this row.
									return;
								}
							}
							salesRow++;
						}
					}

				}
			}
		}

		private async void AfterOpenSalesPickTickets(SalesPickTicketsViewModel _salesPickTicketsViewModel)
		{
			try
			{
				ObservableCollection<WHOrdersEntity> WHOrders = new ObservableCollection<WHOrdersEntity>();

				if (_salesPickTicketsViewModel != null)
				{
					try
					{
						ObservableCollection<PickTicketsDTEntity> pickedItems = new ObservableCollection<PickTicketsDTEntity>();
						// Each picked detail line becomes its own comparison entry holding only
						// the picked quantity, so a part picked on two lines appears twice.
						pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickTicketsDTData(SONumber));

						if (pickedItems != null)
						{
							foreach (PickTicketsDTEntity entity in pickedItems)
							{
								WHOrdersEntity order = new WHOrdersEntity();
								order.PartNumber = entity.PartNumber;
								order.TatalQuantity = entity.QuantityPicked;
								WHOrders.Add(order);
							}
						}
					}
					catch (Exception ex)
					{
						ErrorDialog.ShowDialog(ex);
						return;
					}
				}

				try
				{
					if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
					{
						for (int i = 0; i < OrderDocDADTData.Count; i++)
						{
							string result = OrderDocDADTData[i].PartNumber;
							bool isexist = false;
							if (!String.IsNullOrEmpty(result))
							{
								foreach (var order in WHOrders)
								{
									// Document quantities are added to the first entry whose part
									// number matches exactly by case.
									if (String.Compare(order.PartNumber, result) == 0)
									{
										order.QuantityOnDocument += OrderDocDADTData[i].Qty;
										isexist = true;
										break;
									}
								}
								if (isexist == false)
								{
									// A document part with nothing picked gets a new entry with
									// picked quantity 0.
									WHOrdersEntity order = new WHOrdersEntity();
									order.PartNumber = result;
									order.TatalQuantity = 0;
									order.QuantityOnDocument += OrderDocDADTData[i].Qty;
									WHOrders.Add(order);
								}
							}
						}
					}

					WHCompareViewModel _viewModel = new WHCompareViewModel();

					_viewModel.ComparisionData = new ObservableCollection<WHOrdersEntity>();
					foreach (WHOrdersEntity order in WHOrders)
					{
						// Difference is picked minus document, except when nothing was picked.
						// Example: picked 5 and document 3 give 2. Picked 0 and document 4 give 4,
						// not -4. Picked 0 and document 0 match and give 0.
						if (order.TatalQuantity == order.QuantityOnDocument)
						{
							_viewModel.ComparisionData.Add(new WHOrdersEntity { PartNumber = order.PartNumber, TatalQuantity = order.TatalQuantity, QuantityOnDocument = order.QuantityOnDocument, Difference = 0 });
						}
						else if (order.QuantityOnDocument != 0 && order.TatalQuantity == 0)
						{
							_viewModel.ComparisionData.Add(new WHOrdersEntity { PartNumber = order.PartNumber, TatalQuantity = order.TatalQuantity, QuantityOnDocument = order.QuantityOnDocument, Difference = order.QuantityOnDocument });
						}
						else
						{
							_viewModel.ComparisionData.Add(new WHOrdersEntity { PartNumber = order.PartNumber, TatalQuantity = order.TatalQuantity, QuantityOnDocument = order.QuantityOnDocument, Difference = order.TatalQuantity - order.QuantityOnDocument });
						}
					}

					if (EventOpenWHCompareForm != null)
					{
						EventOpenWHCompareForm(_viewModel);
					}
				}
				catch (Exception ex)
				{
					ErrorDialog.ShowDialog(ex);
					// The rethrow skips opening the compare form and passes the error to the outer
					// catch, which shows its own dialog.
					throw;
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}

		/// <summary>
		/// Applies picked quantities to every document row matching the picked line's number and
		/// part. Rows with nothing picked are deleted, and other rows get bins, serials and Qty set
		/// to the picked amount.
		/// </summary>
		private async Task CallForPickedItems()
		{
			try
			{
				ObservableCollection<PickTicketsDTEntity> pickedItems = new ObservableCollection<PickTicketsDTEntity>();
				pickedItems = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickedItemsForDocConversion(SONumber));
				if (pickedItems != null && pickedItems.Count > 0)
				{
					foreach (PickTicketsDTEntity pickedItem in pickedItems)
					{
						string lineNo = String.Empty;
						string partNumber = String.Empty;
						string pickTicket = String.Empty;
						lineNo = Convert.ToString(pickedItem.LineNo);
						partNumber = pickedItem.PartNumber;
						pickTicket = pickedItem.PkTkDocID;
						if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
						{
							int daRow = 0;
							while (daRow < OrderDocDADTData.Count)
							{
								if (OrderDocDADTData[daRow].LineNo.ToString().Length > 0 && (lineNo == Convert.ToString(OrderDocDADTData[daRow].LineNo) && partNumber == OrderDocDADTData[daRow].PartNumber))
								{
									if (pickedItem.QuantityPicked == 0)
									{
										// Row deletion goes through the grid's delete action, so
										// the row is focused first for that action to target it.
										FocusedGridCell(daRow, SalesFieldName.Number.GetDescriptionAttribute());
										DeleteRowToolStripMenuItemClick();
									}
									else
									{
										PrepareBinForAdjustStockPick(pickTicket, Convert.ToInt32(lineNo), daRow);
										if (OrderDocDADTData[daRow].IsInvSerialType == true)
										{
											decimal totalQty = 0;
											ObservableCollection<PickTicketsDTSerialEntity> pickedSerialNumbers = new ObservableCollection<PickTicketsDTSerialEntity>();
											pickedSerialNumbers = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(String.Join(",", pickTicket), OrderDocDADTData[daRow].PartNumber, OrderDocDADTData[daRow].Location, lineNo));
											SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
											if (pickedSerialNumbers != null && pickedSerialNumbers.Count > 0)
											{
												foreach (PickTicketsDTSerialEntity entity in pickedSerialNumbers)
												{
													if (entity.Quantity <= entity.SerialLotQty || entity.IsMethod == false)
													{
														SerialNumberEntity serialnum = new SerialNumberEntity();
														serialnum.LineNumber = daRow + 1;
														serialnum.SerialNumber = entity.SerialNumber;
														serialnum.Location = OrderDocDADTData[daRow].Location;
														serialnum.Quantity = entity.Quantity;
														serialnum.Unit = entity.Unit;
														serialnum.IsExpiryDateExists = entity.IsExpiryDate;
														if (entity.IsExpiryDate == true)
														{
															serialnum.ExpiryDate = entity.ExpiryDate;
														}
														serialnum.SerialLotType = entity.SerialLotType;
														serialnum.IsDimensionExists = entity.IsDimensionExists;
														serialnum.Dimension = entity.Dimension;

														// Unlike the no-ticket path, bins always come from
														// the picked serial entry here, whatever the row's
														// BinCode.
														serialnum.BinId = entity.BinId;
														serialnum.Bin = entity.BinCode;
														SerialNumbersEntities.Add(serialnum);

														totalQty += entity.Quantity;
													}
												}
											}

											SetDecimal(daRow);
											// Uses the same rule as in OpenSalesPickTickets: the
											// row is Assigned only when serial quantity divided by
											// SellFromStock, rounded to _decPlaces, equals the
											// picked quantity.
											if (pickedItem.QuantityPicked == Math.Round((totalQty / OrderDocDADTData[daRow].SellFromStock), _decPlaces))
											{
												OrderDocDADTData[daRow].UserData = SerialNumbersEntities.ToList();
												OrderDocDADTData[daRow].SerialOrLot = "Assigned";
												_isSerialNumberAssigned = true;
											}
											else
											{
												if (SerialNumbersEntities.Count > 0)
												{
													OrderDocDADTData[daRow].UserData = SerialNumbersEntities.ToList();
													_isSerialNumberAssigned = true;
												}
												OrderDocDADTData[daRow].SerialOrLot = "Unassigned";
											}
										}
										// Qty is written only when it differs, so an unchanged row
										// does not raise a property change.
										if (OrderDocDADTData[daRow].Qty != pickedItem.QuantityPicked)
										{
											OrderDocDADTData[daRow].Qty = pickedItem.QuantityPicked;
										}
									}
								}
								daRow++;
							}
						}

					}
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}

		#endregion PickTickets

		#endregion Methods
	}
}
