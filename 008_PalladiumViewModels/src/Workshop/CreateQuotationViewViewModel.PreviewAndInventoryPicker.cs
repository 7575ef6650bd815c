/*
 * Handles the quotation form's report preview and the per-cell pickers of its line grid. The
 * preview loads a page report from a form file, fills its parameters from company data and
 * view-model fields, and raises an event so the view can show the viewer. The pickers are events
 * supplied by the view, most of them returning a bool for whether the user accepted, and rows are
 * only changed on true. Both picker methods end by calling ValidateGridAddNewIfNeeded on every
 * path. Serial rows keep their previous values in Old* fields, which the location picker uses to
 * stash or restore them.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ReportViewer;

namespace Palladium.ViewModels.Workshop
{
public partial class CreateQuotationViewViewModel : BaseViewModel
{
/// <summary>
/// Builds the page report from the form file, points its first data source at the current
/// connection, fills the named report parameters and hands the document to the report viewer.
/// When no company record exists, or any step fails, the error is shown and no preview opens.
/// </summary>
private async void PreviewCommonData(string formLocation, bool isProcessJob)
	{
		try
		{
			// The form file is read from formLocation; a missing or unreadable file throws here
			// and goes to the catch.
			var pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
				report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);
				// Only DataSources[0] is pointed at the current connection string; any further
				// data sources in the form keep the connection stored in the file.
				report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;
				

				// Because the method is async void, callers cannot await it, so the catch below is
				// the only place a failed company lookup surfaces.
				CompanyEntity coInfo = await _contractBillingDB.GetCompanyData();
				
				
				if (coInfo == null)
				{
					throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
				}
				
				
				// Parameters are looked up by name, so the form file must define CoName,
				// DocNumber, ReportFooter, logoPath, CustomerName, strNote and ReportName with
				// these exact names.
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				paramCoName.Value = coInfo.Name;
				report.Parameters["CoName"].Values.Add(paramCoName);
				
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				paramDocNumber.Value = DocNumber;
				report.Parameters["DocNumber"].Values.Add(paramDocNumber);
				
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				paramReportFooter.Value = SystemVariables.PL_ReportFooter;
				report.Parameters["ReportFooter"].Values.Add(paramReportFooter);
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramLogoFilePath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				// The logo bytes go to the report as a Base64 string; with no logo the parameter
				// gets an empty string, so it has a value either way.
				if (coInfo.Logo == null)
				{
					paramLogoFilePath.Value = string.Empty;
				}
				else
				{
					paramLogoFilePath.Value = Convert.ToBase64String(coInfo.Logo);
				}
				report.Parameters["logoPath"].Values.Add(paramLogoFilePath);
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramCustomerName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				paramCustomerName.Value = _customerName;
				report.Parameters["CustomerName"].Values.Add(paramCustomerName);
				
				
				// Raised before Notes is read, so a handler can refresh Notes from the rich-edit
				// control before strNote takes its value.
				if (EventGetJobInstructionDataFromRichEditControl != null)
				{
					EventGetJobInstructionDataFromRichEditControl(false);
				}
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramJobInstructions = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				paramJobInstructions.Value = Notes;
				report.Parameters["strNote"].Values.Add(paramJobInstructions);
				
				GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
				// Example: DocNumber CN0001 gives the title Credit Note, and any other number
				// gives WORKSHOP TAX INVOICE; a null DocNumber throws here.
				if(DocNumber.StartsWith("CN")){
					paramReportName.Value = "Credit Note";
				}else{
					paramReportName.Value = "WORKSHOP TAX INVOICE";
				}
				report.Parameters["ReportName"].Values.Add(paramReportName);
				
				
				// TransactionType is only filled when isProcessJob is true, so only forms used for
				// process jobs need that parameter.
				if (isProcessJob)
				{
					GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramJobTransType = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
					paramJobTransType.Value = _transactionType;
					report.Parameters["TransactionType"].Values.Add(paramJobTransType);
				}
				
				
				// A new viewer view model is made for each preview and passed to the view through
				// EventOpenActiveReportView; with no handler the document loads but nothing shows
				// it.
				activeReportViewerViewModel = new ActiveReportViewerViewModel();
				activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
				// Example: DocNumber INV5 gives the title InvoiceINV5 from the company name, with
				// no space after Invoice.
				activeReportViewerViewModel.ActiveReportViewerTitle = "Invoice" + DocNumber + " from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
				activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
				
				if (EventOpenActiveReportView != null)
				{
					EventOpenActiveReportView(activeReportViewerViewModel);
				}
			
				try
				{
					if (report!=null)
					{
						report = null;
					}
					GC.WaitForPendingFinalizers();
					GC.Collect();
				}catch(Exception){}
		}
		catch (Exception ex)
		{
			ErrorDialog.ShowDialog(ex, false);
		}
	}

/// <summary>
/// Asks the view to pick a workshop document between PickerStartDate and PickerEndDate. A false
/// return leaves the form unchanged. After a pick, editing is turned off, but grid columns and part
/// numbers stay editable and Location is locked.
/// </summary>
private async void OpenWorkshopDocPicker()
		{
			try
			{
				if (EventOpenWorkshopDocPicker != null)
				{
					if (EventOpenWorkshopDocPicker(PickerStartDate, PickerEndDate) == false)
					{
						return;
					}

					// Uses C# string ==, so the box is ticked only when OwnerName and CustomerName
					// match exactly, including case.
					IsCheckedSameAsOwner = OwnerName == CustomerName;
					SetAllowEditing(false);
					IsAllowEditingGridCol = true;
					IsAllowEditingPartNumber = true;
					IsAllowEditingLocation = false;
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
			finally
			{
				// Runs on every exit: after cancel, after an error, and when no handler exists.
				LoadServiceableItemCodeList();
				ValidateGridAddNewIfNeeded(false, false, false);
			}
		}

/// <summary>
/// Opens the picker that matches the grid column named by fieldName on the given row. The column
/// name is compared with the Description attribute of each SalesFieldName value. row is an index
/// into ProcessDocDTEntities; ElementAt throws for an out-of-range row, and the catch shows that
/// error. Nothing happens until a customer name is set.
/// </summary>
public async void INVENTORYPICKER(string fieldName, int row)
		{
			try
			{
				#region INVENTORYPICKER - CODE

				if (string.IsNullOrEmpty(CustomerName))
				{
					return;
				}

				// Holds the chosen row's serial list in the Location branch, which is the only
				// place it is assigned.
				List<SerialNumberEntity> processDocDTEntities;

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
				{
					// A false from AllowSerialLotRowChange stops the picker before any event is
					// raised.
					if (AllowSerialLotRowChange(row) == false)
					{
						return;
					}

					if (EventOpenInventoryPickerForm != null)
					{
						// The event gets the view model's SelectedRowIndex and FieldName
						// properties, not the row and fieldName arguments.
						bool returnEditValue = EventOpenInventoryPickerForm(SelectedRowIndex, FieldName);
						AutoSearch = string.Empty;
						if (returnEditValue == false)
						{
							// On cancel, focus moves to the last row's Location and then to its
							// Number, so it ends in that row's Number cell.
							FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
							FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
							return;
						}
					}
				}

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
				{
					// A row with no item number returns here, which also skips the invoice bin
					// refresh below.
					if (ProcessDocDTEntities.ElementAt(row).Number == null)
					{
						return;
					}
					if (AllowSerialLotRowChange(row) == false)
					{
						return;
					}

					if (EventOpenInventoryLocationPicker != null)
					{
						string itemCode = ProcessDocDTEntities.ElementAt(row).Number;
						int slType = ProcessDocDTEntities.ElementAt(row).Type;
						
						if (EventOpenInventoryLocationPicker(row, itemCode, true, slType))
						{
							// Warehouse details are reloaded only when the user confirms, and
							// before the serial list is touched.
							GetWarehouseDetails(row);

							if (ProcessDocDTEntities.ElementAt(row).IsInventorySerial == true)
							{
								processDocDTEntities = ProcessDocDTEntities.ElementAt(row).UserData;
								// An empty OldLocation marks saved serials as current, not
								// stashed; this only runs when the row has serials.
								if (processDocDTEntities != null && processDocDTEntities.Count > 0)
								{
									// Choosing the stashed location again restores each serial
									// from its Old* copy and resets the copy. With nothing stashed,
									// a new location stashes the current values and clears the
									// serials, marking the row Unassigned.
									if (string.Compare(processDocDTEntities[0].OldLocation, ProcessDocDTEntities.ElementAt(row).Location) == 0)
									{
										// Example of the restore: two serials with OldQuantity 2
										// and 3 give qty 5. That total is rounded to _decPlaces
										// and written to the quantity column for the transaction
										// type.
										ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";
										decimal qty = decimal.Zero;
										
										foreach (var saveData in processDocDTEntities)
										{
											saveData.SerialNumber = saveData.OldSerialNumber;
											saveData.Location = saveData.OldLocation;

											saveData.Quantity = saveData.OldQuantity;
											saveData.ExpiryDate = saveData.OldExpiryDate;
											saveData.LastDoc = saveData.OldLastDoc;
											saveData.LastStatus = saveData.OldLastStatus;
											saveData.SerialLotType = saveData.OldSerialLotType;
											saveData.LineNumber = saveData.OldLineNumber;

											// After restoring, OldLocation is emptied again, and
											// that empty value is what later marks the row as
											// having nothing stashed; OldQuantity resets to 1 and
											// OldExpiryDate to now.
											saveData.OldSerialNumber = string.Empty;
											saveData.OldLocation = string.Empty;

											saveData.OldQuantity = decimal.One;
											saveData.OldExpiryDate = DateTime.Now;
											saveData.OldLastDoc = string.Empty;
											saveData.OldLastStatus = 0;
											saveData.OldSerialLotType = 0;
											saveData.OldLineNumber = 0;

											qty = qty + saveData.Quantity;
										}
										
										// Work writes JobQty, Invoice writes InvoicedQty, and
										// Process or any other type writes Qty; the column changes
										// only when its value differs from the total.
										switch (_transactionType)
										{
											case WSTransactionType.Process:
												if (qty != ProcessDocDTEntities.ElementAt(row).Qty)
												{
													ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(qty, _decPlaces);
												}
												break;
											case WSTransactionType.Work:
												if (qty != ProcessDocDTEntities.ElementAt(row).JobQty)
												{
													ProcessDocDTEntities.ElementAt(row).JobQty = Math.Round(qty, _decPlaces);
												}
												break;
											case WSTransactionType.Invoice:
												if (qty != ProcessDocDTEntities.ElementAt(row).InvoicedQty)
												{
													ProcessDocDTEntities.ElementAt(row).InvoicedQty = Math.Round(qty, _decPlaces);
												}
												break;
											default:
												if (qty != ProcessDocDTEntities.ElementAt(row).Qty)
												{
													ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(qty, _decPlaces);
												}
												break;
										}
									}
									else if (string.IsNullOrEmpty(processDocDTEntities[0].OldLocation))
									{
										// colorAttribute stays 1 if the serial-type lookup throws;
										// the error is shown but the stash still goes ahead.
										int colorAttribute = 1;
										ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";

										try
										{
											string serialItemCode = ProcessDocDTEntities.ElementAt(row).Number;
											colorAttribute = await _salesDB.GetInvSerialType(serialItemCode);
										}catch(Exception ex){ErrorDialog.ShowDialog(ex, false);}

										foreach (var saveData in processDocDTEntities)
										{
											saveData.OldSerialNumber = saveData.SerialNumber;
											saveData.OldLocation = saveData.Location;

											saveData.OldQuantity = saveData.Quantity;
											saveData.OldExpiryDate = saveData.ExpiryDate;
											saveData.OldLastDoc = saveData.LastDoc;
											saveData.OldLastStatus = saveData.LastStatus;
											saveData.OldSerialLotType = saveData.SerialLotType;
											saveData.OldLineNumber = saveData.LineNumber;

											saveData.SerialNumber = string.Empty;
											saveData.Location = string.Empty;

											// Example: a serial type of 1 clears each quantity to
											// 0, and any other type sets it to 1; the type is also
											// stored in SerialLotType.
											if (colorAttribute == 1)
											{
												saveData.Quantity = decimal.Zero;
											}
											else
											{
												saveData.Quantity = decimal.One;
											}

											saveData.ExpiryDate = DateTime.Now;
											saveData.LastDoc = string.Empty;
											saveData.LastStatus = 0;
											saveData.SerialLotType = colorAttribute;
											saveData.LineNumber = 0;
										}
									}
								}
							}
						}
					}

					// For invoices, bin items and available quantity are refreshed whether or not
					// the picker was confirmed, and even with no picker handler.
					if (_transactionType == WSTransactionType.Invoice)
					{
						GetAllBinItems(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location, row, DocNumber);
						CheckQuantityAvailable(row);
					}
				}

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) == 0)
				{
					if (EventOpenExtendedDescription != null)
					{
						EventOpenExtendedDescription(row);
					}
				}

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
				{
					try
					{
						// LoadDimensions errors are shown here instead of ending the method, so
						// the finally step still follows normally.
						LoadDimensions(row);
					}catch(Exception ex){ErrorDialog.ShowDialog(ex, false);}
				}

				if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true))
				{
					// Rows with no item number, and rows of Type 5, get no price picker.
					if (ProcessDocDTEntities.ElementAt(row).Number == null)
					{
						return;
					}
					if (ProcessDocDTEntities.ElementAt(row).Type == 5)
					{
						return;
					}

					try
					{
						if (EventOpenSalesPrice != null)
						{
							string itemCode = ProcessDocDTEntities.ElementAt(row).Number;
							bool isForeignCurrency = SystemVariables.PL_MulticurrencyEnabled  && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
							IEnumerable<InvPriceEntity> priceList = await _salesPricePickerDB.GetSalesPriceData(itemCode);
							
							PriceEntities = new ObservableCollection<InvPriceEntity>(priceList);
						
						
							if (_priceEntities != null)
							{
							
								// For a foreign-currency customer, a price whose PriceListType is
								// not 1 and whose StartDate to EndDate range covers DocumentDate
								// is divided by ExchangeValue. Example: Selling 100 with
								// ExchangeValue 1.25 and _decPlaces 2 becomes 80.00.
								foreach (var viewModel in _priceEntities)
								{
									if (SystemVariables.PL_MulticurrencyEnabled  && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
									{
										if (viewModel.PriceListType != 1)
										{
											if (DocumentDate >= viewModel.StartDate && DocumentDate <= viewModel.EndDate && SystemVariables.PL_MulticurrencyEnabled  && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
											{
												if (ExchangeValue == 0)
												{
													// A zero rate becomes 1 to avoid dividing by zero,
													// and that 1 is stored back into ExchangeValue
													// itself.
													ExchangeValue = 1;
												}
												viewModel.Selling = Math.Round(viewModel.Selling / ExchangeValue, _decPlaces);
											}
										}
									}
								}
							}
						
							if (EventOpenSalesPrice(row))
							{
								// On confirm, the normal after-edit handling for the Price column
								// runs for this row.
								GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row, false, false, false, false, false, false, false, false);
							}
						}
					}
					catch (Exception ex)
					{
						ErrorDialog.ShowDialog(ex, false);
					}
				}

				if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
				{
					if (EventOpenTaxCodePicker != null)
					{
						decimal newTotalInclTax = decimal.Zero;
						// On confirm, the row's margin is recomputed and passed on as a
						// MarginPercentage edit; focus returns to the TaxCode cell either way.
						if (EventOpenTaxCodePicker(row, TaxCodes, out newTotalInclTax))
						{
							ProcessDocDTEntities.ElementAt(row).MarginPercentage  = GetLineMarginPercentage(row);
							GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
						}
					}
					FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true));
				}
				if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Tax, true))
				{
					if (EventOpenTaxLinePicker != null)
					{
							// The row's TaxObject must be a clTaxLine, or the cast throws and the
							// catch reports it.
							NorreLio.Palladium.Common.Tax.clTaxLine lineTax = (NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;

							_taxLinePickerViewModel = new TaxLinePickerViewModel();
							_taxLinePickerViewModel.LineAmount = ProcessDocDTEntities.ElementAt(row).StockQty;
							_taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();

							TaxLineEntity _newItem;
							// One TaxLineEntity is built for each detail line, in the same order,
							// so index i matches TaxLineList when amounts are copied back. A
							// status other than the three listed leaves Status unset.
							for (int i = 0; i < lineTax.Count; i++)
							{
								_newItem = new TaxLineEntity();
								_newItem.TaxAuthorities = lineTax.get_DetailLine(i).DefinitionName;

								switch (lineTax.get_DetailLine(i).Status)
								{
									case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.ExemptStatus:
										{
											_newItem.Status = "Exempt";
											break;
										}
									case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.NonTaxableStatus:
										{
											_newItem.Status = "Non Taxable";
											break;
										}
									case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.TaxableStatus:
										{
											_newItem.Status = "Taxable";
											break;
										}
								}

								_newItem.Rate = lineTax.get_DetailLine(i).Rate;
								_newItem.IsIncluded = lineTax.get_DetailLine(i).Included;
								_newItem.IsItemExempt = lineTax.get_DetailLine(i).ItemIsExempt;
								_newItem.IsSourceExempt = lineTax.get_DetailLine(i).SourceIsExempt;
								_newItem.TaxAmount = lineTax.get_DetailLine(i).ReturnTaxAmount();

								_taxLinePickerViewModel.TaxLineList.Add(_newItem);
							}
						
							if (EventOpenTaxLinePicker(_taxLinePickerViewModel))
							{
								for (int i = 0; i < lineTax.Count; i++)
								{
									// Edited amounts go back through EnterTaxAmount. The row's Tax
									// is updated only if the line still validates, but the margin
									// is recomputed either way.
									lineTax.get_DetailLine(i).EnterTaxAmount = _taxLinePickerViewModel.TaxLineList.ElementAt(i).TaxAmount;
								}

								if (lineTax.LineNotValid == false)
								{
									ProcessDocDTEntities.ElementAt(row).Tax = lineTax.ReturnTotalTax();
								}

								ProcessDocDTEntities.ElementAt(row).MarginPercentage  = GetLineMarginPercentage(row);
								GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
							}
						
					}
				}

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.SerialOrLot, true)) == 0)
				{
					// Serial numbers are refreshed only for transaction types other than Work and
					// Process, and only when the row has an item number.
					if (_transactionType != WSTransactionType.Work)
					{
						if (_transactionType != WSTransactionType.Process)
						{
							if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number))
							{
								RefreshSerialNumbers(row);
								FocusedGridCell(ProcessDocDTEntities.Count + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
							}
						}
					}
				}

				if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.BinCode, true)) == 0)
				{
					OpenInvLocationBinPicker(row);
					// After the bin picker closes, a handler for EventGridLastrowFocus lets the
					// view refocus the grid.
					if (EventGridLastrowFocus != null)
					{
						EventGridLastrowFocus();
					}
				}

				processDocDTEntities = null;

				#endregion
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
			finally
			{
				// Runs after every path, including early returns, cancels and errors.
				ValidateGridAddNewIfNeeded(false, false, false);
			}
		}
	}
}
