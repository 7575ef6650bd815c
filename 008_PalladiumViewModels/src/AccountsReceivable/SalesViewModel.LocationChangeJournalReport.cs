/*
 * Handles three actions of the sales view model. FetchLocationChange reloads a sale line's cost
 * after the line's location changes, choosing among standard, GPCalc, AutoBuildLRC and
 * moving-average costs according to the GPCalcLPP and GPCalcInvLevel options. It then recomputes
 * margins and parks or restores the line's picked serial or lot numbers in their "Old" fields.
 * DocumentSearchAndDelete removes the temporary POD and SOO records tied to the stored GUIDs.
 * JournalReport loads the journal entries of a saved invoice or credit memo and raises the event
 * that opens the report viewer, and errors throughout are shown through ErrorDialog rather than
 * rethrown.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Palladium.ViewModels.AccountsReceivable
{
	public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
	{
		#region Commands
		/// <summary>
		/// This method executes when the Location as been Left to find and fetch
		/// some Product's sales related information
		/// </summary>
		public async void FetchLocationChange(int row)
		{
			try
			{
                // The item number, both GP calculation options and the default location are sent
                // together. The row is read by index through ElementAt on every access, so row
                // must be a valid index into SalesEntities.
                var invEntity = await _salesDB.FetchLocationChange(SalesEntities.ElementAt(row).Number, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation);

                // When nothing is found the cost stays as it was, but the margin and serial
                // handling below still run.
                if (invEntity != null)
                {
                    // Check if selected item type  is AR_Adjust (11)
                    if (SalesEntities.ElementAt(row).Type == (int)ARSalesType.AdjustCost)
                    {
                        // Adjust-cost lines take the item's standard cost and skip the GP option
                        // logic entirely.
                        SalesEntities.ElementAt(row).Cost = invEntity.StandardCost;
                    }
                    else
                    {
                        var gpCalc = new decimal();
                        // Items that are not autobuild take GPCalc as is. Autobuild items on an
                        // AddCost line take AutoBuildSC, and every other autobuild line chooses by
                        // GPCalcLPP below.
                        if (!invEntity.AutoBuild)
                            gpCalc = invEntity.GPCalc;
                        else if (SalesEntities.ElementAt(row).Type == (int)ARSalesType.AddCost)
                            gpCalc = invEntity.AutoBuildSC;
                        else
                        {
                            switch (DefaultOptions.GPCalcLPP)
                            {
                                case (int)GPCalcLPPEnum.MAvailReplCost:
                                    gpCalc = invEntity.AutoBuildLRC;
                                    break;
                                case (int)GPCalcLPPEnum.MAvailOwnCost:
                                    gpCalc = invEntity.AutoBuildSC;
                                    break;
                                case (int)GPCalcLPPEnum.HAvailable: // Highest Available
                                    // Takes the higher of AutoBuildLRC and the moving average for
                                    // the chosen inventory level. With LRC 12.00 and average 11.00
                                    // the cost is 12.00; with LRC 9.00 and average 11.00 it is
                                    // 11.00. When the two are equal, either branch yields the same
                                    // value.
                                    switch (DefaultOptions.GPCalcInvLevel)
                                    {
                                        case (int)GPCalcInvLevelEnum.LocWHse:
                                            // IsAutoBuildSameLoc decides which average is
                                            // compared: AutoBuildMALocDef when false,
                                            // AutoBuildMALocation when true.
                                            if (invEntity.IsAutoBuildSameLoc == false)
                                            {
                                                if (invEntity.AutoBuildLRC > invEntity.AutoBuildMALocDef)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMALocDef)
                                                    gpCalc = invEntity.AutoBuildMALocDef;
                                                else if (invEntity.AutoBuildMALocDef == 0)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else
                                                    gpCalc = invEntity.AutoBuildMALocDef;
                                            }
                                            else
                                            {
                                                if (invEntity.AutoBuildLRC > invEntity.AutoBuildMALocation)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMALocation)
                                                    gpCalc = invEntity.AutoBuildMALocation;
                                                else if (invEntity.AutoBuildMALocation == 0)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else
                                                    gpCalc = invEntity.AutoBuildMALocation;
                                            }
                                            break;
                                        case (int)GPCalcInvLevelEnum.Warehouse:
                                            if (invEntity.AutoBuildLRC > invEntity.AutoBuildMAMain)
                                                gpCalc = invEntity.AutoBuildLRC;
                                            else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMAMain)
                                                gpCalc = invEntity.AutoBuildMAMain;
                                            else if (invEntity.AutoBuildMAMain == 0)
                                                gpCalc = invEntity.AutoBuildLRC;
                                            else
                                                gpCalc = invEntity.AutoBuildMAMain;
                                            break;
                                        // Any other inventory level uses AutoBuildLRC alone.
                                        default:
                                            gpCalc = invEntity.AutoBuildLRC;
                                            break;
                                    }
                                    break;
                                // Takes the moving average for the inventory level and falls back
                                // to LRC only when that average is 0, like the other lookups of
                                // this option. With LRC 9.00 and average 11.00 the cost is 11.00.
                                case (int)GPCalcLPPEnum.LAvailable: // Lowest Available
                                    switch (DefaultOptions.GPCalcInvLevel)
                                    {
                                        case (int)GPCalcInvLevelEnum.LocWHse:
                                            // The same IsAutoBuildSameLoc choice between
                                            // AutoBuildMALocDef and AutoBuildMALocation applies
                                            // here as in the highest-available case.
                                            if (invEntity.IsAutoBuildSameLoc == false)
                                            {
                                                if (invEntity.AutoBuildMALocDef == 0)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else
                                                    gpCalc = invEntity.AutoBuildMALocDef;
                                            }
                                            else
                                            {
                                                if (invEntity.AutoBuildMALocation == 0)
                                                    gpCalc = invEntity.AutoBuildLRC;
                                                else
                                                    gpCalc = invEntity.AutoBuildMALocation;
                                            }
                                            break;
                                        case (int)GPCalcInvLevelEnum.Warehouse:
                                            if (invEntity.AutoBuildMAMain == 0)
                                                gpCalc = invEntity.AutoBuildLRC;
                                            else
                                                gpCalc = invEntity.AutoBuildMAMain;
                                            break;
                                        default:
                                            gpCalc = invEntity.AutoBuildLRC;
                                            break;
                                    }
                                    break;
                                // Any GPCalcLPP value other than the four handled cases uses
                                // AutoBuildLRC.
                                default:
                                    gpCalc = invEntity.AutoBuildLRC;
                                    break;
                            }
                        }

                        SalesEntities.ElementAt(row).Cost = gpCalc;
                    }
                }
			}
			catch (Exception ex)
			{
				// The error is only shown, and execution continues past the catch.
				ErrorDialog.ShowDialog(ex);
			}

			// Runs whether or not the fetch succeeded, so the margin reflects whatever cost the
			// line now holds.
			SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

			CalcMarginTotals();

			if (SalesEntities.ElementAt(row).IsInventorySerial)
			{
				List<SerialNumberEntity> _serialUserData = SalesEntities.ElementAt(row).UserData;
				// Only serial-tracked lines with at least one picked entry are touched. Only the
				// first entry's OldLocation is checked, so all entries are treated as parked or
				// unparked together.
				if (_serialUserData != null && _serialUserData.Count > 0)
				{
					if (string.IsNullOrEmpty(_serialUserData[0].OldLocation) || string.Compare(_serialUserData[0].OldLocation, SalesEntities.ElementAt(row).Location) == 0)
					{
						// Moving back to the location the numbers were first picked from restores
						// the saved "Old" values. With nothing parked, a new location parks the
						// current picks in the "Old" fields and blanks them; while they are parked,
						// any other location leaves them parked.
						if (string.Compare(_serialUserData[0].OldLocation, SalesEntities.ElementAt(row).Location) == 0)
						{
							SalesEntities.ElementAt(row).SerialOrLot = "Assigned";

							decimal totalQty = 0;

							foreach (var ser in _serialUserData)
							{
								ser.SerialNumber = ser.OldSerialNumber;
								ser.Location = ser.OldLocation;
								ser.Quantity = ser.OldQuantity;
								ser.ExpiryDate = ser.OldExpiryDate;
								ser.LastDoc = ser.OldLastDoc;
								ser.LastStatus = ser.OldLastStatus;
								ser.SerialLotType = ser.OldSerialLotType;
								ser.LineNumber = ser.OldLineNumber;

								// Clears Ol Values
								ser.OldSerialNumber = string.Empty;
								// The empty OldLocation is what marks the row as holding no parked
								// values, so a later location change parks the picks again.
								ser.OldLocation = string.Empty;
								// After restoring, the Old fields go back to their defaults, with
								// OldQuantity set to 1 and OldExpiryDate set to the current time.
								ser.OldQuantity = 1;
								ser.OldExpiryDate = DateTime.Now;
								ser.OldLastDoc = string.Empty;
								ser.OldLastStatus = 0;
								ser.OldSerialLotType = 0;
								ser.OldLineNumber = 0;

								totalQty += ser.Quantity;
							}

							// The line quantity is reset to the sum of the restored quantities;
							// three serial entries of 1 each give Qty 3.
							if (totalQty != SalesEntities.ElementAt(row).Qty)
							{
								SalesEntities.ElementAt(row).Qty = totalQty;
							}
						}
						else
						{
							// Lot stays the type if the lookup below throws, so in that case the
							// blanked entries get quantity 0.
							var _serialType = (int)SerialLotTypeEnum.Lot;
							SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";

							try
							{
								string _itemCode = SalesEntities.ElementAt(row).Number;
								_serialType = await _salesDB.GetInvSerialType(_itemCode);
							}
							catch (Exception ex)
							{
                                ErrorDialog.ShowDialog(ex);
							}

							foreach (SerialNumberEntity ser in _serialUserData)
							{
								// Assigns Values to OLD column
								ser.OldSerialNumber = ser.SerialNumber;
								// Setting OldLocation here marks the entries as parked, which the
								// check above uses on the next location change.
								ser.OldLocation = ser.Location;
								ser.OldQuantity = ser.Quantity;
								ser.OldExpiryDate = ser.ExpiryDate;
								ser.OldLastDoc = ser.LastDoc;
								ser.OldLastStatus = ser.LastStatus;
								ser.OldSerialLotType = ser.SerialLotType;
								ser.OldLineNumber = ser.LineNumber;

								ser.SerialNumber = string.Empty;
								ser.Location = string.Empty;
								// Lot entries are blanked to quantity 0 and other types to 1.
								if (_serialType == (int)SerialLotTypeEnum.Lot)
								{
									ser.Quantity = 0;
								}
								else
								{
									ser.Quantity = 1;
								}
								ser.ExpiryDate = DateTime.Now;
								ser.LastDoc = string.Empty;
								ser.LastStatus = 0;
								ser.SerialLotType = _serialType;
								ser.LineNumber = 0;

							}

							// Awaited only after every entry has been parked and blanked.
							await RefreshSerialNumbers(row);
						}
					}
				}
			}
		}

		/// <summary>
		/// This is a command used to cancel the current transaction and  Delete POD and SOO temp information
		/// This command is fired when the user clicks on New, Exit or Close Document
		/// </summary>
		public async void DocumentSearchAndDelete()
		{
			if (IsRecordEnabled)
			{
				try
				{
				// Cleanup needs an enabled record and is skipped only when IsAdjustingInv and
				// IsAdjusting are both true.
				if (!IsAdjustingInv || !IsAdjusting)
				{
					// POD
					if (!string.IsNullOrEmpty(_pODGuid))
					{
						// Each GUID is checked separately, so either temporary record can be
						// deleted without the other.
						await _commonAccessDB.DocumentSearchAndDelete(_pODGuid, "POD");
					}

					// SOO
					if (!string.IsNullOrEmpty(_tempGuid))
					{
						await _commonAccessDB.DocumentSearchAndDelete(_tempGuid);
					}
				}
				}
				catch (Exception ex)
				{
					ErrorDialog.ShowDialog(ex);
				}
			}
		}

		/// <summary>
		/// This is a command used to Show Journal Report.
		/// </summary>
		public async void JournalReport()
		{
			// Record must be Saved to proceed
			if (IsRecordEnabled)
			{
				try
				{
					// Throwing into the local catch routes the JournalInformation message through
					// ErrorDialog; the method then returns without opening any report.
					throw new InvalidUserOperationException(ExceptionMessage.JournalInformation);
				}
				catch (Exception ex)
				{
					ErrorDialog.ShowDialog(ex);
				}

				return;
			}

			// Exit if not Invoice or Cr-Memo
			if (_transactionType != ARSalesType.SalesInvoice &&
			    _transactionType != ARSalesType.CreditMemo)
			{
				// Other transaction types return without any message.
				return;
			}

			try
			{
				// The journal id is looked up by DocNumber, and the report view model is built
				// from that id plus the document date and number.
				var _jvId = await _createQuotationDB.GetJournalIdFromCode(DocNumber);

				var viewModel = new SalesFormJEReportViewModel(_jvId, DocumentDate, DocNumber, false, false);
				// The entries are stored in _arJEReports before EventOpenActiveReportViewer is
				// raised, so they are in place when any subscriber runs; with no subscriber,
				// nothing opens.
				_arJEReports = viewModel.arJEReports;

				EventOpenActiveReportViewer?.Invoke();
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}
		#endregion
    }
}
