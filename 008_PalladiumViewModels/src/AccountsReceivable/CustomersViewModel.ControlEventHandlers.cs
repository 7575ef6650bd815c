/*
 * Event handlers that views of customer records call for trade-discount toggling, phone and fax
 * formatting, website launching, opening the map and province forms, and totalling sales history.
 * Two dependency property callbacks route value changes into private handlers. The other handlers
 * are called directly by the view. Every handler catches its own exceptions and shows them through
 * ErrorDialog rather than letting them reach the caller.
 */
using DevExpress.Mvvm;
using DevExpress.Xpf.Editors;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using mSysFunctions = NorreLio.Palladium.Common.Settings.mSysFunctions;

namespace Palladium.ViewModels.AccountsReceivable
{
	public partial class CustomersViewModel : BaseViewModel
	{
		#region IsFixedChecked
		/// <summary>
		/// IsFixedChecked DependencyProperty
		/// </summary>
		public static readonly DependencyProperty IsFixedCheckedProperty = DependencyProperty.Register(
			"IsFixedChecked", typeof(bool), typeof(CustomersViewModel),
			new PropertyMetadata(false, (d, e) =>
			{
				// The callback is static, so the changed object is cast back to the view model to
				// reach its instance handler.
				var vm = (CustomersViewModel)(object)d;
				vm.IsFixedChecked_Changed();
			}));

		/// <summary>
		/// Handles changes to the IsFixedChecked property.
		/// </summary>
		private async void IsFixedChecked_Changed()
		{
			try
			{
				if (IsFixedChecked)
				{
					// When fixed is checked, the first matrix whose MatrixType is "DEFAULT" is
					// selected, or null if none matches. An empty or missing list gives a blank
					// entity instead.
					if (AllTradeDiscountMatrix != null && AllTradeDiscountMatrix.Count > 0)
						SelectedTradeDiscountMatrixCombo = AllTradeDiscountMatrix.Where(x => x.MatrixType == "DEFAULT").FirstOrDefault();
					else
						SelectedTradeDiscountMatrixCombo = new TradeDiscountMatrixEntity();
				}
				else
				{
					// Unchecking fixed zeroes the trade discount percentage rather than clearing
					// the selected matrix.
					TradeDiscPerc = 0;

				}
				
				// Validation runs after either branch, so it sees the updated matrix or
				// percentage.
				ValidationProcess();
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion

		#region EventOpenGoogleMapForm

		public async void EventOpenGoogleMapForm_Click()
		{
			try
			{
				// With no subscriber the click does nothing.
				if (EventOpenGoogleMapForm != null)
				{
					EventOpenGoogleMapForm();
				}
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion

		#region FormatPhoneField

		public async void FormatPhoneField_GotFocus()
		{
			try
			{
				if (!String.IsNullOrEmpty(PhoneText))
				{
					string fStrippedText = PhoneText;

					fStrippedText = mSysFunctions.StripCharsFromNumber(fStrippedText);

					// Only a 10-digit result is reformatted; any other length leaves the text as
					// typed.
					if (fStrippedText.Length == 10)
					{
						// For example, the stripped text "4165551234" becomes "(416) 555-1234".
						PhoneText = "(" + fStrippedText.Substring(0, 3) + ") " + fStrippedText.Substring(3, 3) + "-" + fStrippedText.Substring(6, 4);
					}
				}
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion

		#region FormatFaxField

		public async void FormatFaxField_GotFocus()
		{
			try
			{
				if (!String.IsNullOrEmpty(FaxText))
				{
					var fStrippedText = FaxText;

					fStrippedText = mSysFunctions.StripCharsFromNumber(fStrippedText);

					if (fStrippedText.Length == 10)
					{
						// Same 10-digit layout as the phone field.
						FaxText = "(" + fStrippedText.Substring(0, 3) + ") " + fStrippedText.Substring(3, 3) + "-" + fStrippedText.Substring(6, 4);
					}
				}
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion 

		#region OpenWebSite

		public async void OpenWebSite_Click()
		{
			try
			{
				if (!string.IsNullOrEmpty(WebSiteText))
				{
					// Only addresses with an http or https prefix, compared case-insensitively,
					// are launched. An empty address is ignored.
					if(!WebSiteText.StartsWith("http://", StringComparison.OrdinalIgnoreCase) && !WebSiteText.StartsWith("https://", StringComparison.OrdinalIgnoreCase))
					{
						// The exception is caught just below and shown as an error dialog, so the
						// user sees the website address message.
						throw new Common.Helpers.InvalidUserOperationException(Common.Shared.ExceptionMessage.WebsiteAddressError);
					}
					else
					{
						// Starting a process with the URL hands it to the system's default handler
						// for that address.
						System.Diagnostics.Process.Start(WebSiteText);
					}
				}
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion

		#region EventOpenProvinceForm

		public async void EventOpenProvinceForm_Click()
		{
			try
			{
				if (EventOpenProvinceForm != null)
				{
					EventOpenProvinceForm();
				}
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		}
		#endregion

		#region GetSalesResult Base

		/// <summary>
		/// SalesHistoryEntityProperty for ListBox DependencyProperty
		/// </summary>
		public static readonly DependencyProperty SalesHistoryEntityProperty = DependencyProperty.Register(
			"SalesHistoryEntity", typeof(List<CustomerInvoice>), typeof(CustomersViewModel),
			new PropertyMetadata(null, (d, e) =>
			{
				var vm = (CustomersViewModel)(object)d;
				vm.SalesHistoryEntity_Changed();
			}));

		/// <summary>
		/// Handles changes to the SalesHistoryEntity property.
		/// </summary>
		private async void SalesHistoryEntity_Changed()
		{
			try
			{
				// Amount and AmountF are summed separately. An empty list leaves both totals at
				// zero.
				decimal fTotal = 0.0m;
				decimal fTotalF = 0.0m;
				foreach (var fSalesHistoryEntityItem in SalesHistoryEntity)
				{
					fTotal = fTotal + fSalesHistoryEntityItem.Amount;
					fTotalF = fTotalF + fSalesHistoryEntityItem.AmountF;
				}

				// The totals are reassigned on each change of the list, so they follow whichever
				// list was set last.
				TotalHistory = fTotal;
				TotalFHistory = fTotalF;
			}
			catch (Exception eX)
			{
				ErrorDialog.ShowDialog(eX, false);
			}
		} 
		#endregion
	}
}
