/*
 * Maps Pastel account class descriptions to integer codes from the Classes enum, and loads and
 * checks the tax code step of the import wizard. LoadWizardMapTaxCodes fills the shared state
 * PastelConvMapTaxCodeEntity, TaxCodesEntities, MapTaxCodeEntities and the two selected control
 * accounts, either from previously saved utility data or, when none exist, from a fixed VAT code
 * list plus the Pastel history tax lines. CheckWizardTaxCodesCompleted then reads that state to
 * set IsNextButtonEnabled. The load runs it in its finally block, and the three change handlers at
 * the end run it after each user edit, so the Next button follows every change.
 */
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Model;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
	public partial class ImportPastelConvWizardViewModel : BaseViewModel
	{
		/// <summary>
		/// Turns an equity class description into its Classes code by exact, case-sensitive string
		/// match; any other text, including null (a switch on a null string matches no case), falls
		/// through to UNDEFINED.
		/// </summary>
		private int FetchClassTypeEquity(string classDesc)
		{
			switch (classDesc)
			{
				// equity
				case "Equity": return (int)Classes.CLSEQTYPE;
				case "Equity Cash": return (int)Classes.CLSEQTYPECASH;
				case "Owner/Parnter Contributions": return (int)Classes.CLSEQTYPEOWNERCTR;
				case "Owner/Partner Withdrawls": return (int)Classes.CLSEQTYPEOWNERWDRWL;
				case "Share Capital": return (int)Classes.CLSEQTYPESHARECAP;
				case "Dividends": return (int)Classes.CLSEQTYPEDIVIDENDS;
				case "Retained Earnings": return (int)Classes.CLSEQTYPERETAINEROC;
				case "Current Earnings": return (int)Classes.CLSEQTYPECURRENTROC;
			}

			// default
			return (int)Classes.UNDEFINED;
		}

		/// <summary>
		/// Same exact-match lookup for expense descriptions; for example "Loss" gives
		/// CLSEXPENSETYPELOSSEXP, while "loss" gives UNDEFINED.
		/// </summary>
		private int FetchClassTypeExpense(string classDesc)
		{
			switch (classDesc)
			{
				// expense
				case "Expense": return (int)Classes.CLSEXPENSETYPE;
				case "Cost Of Goods Sold (GP)": return (int)Classes.CLSEXPENSETYPECOGS;
				case "Operating Expense (GP)": return (int)Classes.CLSEXPENSETYPEOPEXP;
				case "General & Admin Expense": return (int)Classes.CLSEXPENSETYPEADDEXP;
				case "Amort. / Depreciation Expense": return (int)Classes.CLSEXPENSETYPEAMORTDEPRECIATION;
				case "Bad Debt Expense": return (int)Classes.CLSEXPENSETYPEBADDEBTEXP;
				case "Employee Benefits": return (int)Classes.CLSEXPENSETYPEEMPBENEFITS;
				case "Payroll Expense": return (int)Classes.CLSEXPENSETYPEPAYROLLEXP;
				case "Interest Expense": return (int)Classes.CLSEXPENSETYPEINTERESTEXP;
				case "Income Tax Expense": return (int)Classes.CLSEXPENSETYPETAXEXP;
				case "Non-Operating Expense": return (int)Classes.CLSEXPENSETYPENONOPEXP;
				case "Loss": return (int)Classes.CLSEXPENSETYPELOSSEXP;
			}

			// default
			return (int)Classes.UNDEFINED;
		}

		/// <summary>
		/// Same exact-match lookup for liability descriptions, with UNDEFINED for anything not
		/// listed.
		/// </summary>
		private int FetchClassTypeLiability(string classDesc)
		{
			switch (classDesc)
			{
				// liability
				case "Liability": return (int)Classes.CLSLIABILITYTYPE;
				case "Cash": return (int)Classes.CLSLIABILITYTYPECASH;
				case "Credit Card": return (int)Classes.CLSLIABILITYTYPECREDCARD;
				case "Accounts Payable": return (int)Classes.CLSLIABILITYTYPESUPPLIERS;
				case "Other Payable": return (int)Classes.CLSLIABILITYTYPEOTHERPAY;
				case "Sales Tax Payable": return (int)Classes.CLSLIABILITYTYPESALESTAXPAYABLE;
				case "Payroll Tax Payable": return (int)Classes.CLSLIABILITYTYPEPAYROLLTAX;
				case "Employee Deductions Payable": return (int)Classes.CLSLIABILITYTYPEEMPDEDUCTIONS;
				case "Income Tax Payable": return (int)Classes.CLSLIABILITYTYPEINCOMETAX;
				case "Short Term Debt": return (int)Classes.CLSLIABILITYTYPESHOUTERM;
				case "Long Term Debt": return (int)Classes.CLSLIABILITYTYPELONGTERM;
			}

			// default
			return (int)Classes.UNDEFINED;
		}

		/// <summary>
		/// Same exact-match lookup for revenue descriptions, with UNDEFINED for anything not
		/// listed.
		/// </summary>
		private int FetchClassTypeRevenue(string classDesc)
		{
			switch (classDesc)
			{
				// revenue
				case "Revenue (GP)": return (int)Classes.CLSREVENUETYPE;
				case "Operating Revenue (GP)": return (int)Classes.CLSREVENUETYPEOPREV;
				case "Non-Operating Revenue": return (int)Classes.CLSREVENUETYPEOTHERREV;
				case "Other Revenue": return (int)Classes.CLSREVENUETYPEINVINCOME;
				case "Gain": return (int)Classes.CLSREVENUETYPEGAIN;
			}

			// default
			return (int)Classes.UNDEFINED;
		}

		/// <summary>
		/// Because this is async void, callers cannot await it or see its exceptions. All failures
		/// are caught here, and the finally block runs only after the awaited loads finish. It
		/// reads UtilityAccountEntities, so that list must already be filled when this runs.
		/// </summary>
		private async void LoadWizardMapTaxCodes()
		{
			try
			{
				// get utility tax count 
				int UtilityTaxRecordCount = await _importPastelConvWizarddb.GetUtilityTaxDefCount();

				// Tax Code Wizard Steps
				UtilityTaxCodeAccountEntities = UtilityAccountEntities;
				// Both control account selections start at the first utility account, or null if
				// the list is empty; a null selection keeps Next disabled.
				SelectedUtilityTaxCodeAccountEntityPurchases = UtilityTaxCodeAccountEntities.FirstOrDefault();
				SelectedUtilityTaxCodeAccountEntitySales = UtilityTaxCodeAccountEntities.FirstOrDefault();

				// get tax codes
				if (UtilityTaxRecordCount > 0)
				{
					// A positive utility tax count means the data was saved earlier, so it is read
					// back rather than rebuilt from Pastel.
					WizTaxCodeDataContent = "Data Loaded From Utility Steps";

					// Get mapped tax code records
					ObservableCollection<PastelConvMapTaxCodeEntity> pastelConvMapTaxCodeEntities = new ObservableCollection<PastelConvMapTaxCodeEntity>(await _importPastelConvWizarddb.GetMapTaxCodeData());
					// Only the first saved mapping record is used. If no record exists, the entity
					// keeps its earlier value and the selections stay on the first account.
					if (pastelConvMapTaxCodeEntities.Count > 0)
					{
						PastelConvMapTaxCodeEntity = pastelConvMapTaxCodeEntities[0];

						// The selections are replaced by the account whose GLNumber matches the
						// saved record. If nothing matches, FirstOrDefault gives null and Next
						// stays disabled.
						SelectedUtilityTaxCodeAccountEntityPurchases = UtilityAccountEntities.Where(x => x.GLNumber == PastelConvMapTaxCodeEntity.AccountAP).FirstOrDefault();
						SelectedUtilityTaxCodeAccountEntitySales = UtilityAccountEntities.Where(x => x.GLNumber == PastelConvMapTaxCodeEntity.AccountAP).FirstOrDefault();

					}

					//tax coded -  default
					IEnumerable<TaxCodesEntity> taxCodeEntities = await _importPastelConvWizarddb.GetUtilityTaxCodeExtList();
					TaxCodesEntities = new ObservableCollection<TaxCodesEntity>(taxCodeEntities);

					// get tax code erp data ext 
					IEnumerable<MapTaxCodeEntity> mapTaxCodeErpExtEntities = await _importPastelConvWizarddb.GetMapUtilityTaxCodeExtList();
					MapTaxCodeEntities = new ObservableCollection<MapTaxCodeEntity>(mapTaxCodeErpExtEntities);

					// Each map row's sales and purchase codes are looked up in the tax code list
					// and written back with the matching entry's code when one is found; rows with
					// no match keep their value.
					if (MapTaxCodeEntities.Count > 0)
					{
						foreach (MapTaxCodeEntity mapTaxCode in MapTaxCodeEntities)
						{
							TaxCodesEntity taxCodesEntity = TaxCodesEntities.FirstOrDefault(a => a.TaxCode == mapTaxCode.TaxCodeSales);
							if (taxCodesEntity != null)
							{
								mapTaxCode.TaxCodeSales = taxCodesEntity.TaxCode;
							}

							TaxCodesEntity taxCodesEntityPurchases = TaxCodesEntities.FirstOrDefault(a => a.TaxCode == mapTaxCode.TaxCodePurchases);
							if (taxCodesEntityPurchases != null)
							{
								mapTaxCode.TaxCodePurchases = taxCodesEntityPurchases.TaxCode;
							}
						}
					}
				}
				else
				{
					// get from Pastel Partner

					WizTaxCodeDataContent = "Data Loaded From Pastel Partner";

					// projected values
					PastelConvMapTaxCodeEntity = new PastelConvMapTaxCodeEntity();
					// Setting a non-empty TaxName here lets the first check in
					// CheckWizardTaxCodesCompleted pass on this branch.
					PastelConvMapTaxCodeEntity.TaxName = "VAT";

					////// Tax Codes
					TaxCodesEntities = new ObservableCollection<TaxCodesEntity>()
					{
						new TaxCodesEntity { TaxCode = "01", TaxName = "VAT on Sales", Journals = "Sales Journals", Status = "Taxable", Rate = 14.00M, Included = false, Refundable = true },
						new TaxCodesEntity { TaxCode = "02", TaxName = "VAT on Purchases", Journals = "Purchase Journals", Status = "Taxable", Rate = 14.00M, Included = false, Refundable = true },
						new TaxCodesEntity { TaxCode = "03", TaxName = "VAT on Sales Inc", Journals = "Sales Journals", Status = "Taxable", Rate = 14.00M, Included = true, Refundable = true },
						new TaxCodesEntity { TaxCode = "04", TaxName = "VAT on Purchases Inc", Journals = "Purchase Journals", Status = "Taxable", Rate = 14.00M, Included = true, Refundable = true },
						new TaxCodesEntity { TaxCode = "05", TaxName = "Zero Rated VAT", Journals = "Non-Taxable", Status = "Taxable", Rate =  00.00M, Included = false, Refundable = false },
						new TaxCodesEntity { TaxCode = "06", TaxName = "VAT Exempt", Journals = "All Journals", Status = "Exempt", Rate =  00.00M, Included = false, Refundable = false },
					};

					// Starts empty and is filled from the history lines below; the duplicate check
					// reads this same collection while it grows.
					MapTaxCodeEntities = new ObservableCollection<MapTaxCodeEntity>();

					// tax codes
					IEnumerable<string> utilityPervHistoryLines = await _importPastelConvWizarddb.GetUtilityPervHistoryLines();
					ObservableCollection<string> UtilityPervHistoryLinesLists = new ObservableCollection<string>(utilityPervHistoryLines);

					if (UtilityPervHistoryLinesLists.Count > 0)
					{
						// perv  desc 
						ObservableCollection<UtilityPervTaxDescriptionEntity> UtilityPervTaxDescriptionEntitys = new ObservableCollection<UtilityPervTaxDescriptionEntity>(await _importPastelConvWizarddb.GetUtilityPervTaxDescriptionList());
						// If the description list is empty this is null, and the first numbered
						// code then throws inside the per-line try, so that line is reported and
						// skipped.
						UtilityPervTaxDescriptionEntity utilityPervTaxDescriptionEntity = UtilityPervTaxDescriptionEntitys.FirstOrDefault();

						// perv parameter
						ObservableCollection<UtilityPervTaxParameterEntity> UtilityPervTaxParameterEntitys = new ObservableCollection<UtilityPervTaxParameterEntity>(await _importPastelConvWizarddb.GetUtilityPervTaxParameterList());
						UtilityPervTaxParameterEntity utilityPervTaxParameterEntity = UtilityPervTaxParameterEntitys.FirstOrDefault();

						// flow
						int i = 0;

						foreach (string utilityHistLine in UtilityPervHistoryLinesLists)
						{
							try
							{
								//skip existing codes - mapping cant have same code?
								bool skipNext = false;
								// A code already added is skipped, so the first occurrence wins;
								// for history lines "1", "1", "2" only two rows are created.
								if ((MapTaxCodeEntities.Count(a => a.TaxCode == utilityHistLine) > 0)) skipNext = true;

								//process 
								if (!skipNext)
								{
									MapTaxCodeEntity mapTaxCodeEntity = new MapTaxCodeEntity();
									mapTaxCodeEntity.TaxCode = utilityHistLine;

									// set the tax desc from utility perv file
									switch (utilityHistLine)
									{
										// Codes "0" to "10" get a name and rate here. Any other
										// code still gets a row with only TaxCode set and default
										// name and rate.
										case "0":
											mapTaxCodeEntity.TaxName = "No Tax";
											mapTaxCodeEntity.Rate = 0.00M;
											break;

										case "1":
											// Descriptions are trimmed and cut to 20 characters; a
											// 25-character text keeps its first 20, and one
											// shorter than 20 is kept whole.
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc01.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc01.Trim() : utilityPervTaxDescriptionEntity.Desc01.Trim().Substring(0, 20);
											// Positive percentages become fractions, so 15 becomes
											// 0.15. Zero or negative values are copied unchanged.
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent01 > 0 ? utilityPervTaxParameterEntity.TaxPercent01 / 100 : utilityPervTaxParameterEntity.TaxPercent01);
											break;

										case "2":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc02.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc02.Trim() : utilityPervTaxDescriptionEntity.Desc02.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent02 > 0 ? utilityPervTaxParameterEntity.TaxPercent02 / 100 : utilityPervTaxParameterEntity.TaxPercent02);
											break;

										case "3":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc03.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc03.Trim() : utilityPervTaxDescriptionEntity.Desc03.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent03 > 0 ? utilityPervTaxParameterEntity.TaxPercent03 / 100 : utilityPervTaxParameterEntity.TaxPercent03);
											break;

										case "4":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc04.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc04.Trim() : utilityPervTaxDescriptionEntity.Desc04.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent04 > 0 ? utilityPervTaxParameterEntity.TaxPercent04 / 100 : utilityPervTaxParameterEntity.TaxPercent04);
											break;

										case "5":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc05.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc05.Trim() : utilityPervTaxDescriptionEntity.Desc05.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent05 > 0 ? utilityPervTaxParameterEntity.TaxPercent05 / 100 : utilityPervTaxParameterEntity.TaxPercent05);
											break;

										case "6":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc06.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc06.Trim() : utilityPervTaxDescriptionEntity.Desc06.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent06 > 0 ? utilityPervTaxParameterEntity.TaxPercent06 / 100 : utilityPervTaxParameterEntity.TaxPercent06);
											break;

										case "7":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc07.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc07.Trim() : utilityPervTaxDescriptionEntity.Desc07.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent07 > 0 ? utilityPervTaxParameterEntity.TaxPercent07 / 100 : utilityPervTaxParameterEntity.TaxPercent07);
											break;

										case "8":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc08.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc08.Trim() : utilityPervTaxDescriptionEntity.Desc08.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent08 > 0 ? utilityPervTaxParameterEntity.TaxPercent08 / 100 : utilityPervTaxParameterEntity.TaxPercent08);
											break;

										case "9":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc09.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc09.Trim() : utilityPervTaxDescriptionEntity.Desc09.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent09 > 0 ? utilityPervTaxParameterEntity.TaxPercent09 / 100 : utilityPervTaxParameterEntity.TaxPercent09);
											break;

										case "10":
											mapTaxCodeEntity.TaxName = utilityPervTaxDescriptionEntity.Desc10.Trim().Length < 20 ? utilityPervTaxDescriptionEntity.Desc10.Trim() : utilityPervTaxDescriptionEntity.Desc10.Trim().Substring(0, 20);
											mapTaxCodeEntity.Rate = (utilityPervTaxParameterEntity.TaxPercent10 > 0 ? utilityPervTaxParameterEntity.TaxPercent10 / 100 : utilityPervTaxParameterEntity.TaxPercent10);
											break;
									}

									// DefaultExclusive comes from the single parameter record, so
									// every row created in this loop gets the same "Yes" or "No".
									mapTaxCodeEntity.Exclusive = utilityPervTaxParameterEntity.DefaultExclusive == 1 ? "Yes" : "No";

									// add to elist
									MapTaxCodeEntities.Add(mapTaxCodeEntity);
								
								
									// set ACCOUNTING AND perv GL acc
									if (UtilityAccountEntities.Count(a => a.GLNumber == utilityPervTaxParameterEntity.TaxControlAcc) > 0)
									{
										UtilityAccountEntity updateGL = (UtilityAccountEntities.Where(a => a.GLNumber == utilityPervTaxParameterEntity.TaxControlAcc)).First();

										PastelConvMapTaxCodeEntity.AccountAP = updateGL.GLNumber;
										PastelConvMapTaxCodeEntity.AcctDescPurchases = updateGL.PPGLNumber;
										PastelConvMapTaxCodeEntity.AccountAR = updateGL.GLNumber;
										PastelConvMapTaxCodeEntity.AcctDescSales = updateGL.PPGLNumber;
									}
								}
							}
							catch (Exception ex)
							{
								// A failure on one history line shows the error with its loop
								// index and moves on to the next line; i still advances because
								// the increment follows the catch.
								MessageBox.Show(ex.ToString() + System.Environment.NewLine + System.Environment.NewLine + "i=" + i.ToString());
							}

							i++;
						}
					}
				}
			}
			catch (Exception ex)
			{
				// Any failure outside the per-line loop, such as a failed repository call, ends
				// the load here without rethrowing.
				ErrorDialog.ShowDialog(ex, false);
			}
			finally
			{
				// Runs on success and on failure, so the Next button always reflects whatever
				// state the load left behind.
				CheckWizardTaxCodesCompleted();
			}
		}

		/// <summary>
		/// Each check that fails turns Next off and returns at once. Next is turned on only when
		/// the tax name and both control accounts are present and, unless WizTaxCodes is set, the
		/// tax code and map rows are complete.
		/// </summary>
		private void CheckWizardTaxCodesCompleted()
		{
			try
			{
				// by default
				if (null == PastelConvMapTaxCodeEntity || null == PastelConvMapTaxCodeEntity.TaxName || PastelConvMapTaxCodeEntity.TaxName.Length == 0)
				{
					IsNextButtonEnabled = false; return;
				}

				// A control account counts as chosen only if its PPDesc is non-empty; a selected
				// account with a blank PPDesc still blocks Next.
				if (null == SelectedUtilityTaxCodeAccountEntityPurchases || null == SelectedUtilityTaxCodeAccountEntityPurchases.PPDesc || SelectedUtilityTaxCodeAccountEntityPurchases.PPDesc.Length == 0)
				{
					IsNextButtonEnabled = false; return;
				}

				// sales
				if (null == SelectedUtilityTaxCodeAccountEntitySales || null == SelectedUtilityTaxCodeAccountEntitySales.PPDesc || SelectedUtilityTaxCodeAccountEntitySales.PPDesc.Length == 0)
				{
					IsNextButtonEnabled = false; return;
				}

				// When WizTaxCodes is true, the two collection checks are skipped and only the
				// header and account checks apply.
				if (!WizTaxCodes)
				{
					// tax codes
					if (TaxCodesEntities.Count(a => a.TaxCode == "" || a.TaxName == "" || a.Journals == "" || a.Status == "") > 0) { IsNextButtonEnabled = false; return; }

					// tax code erp data ext
					if (MapTaxCodeEntities.Count(a => string.IsNullOrWhiteSpace(a.TaxCodeSales) || string.IsNullOrWhiteSpace(a.TaxCodePurchases)) > 0) { IsNextButtonEnabled = false; return; }
				}

				// next button
				IsNextButtonEnabled = true;
			}
			catch (Exception ex)
			{
				// An exception during validation leaves Next disabled before the error is shown.
				IsNextButtonEnabled = false;
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		/// <summary>
		/// Only re-runs validation; it reads no value of its own.
		/// </summary>
		public void SalesTaxChnaged()
		{
			CheckWizardTaxCodesCompleted();
		}

		public void PurchaseContAccChanged()
		{
			// The purchase description field takes the chosen AccountAP value before validation
			// runs. This expects PastelConvMapTaxCodeEntity to be non-null.
			PastelConvMapTaxCodeEntity.AcctDescPurchases = PastelConvMapTaxCodeEntity.AccountAP;
			CheckWizardTaxCodesCompleted();
		}

		public void SalesContAccChanged()
		{
			// Mirrors PurchaseContAccChanged for the sales side, copying AccountAR into
			// AcctDescSales before re-checking.
			PastelConvMapTaxCodeEntity.AcctDescSales = PastelConvMapTaxCodeEntity.AccountAR;
			CheckWizardTaxCodesCompleted();
		}
	}
}
