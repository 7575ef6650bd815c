using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using System.Collections.ObjectModel;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Helpers;
using System.Threading.Tasks;
using Palladium.CustomControls;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
	/// <summary>
	/// Customers View Model
	/// </summary>
	public partial class CustomersViewModel : BaseViewModel
	{
		/// <summary>
		/// Generates the customer number.
		/// </summary>
		/// <param name="startText">The Start Text.</param>
		/// <returns>Async Task</returns>
		public async Task<string> GeneratedCustNumber(string startText)
		{
			try
			{
				// Jul, 12, 2018 "BP4W-3404 - Not able to add record in customer with 3 Chars." Change the condition from <= to <.
				// To fix a problem caused by the above change, when the record name Starts with 1 Character... it failed
				if (startText.Length < CustNameSeg1Count)
				{
					// A start text shorter than the first segment cannot form a number, so an
					// empty string is returned instead of querying.
					return string.Empty;
				}

				// iSeanInt only receives the TryParse result and is never read afterwards; the
				// parse results do not change the returned number.
				int iSeanInt;
				string _start_of_number;
				// One seg is Alpha the other numeric
				if (CustNameSeg1Type == "A")
				{
					// Alpha first segment: the lookup gets the existing name whose numeric part is
					// the last CustNameSeg2Count characters of a name CustNameSeg1Count +
					// CustNameSeg2Count long.
					_start_of_number = await _customerDB.GetCustomerName(true, startText, CustNameSeg1Count + CustNameSeg2Count);

					// Jul, 12, 2018 "BP4W-3404 - Not able to add record in customer with 3 Chars." Convert.ToInt32 is throwing because for example lets take Eft has start number is "Eft1", above query select two character "Ef" and number "t1" gets converted into zero zero
					if (int.TryParse(_start_of_number.Substring(_start_of_number.Length - (CustNameSeg2Count), CustNameSeg2Count), out iSeanInt))
					{
						// Jul, 12, 2018 "BP4W-3404 - Not able to add record in customer with 3 Chars." Convert.ToInt32 is throwing because for example lets take Eft has start number is "Eft1", above query select two character "Ef" and number "t1" gets converted into zero zero
						int def = Convert.ToInt32(_start_of_number.Substring(_start_of_number.Length - (CustNameSeg2Count), CustNameSeg2Count));
					}
				}
				else
				{
					// Numeric first segment: the numeric part is the first CustNameSeg1Count
					// characters of the returned name.
					_start_of_number = await _customerDB.GetCustomerName(false, startText, CustNameSeg1Count + CustNameSeg2Count);

					// Jul, 12, 2018 "BP4W-3404 - Not able to add record in customer with 3 Chars." Convert.ToInt32 is throwing because for example lets take Eft has start number is "Eft1", above query select two character "Ef" and number "t1" gets converted into zero zero
					if (int.TryParse(_start_of_number.Substring(0, CustNameSeg1Count), out iSeanInt))
					{
						int def = Convert.ToInt32(_start_of_number.Substring(0, CustNameSeg1Count));
					}
				}

				// Builds a string of CustNameSeg2Count zeros, for example "000" when the count is
				// 3, passed as the ending of the generated number.
				string sEnd_part1 = string.Empty;
				for (int i = 0; i < CustNameSeg2Count; i++)
				{
					sEnd_part1 = sEnd_part1 + "0";
				}

				return await _customerDB.GeneratedCustNumber(startText, CustNameSeg1Type, sEnd_part1);
			}
			catch (System.Exception ex)
			{
				Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
				// Rethrows after showing the dialog, so callers see the exception as well; "throw
				// ex" resets the stack trace to this line.
				throw ex;
			}
		}

		/// <summary>
		/// The Web Site Command Click
		/// </summary>
		public async void WebSiteCommandClick()
		{
			try
			{
				// Process.Start hands the web site address to the shell, which opens it with the
				// default browser.
				System.Diagnostics.Process.Start(WebSiteText);
			}
			catch (Exception e)
			{

				CustomControls.ErrorDialog.ShowDialog(e);
			}

		}

		/// <summary>
		/// The Province Command Click
		/// </summary>
		public async void ProvinceCommandClick()
		{
			GetCustomerDataSetEntity custom = new GetCustomerDataSetEntity();

			try
			{
				// A missing selection or name queries with an empty customer name rather than
				// null.
				custom.CustNameInDB = SelectedCustomerEntity == null || SelectedCustomerEntity.CustomerName == null ? String.Empty : SelectedCustomerEntity.CustomerName;
				ObservableCollection<CustomerEntity> lstCustomerDetails = new ObservableCollection<CustomerEntity>(await _customerDB.FetchCustomerDetails(custom));

				PrintRTF lPrintRTF = new PrintRTF();
				// PrintCustomer is called once per section, so each header, body and footer comes
				// from a separate call.
				GCReportsHelper.drwDesignerPageHeader = lPrintRTF.PrintCustomer()["PAGEHEADER"];
				GCReportsHelper.drwDesignerReport = lPrintRTF.PrintCustomer()["REPORT"];
				GCReportsHelper.drwDesignerPageFooter = lPrintRTF.PrintCustomer()["PAGEFOOTER"];
				// The report helper holds these values in static fields, so the report shown
				// reflects the last call that set them.
				GCReportsHelper.lstEntities1 = lstCustomerDetails;
				SelectReportViewModel.InitReport(Shared.ReportBindingNameForCustomerReports);
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}



		/// <summary>
		/// The ok Enable Process
		/// </summary>
		public void OkEnableProcess()
		{
			// Add Another, Previous and Next follow the OK button's enabled state, so navigation
			// is only possible while OK is enabled.
			IsAddAnotherEnable = IsPreviousEnable = IsNextEnable = IsOKButtonEnabled;
		}

		/// <summary>
		/// The send e-mail process
		/// </summary>
		public void SendEmailProcess()
		{
			if (!string.IsNullOrEmpty(EmailText))
			{
				try
				{
					bool bReadReceipt = false;
					// Priority and read receipt come from the first company options row; with no
					// rows both default to false.
					bool bHighPriority = (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0) ? CompanyOptionsFields[0].HighPriority : false;
					bReadReceipt = (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0) ? CompanyOptionsFields[0].ReadReceipt : false;
					Microsoft.Office.Interop.Outlook.Application outLook = new Microsoft.Office.Interop.Outlook.Application();
					// Logs on to the default MAPI profile without showing a profile dialog before
					// the mail item is created.
					outLook.GetNamespace("MAPI").Logon(null, null, false, false);
					Microsoft.Office.Interop.Outlook.MailItem oMsg = (Microsoft.Office.Interop.Outlook.MailItem)(outLook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem));
					oMsg.To = EmailText;
					// 'Set properties
					if (bHighPriority)
						oMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh;
					else
						oMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal;

					// Outlook errors in this block are swallowed, so a failure to open the message
					// gives the user no feedback.
					oMsg.ReadReceiptRequested = bReadReceipt;
					// 'Show the message
					oMsg.Display();
				}
				catch (Exception)
				{
				}
			}
		}

		/// <summary>
		/// The inactive Chk On Change Process
		/// </summary>
		public async void InactiveChkOnChangeProcess()
		{
			// Skipped while the form is loading so setting the checkbox from stored data does not
			// trigger the balance warning.
			if (!LoadingForm)
			{
				if (IsChkInActive)
				{
					decimal BalDue = 0;
					string CurrSymbol = string.Empty;
					try
					{
						getCustomerDataSetEntity = new GetCustomerDataSetEntity();
						getCustomerDataSetEntity.CustNameInDB = CustNameInDB;

						if (IsBPToolsMode)
							getCustomerDataSetEntity.UserName = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
						ObservableCollection<CustomerEntity> lstCustomerData = new ObservableCollection<CustomerEntity>(await _customerDB.FetchCustomerDetails(getCustomerDataSetEntity));

						if (lstCustomerData != null && lstCustomerData.Count > 0)
						{
							// If several rows come back, only the last row's currency symbol and
							// balance are kept.
							foreach (var item in lstCustomerData)
							{
								CurrSymbol = item.CurrencySymbol;
								// Home currency customers use BalDue; any other currency uses the
								// foreign balance BalDueF. Case is ignored in the comparison.
								if (string.Compare(item.Currency, SystemVariables.PL_HomeCurrencyCode, true) == 0)
								{
									BalDue = item.BalDue;
								}
								else
								{
									BalDue = item.BalDueF;
								}
							}

							// Zero or credit balances make the customer inactive without asking.
							if (BalDue > 0)
							{
								if (MessageBox.Show("This " + SystemVariables.PL_NameCustomer + " Contains an Outstanding Balance: " + CurrSymbol + " " + Math.Round(BalDue, 2) + " " + Environment.NewLine + SystemVariables.PL_MessageDisplay,
										SystemVariables.ApplicationProductName,
										MessageBoxButton.YesNo,
										MessageBoxImage.Question) != MessageBoxResult.Yes)
								{
									// Anything other than Yes reverts the checkbox, leaving the
									// customer active.
									IsChkInActive = false;
								}
							}
						}
					}
					catch (Exception ex)
					{
						CustomControls.ErrorDialog.ShowDialog(ex);
					}
				}
			}
		}

		/// <summary>
		/// The add History
		/// </summary>
		public void AddHistory()
		{
			try
			{
				if (IsForeignHistoryVisible)
				{
					// With foreign history, a zero home amount is allowed once the user confirms,
					// but a zero foreign amount is always rejected.
					if (HistoryAmount == 0)
					{
						if (MessageBox.Show(SystemVariables.HistoryReceivableAmount,
						SystemVariables.ApplicationProductName,
						MessageBoxButton.YesNo,
						MessageBoxImage.Question) == MessageBoxResult.No)
						{
							return;
						}
					}
					if (HistoryAmountForeign == 0)
					{
						MessageBox.Show(SystemVariables.HistoryReceivableForeignAmount, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
						return;
					}
				}
				else
				{
					if (HistoryAmount == 0)
					{
						MessageBox.Show(SystemVariables.HistoryAmountNotZero, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
						return;
					}
				}
				// Throws if InvoiceDocNumber is null; the catch below shows it as an error.
				if (InvoiceDocNumber.Length == 0)
				{
					MessageBox.Show(SystemVariables.EnterInvoiceNumber, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
					return;
				}
				CustomerInvoice entity = new CustomerInvoice();
				entity.InvoiceDocNumber = InvoiceDocNumber;
				entity.InvoiceDate = DtpDate;
				entity.Amount = HistoryAmount;
				if (IsForeignHistoryVisible)
				{
					entity.AmountF = HistoryAmountForeign;
				}
				// The same instance goes into all three lists, so DeleteHistory can remove it from
				// each by reference.
				SalesHistoryEntity.Add(entity);
				SalesHistoryEntityCopy.Add(entity);
				SalesHistoryEntityNewAdded.Add(entity);
				InvoiceDocNumber = string.Empty;
				HistoryAmount = 0;
				HistoryAmountForeign = 0;
				// The currency group is locked once a history line exists, keeping later lines in
				// one currency.
				IsCurrencyGrpboxEnable = false;
				CalcTotals();
			}
			catch (Exception ex)
			{
				CustomControls.ErrorDialog.ShowDialog(ex);
			}

		}

		/// <summary>
		/// The delete History
		/// </summary>
		public void DeleteHistory()
		{
			try
			{
				if (SelectedSalesHistory != null)
				{
					// The copy points to the same object, so removal works on the copy lists only
					// for entries added through AddHistory or otherwise shared by reference.
					SelectedSalesHistoryCopy = SelectedSalesHistory;
					SalesHistoryEntity.Remove(SelectedSalesHistory);
					SalesHistoryEntityCopy.Remove(SelectedSalesHistoryCopy);
					SalesHistoryEntityNewAdded.Remove(SelectedSalesHistoryCopy);
					CalcTotals();
				}
			}
			catch (Exception e)
			{
				CustomControls.ErrorDialog.ShowDialog(e);
			}
		}

		/// <summary>
		/// The calc Totals
		/// </summary>
		public async void CalcTotals()
		{
		}

		/// <summary>
		/// The get Trends Tab Data
		/// </summary>
		public async void GetTrendsTabData()
		{
			try
			{
				IsTrendsTabVisible = true;

				// Trend values are labelled in the home currency, covering last year's start
				// through the current year's end.
				ChartFooter = "Previous & Current Years (" + HelperClasses.CommonProperties.oCurrencyFormat.ReturnHomeCurrencyName() + ")";
				ObservableCollection<DisplayTrendsEntity> lstDisplayTrendsEntity = new ObservableCollection<DisplayTrendsEntity>(await _browserARDB.GetTrendsData(SelectedCustomerEntity != null ? SelectedCustomerEntity.CustomerName : string.Empty, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds));
				if (lstDisplayTrendsEntity != null && lstDisplayTrendsEntity.Count > 0)
				{
					foreach (var item in lstDisplayTrendsEntity)
					{
						DateTime date = new DateTime(item.Year, item.Month, 1);
						// Labels look like "Jan 18": short month name plus the last two digits of
						// the year; a year below 1000 would make Substring throw.
						XAxisValue = date.ToString("MMM") + " " + Convert.ToString(item.Year).Substring(2, 2);
						// Points are appended without clearing, so calling this twice duplicates
						// the chart bars.
						PointsCollectionBarChart.Add(new Summary.ChartPoint(XAxisValue, Convert.ToDecimal(item.TotalSales)));
					}
				}
			}
			catch (Exception ex)
			{
				CustomControls.ErrorDialog.ShowDialog(ex);
			}

		}

		/// <summary>
		/// The save customer details.
		/// </summary>
		public async void SaveCustomerDetails()
		{
			bool cCheck = false;
			try
			{
				if (IsEdit)
					cCheck = await SaveEditCommonDetails();
				else
					cCheck = await SaveAddCommonDetails();
			}
			catch (Exception ex)
			{
				Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
				// A failed save returns here, so the form stays open for correction.
				return;
			}

			if (cCheck)
			{
				// The form closes only when the save reports success.
				CloseAddEditCustomerForm();
				if (!IsFromCustPicker)
				{
					// From the POS screen the full list is not reloaded, but the search filter is
					// still reapplied.
					if (!_isFromPOS)
						LoadInitialData();
					CustomerSearchFilter();
				}
			}
		}

		/// <summary>
		/// The close Add Edit Customer Form
		/// </summary>
		public void CloseAddEditCustomerForm()
		{
			// Raised only when a subscriber is attached; without one nothing closes.
			if (EventCloseCustomerAddEditForm != null)
				EventCloseCustomerAddEditForm();
		}
	}
}
