/*
 * Event handlers for the customer form, run when a field or command changes. Term and tender-type
 * choices can force the tender back to the "cash" entry. The currency choice controls whether
 * foreign history is shown. Expiry dates are kept no earlier than the later of today and the
 * session date. Each weekday checkbox enables its from/to pair. Picker commands raise events so
 * the view can open other forms. Every handler catches its own exceptions and reports them through
 * ErrorDialog, and several end by calling ValidationProcess.
 */
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
	{
		#region BODCheck
		/// <summary>
		/// When the selected term is one of CODTermNames, the tender type is replaced by the first
		/// TenderTypes entry named "cash". If there is no such entry, FirstOrDefault yields null
		/// and the selection is cleared. Validation runs whether or not the tender changed.
		/// </summary>
		private async void EnterOpeningBalanceAsync()
		{
			try
			{
				// The null and count checks come first, so Contains never runs on a null
				// collection or a null term.
				if (CODTermNames != null && CODTermNames.Count > 0 && SelectedTermsCombo != null && SelectedTermsCombo.Term != null && CODTermNames.Contains(SelectedTermsCombo.Term) && TenderTypes != null)
				{
					// ToLower makes the match ignore case, so "Cash" and "CASH" both match. An
					// entry with a null Name would throw here and be shown by the catch below.
					this.SelectedTenderTypesCombo = (from x in TenderTypes where x.Name.ToLower().Equals("cash") select x).FirstOrDefault();
				}
				ValidationProcess();
			}
			catch (Exception ex)
			{
				// The handler is async void, so an exception left uncaught here would reach the
				// synchronization context instead of a caller.
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region CheckCurrencyCode
		private async void CheckCurrencyCodeAsync()
		{
			try
			{
				if (SelectedCurrencyCombo != null)
				{
					// SelectedCurrencyCodeCombo is kept as the same object as
					// SelectedCurrencyCombo before visibility is decided.
					SelectedCurrencyCodeCombo = SelectedCurrencyCombo;

					if (SystemVariables.PL_MulticurrencyEnabled)
					{
						// A non-zero CompareTo means the currency differs from the home currency,
						// so foreign history is shown. With the home currency and history on, it
						// is hidden. With the home currency and history off, the flag is left
						// unchanged.
						if (SelectedCurrencyCodeCombo.CurrencyCode.CompareTo(SystemVariables.PL_HomeCurrencyCode) != 0)
						{
							IsForeignHistoryVisible = true;
						}
						else if (SystemVariables.PL_HistoryOn)
						{
							IsForeignHistoryVisible = false;
						}
					}
					else if (SystemVariables.PL_HistoryOn)
					{
						IsForeignHistoryVisible = false;
					}
					// Validation runs only when a currency is selected.
					ValidationProcess();
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region TenderTypeChanged
		private async void TenderTypeChangedAsync()
		{
			try
			{
				// A tender type from AccountTendorTypes cannot be combined with a term in
				// CODTermNames. The user is told, and the tender falls back to cash.
				if (AccountTendorTypes != null && AccountTendorTypes.Count > 0 && SelectedTenderTypesCombo != null && SelectedTenderTypesCombo.Name != null && AccountTendorTypes.Contains(SelectedTenderTypesCombo.Name) && SelectedTermsCombo != null && SelectedTermsCombo.Term != null && CODTermNames != null && CODTermNames.Contains(SelectedTermsCombo.Term))
				{
					System.Windows.MessageBox.Show(SystemVariables.AccountTenderTypes, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
					// If TenderTypes is null, the rejected tender stays selected after the
					// message.
					if (TenderTypes != null)
					{
						SelectedTenderTypesCombo = (from x in TenderTypes where x.Name.ToLower().Equals("cash") select x).FirstOrDefault();
					}
				}
				ValidationProcess();
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region ExpiryDate
		private async void CheckExpiryDateAsync()
		{
			try
			{
				// The check is skipped while LoadingForm is true or when not editing.
				if (!LoadingForm && IsEdit)
				{
					DateTime dat;
					// The floor is the later of today and the session date. If the session date is
					// two days ahead of today, the floor is the session date.
					if (DateTime.Today < mSysVariables.dteSessionDate)
					{
						dat = mSysVariables.dteSessionDate;
					}
					else
					{
						dat = DateTime.Today;
					}
					// An expiry before the floor triggers a warning and is reset to the floor. An
					// expiry equal to the floor is accepted.
					if (LimitOverrideExpiryDate < dat)
					{
						System.Windows.MessageBox.Show(SystemVariables.CreditLimitExpiryDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
						LimitOverrideExpiryDate = dat;
					}
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region ClearControls
		private async void ClearControlsAsync()
		{
			try
			{
				// Without credit control, the override is zeroed and its expiry reset to the same
				// floor that CheckExpiryDateAsync uses.
				if (!IsUseCredControl)
				{
					NudCreditLimitOverride = 0;
					if (DateTime.Today < mSysVariables.dteSessionDate)
					{
						LimitOverrideExpiryDate = mSysVariables.dteSessionDate;
					}
					else
					{
						LimitOverrideExpiryDate = DateTime.Today;
					}
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region TradingFromEnabled
		private async void TradingFromEnabledAsync()
		{
			try
			{
				// The Sunday checkbox enables both the from and to trading fields together. The
				// other weekday handlers below follow the same pattern.
				IsTradingFromSunEnabled = chkTradSun;
				IsTradingToSunEnabled = chkTradSun;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromMonEnabledAsync()
		{
			try
			{
				IsTradingFromMonEnabled = chkTradMon;
				IsTradingToMonEnabled = chkTradMon;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromTueEnabledAsync()
		{
			try
			{
				IsTradingFromTueEnabled = chkTradTue;
				IsTradingToTueEnabled = chkTradTue;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromWedEnabledAsync()
		{
			try
			{
				IsTradingFromWedEnabled = chkTradWed;
				IsTradingToWedEnabled = chkTradWed;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromThuEnabledAsync()
		{
			try
			{
				IsTradingFromThuEnabled = chkTradThu;
				IsTradingToThuEnabled = chkTradThu;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromFriEnabledAsync()
		{
			try
			{
				IsTradingFromFriEnabled = chkTradFri;
				IsTradingToFriEnabled = chkTradFri;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void TradingFromSatEnabledAsync()
		{
			try
			{
				IsTradingFromSatEnabled = chkTradSat;
				IsTradingToSatEnabled = chkTradSat;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region DelTFromEnabled
		private async void DelFromSunEnabledAsync()
		{
			try
			{
				// Delivery days follow the same pairing, with each chkDel value driving both its
				// from and to fields.
				IsDelFromSunEnabled = chkDelSun;
				IsDelToSunEnabled = chkDelSun;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromMonEnabledAsync()
		{
			try
			{
				IsDelFromMonEnabled = chkDelMon;
				IsDelToMonEnabled = chkDelMon;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromTueEnabledAsync()
		{
			try
			{
				IsDelFromTueEnabled = chkDelTue;
				IsDelToTueEnabled = chkDelTue;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromWedEnabledAsync()
		{
			try
			{
				IsDelFromWedEnabled = chkDelWed;
				IsDelToWedEnabled = chkDelWed;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromThuEnabledAsync()
		{
			try
			{
				IsDelFromThuEnabled = chkDelThu;
				IsDelToThuEnabled = chkDelThu;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromFriEnabledAsync()
		{
			try
			{
				IsDelFromFriEnabled = chkDelFri;
				IsDelToFriEnabled = chkDelFri;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		private async void DelFromSatEnabledAsync()
		{
			try
			{
				IsDelFromSatEnabled = chkDelSat;
				IsDelToSatEnabled = chkDelSat;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region GetCategoryCustomer
		private async void GetCategoryCustomerAsync()
		{
			try
			{
				// The event is raised only when the view has subscribed, avoiding a
				// NullReferenceException when there is no handler.
				if (EventOpenCategoryForm != null)
				{
					EventOpenCategoryForm();
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region GetBusinessUnitCenters
		private async void GetBusinessUnitCentersAsync()
		{
			try
			{
				// A new picker view model is assigned before the event is raised, so the opened
				// form gets a fresh instance each time.
				CenterPickerViewModelObj = new CenterPickerViewModel(false, true, "");
				if (EventOpenProfitCenterForm != null)
				{
					EventOpenProfitCenterForm();
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
		#region TempLimitMess
		private async void TempCreditMessageAsync()
		{
			try
			{
				// Because of short-circuit evaluation, the question box appears only when the
				// override is above zero and below NudCreditLimit.
				if (NudCreditLimitOverride > 0 && NudCreditLimitOverride < NudCreditLimit && System.Windows.MessageBox.Show(SystemVariables.TemporaryLimit, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
				{
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		#endregion
	}
}
