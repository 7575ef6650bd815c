/*
 * Fills the quotation grid from the chosen job template and sets a customer's payment terms.
 * LoadJobTemplate reads the template header and lines and turns each line into a SalesEntity in
 * ProcessDocDTEntities. Depending on _transactionType, the template quantity goes into Qty, JobQty
 * or InvoicedQty. It then fetches cost, inventory, price list, image, tax and discount data for
 * the kept part numbers in one batch per kind, then sets up each row and its totals. Both methods
 * are async void, so callers cannot await them: FetchPaymentTerms swallows its errors, while
 * LoadJobTemplate shows them through ErrorDialog.
 */
using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
	#region Async Processes
	public async void FetchPaymentTerms(string customerNumber)
	{
		try
		{
			//Fetch Payment
			string paymentTerms = OnAccount;
			paymentTerms = await _salesDB.GetCustomerTenderType(customerNumber);
			// The tender type is trimmed before matching; a value with no entry in PaymentList
			// clears the selection instead of keeping the previous one.
			if (PaymentList.Any(p => p.Name == paymentTerms.Trim()))
			{
				SelectedPayment = paymentTerms.Trim();
			}
			else
			{
				SelectedPayment = null;
			}
		}
		catch (Exception)
		{
		}
	}

	private async void LoadJobTemplate()
	{
		try
		{
			// This flag lets callers change SelectedJobTemplateCode without the grid being
			// reloaded from the template.
			if (_isDontGetDataFromJobTemplate)
			{
				return;
			}

			var JobTemplateMainResults = await _jobTemplateDB.GetJobTemplateFromID(SelectedJobTemplateCode.JobTemplateID);

			ObservableCollection<JobTemplateDTEntity> JobTemplateDTResults = new ObservableCollection<JobTemplateDTEntity>(await _jobTemplateDB.GetJobTemplateDTFromID(SelectedJobTemplateCode.JobTemplateID));

			ObservableCollection<JobTemplateDTEntity> jobTemplateListTemp = new ObservableCollection<JobTemplateDTEntity>();

			if (JobTemplateMainResults != null)
			{
				Notes = JobTemplateMainResults.Notes;
				if (EventGetJobInstructionDataFromRichEditControl != null) EventGetJobInstructionDataFromRichEditControl(true);
			}

			if (ProcessDocDTEntities != null)
			{
				// Clearing first keeps the grid rows index-aligned with jobTemplateListTemp, which
				// the row loop below relies on.
				ProcessDocDTEntities.Clear();
			}

			if (JobTemplateDTResults != null)
			{
				int rowCount = 0;
				foreach (var item in JobTemplateDTResults)
				{
					SalesEntity sales = new SalesEntity();
					sales.LineNumber = item.LineNo;
					sales.RowId = item.LineNo;
					sales.Number = item.PartNumber;
					sales.Location = item.Location;
					sales.Description = item.PartDesc;
					sales.Unit = item.Unit;
					sales.Type = item.ItemType;
					sales.TypeDesc = CommonFunctions.GetItemTypeDiscription(item.ItemType);
					sales.DiscountPercentage = item.LineDiscPerc;
					sales.Discount = item.LineDiscPerc;
					sales.Price = item.Price;
					sales.Amount = item.Amount;

					// Template line numbers are taken as one-based, so LineNo 1 maps to row 0.
					SetDecimal(item.LineNo - 1, sales.Number);

					switch (_transactionType)
					{
						case WSTransactionType.QuotationProcess:

							sales.Qty = Math.Round(item.Qty, _decPlaces);
							sales.JobQty = 0;
							sales.InvoicedQty = 0;

							break;
						case WSTransactionType.SalesOrderProcess:

							decimal decStockAvail = 0;
							decimal decJobQty = Math.Round(item.Qty, _decPlaces);
							try
							{
								// If the stock lookup fails, decStockAvail stays 0, so any
								// positive quantity is treated as unavailable.
								decStockAvail = await _commonAccessDB.GetAvailFromInvExt(sales.Number, sales.Location);
							}
							catch (Exception)
							{ 
							}
							// For example, 3 available against a template quantity of 5 gives -2,
							// so the stock rule applies.
							if(decStockAvail - item.Qty < 0)
							{
								if (SOUnavailableOnHand == PL_SOUnavailable.Warn)
								{
									if (MessageBox.Show("There is No Stock Available for Item (" + sales.Number + ")." + Environment.NewLine + "Available Stock: " + decStockAvail.ToString() + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
									{
										// Declining drops this template line from the grid and
										// from jobTemplateListTemp together.
										continue;
									}
									else
									{
										// On confirmation, the job quantity is capped at what is
										// on hand (3 in the example above), or set to 1 when
										// nothing is on hand.
										if (decStockAvail <= 0)
										{
											decJobQty = 1;
										}
										else
										{
											decJobQty = decStockAvail;
										}
									}
								}
								else if (SOUnavailableOnHand == PL_SOUnavailable.NotAllow)
								{
									MessageBox.Show("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." + Environment.NewLine + "Item (" + sales.Number + ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
									continue;
								}
							}

							sales.Qty = 0;
							sales.JobQty = decJobQty;
							sales.InvoicedQty = 0;

							break;
						case WSTransactionType.InvoiceProcess:

							sales.Qty = 0;
							sales.JobQty = 0;
							sales.UsedQty = 0;
							sales.InvoicedQty = Math.Round(item.Qty, _decPlaces);

							break;
						default:
							break;
					}


					// Both collections are appended in the same step, so index i refers to the
					// same part in each.
					jobTemplateListTemp.Add(item);
					ProcessDocDTEntities.Add(sales);
				}

				// Only lines that survived the stock checks are included in the comma-separated
				// list sent to each lookup.
				var partNumbers = string.Join(",", jobTemplateListTemp.Select(j => j.PartNumber));

				var res = await _commonAccessDB.GetStandardCostForPartNumbers(partNumbers);
				// These lists are filled before the row loop so that the per-row pricing and total
				// methods below can read them.
				invStandardCostList = new List<InvEntity>(res);

                res = await _commonAccessDB.GetInventoryDataForPartNumbers(partNumbers, RetrieveCustomerSetting.Pricelist, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation, CommonProperties.PL_oCurrentUser.UserName, false);
				invItemList = new List<InvEntity>(res);

				var res1 = await _salesDB.GetPriceListByDocDateForPartNumbers(partNumbers, RetrieveCustomerSetting.Pricelist);
				invPriceListByDateList = new List<PriceListByStartEndDateEntity>(res1);

				var res2 = await _salesDB.GetImageCountForPartNumbers(partNumbers);
				invImageList = new List<InvImgEntity>(res2);

				var vTax = await _commonAccessDB.GetTaxInvNameForPartNumbers(partNumbers);
				invTaxList = new List<InvExEntity>(vTax);

                res = await _commonAccessDB.GetDiscountForPartNumbers(CustomerName, partNumbers);
				invDiscountList = new List<InvEntity>(res);

				for (int i = 0; i < jobTemplateListTemp.Count; i++)
				{
					ClearPriceWhenInternalAsset(i, false);
					SetGridValuesForJobTemplate(i);

					// rowCount advances with i, so it always equals the current row index.
					CalculateTotals(rowCount, jobTemplateListTemp[i].PartNumber, false, false, string.Empty, true);
					ProcessDocDTEntities.ElementAt(i).MarginPercentage = GetLineMarginPercentage(i);
					rowCount++;
				}
			}
			// Runs even when the template has no lines, so the grid still gets its trailing new
			// row and the buyout state is refreshed.
			ValidateGridAddNewIfNeeded(false, false, false);
			GridContainsBuyout();
			EnableDisableBOCostBtn();

			// Set only after a load that finished without an exception.
			_isFromLoadJobTemplate = true;
		}
		catch (Exception ex)
		{
			ErrorDialog.ShowDialog(ex, false);
		}
	}
	#endregion
}
}
