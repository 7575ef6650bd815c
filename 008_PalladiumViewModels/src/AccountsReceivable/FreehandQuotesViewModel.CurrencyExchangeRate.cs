/*
 * Sets up the quote's currency display and exchange rate when the chosen currency changes. If
 * multicurrency is off or the home currency is chosen, the exchange fields are hidden. Otherwise
 * the total label shows the currency code and, for an unposted quote, the rate for the document
 * date is loaded.
 */
using System;
using System.Linq;

using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using Palladium.CustomControls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        public async void CurrencyChanged()
        {
            if (!SystemVariables.PL_MulticurrencyEnabled)
            {
                TotalLabel = "Total:";
                IsExchangeVisible = false;

                return;
            }

            // On an unposted quote, a real change of currency first asks to clear the form;
            // ClearForm returning false means the user declined.
            if (SelectedCurrencyCode != SelectedCurrencyCombo && SelectedCurrencyCode != null && IsPosted == false)
            {
                if (await ClearForm(false) == false)
                {
                    // If the clear is declined, restore the combo to the previous currency's entry
                    // so the form and its lines stay in that currency. The field is set directly,
                    // so this method does not run again and ask a second time.
                    _selectedCurrencyCombo = AllCurrency.ElementAt(AllCurrencyCode.IndexOf(SelectedCurrencyCode));
                    RaisePropertyChanged(() => SelectedCurrencyCombo); return;
                }
            }

            // The two lists run in parallel by index, so the selected display entry at index 2
            // maps to the code at index 2.
            SelectedCurrencyCode = SelectedCurrencyCombo;

            if (AllCurrency != null)
            {
                int idx = AllCurrency.IndexOf(SelectedCurrencyCombo);
                SelectedCurrencyCode = AllCurrencyCode.ElementAt(idx);
            }

            if (string.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                TotalLabel = "Total:"; IsExchangeVisible = false; return;
            }

            TotalLabel = "Total (" + SelectedCurrencyCode + "):";
            IsExchangeVisible = true;

            // The label still changes for a posted quote, but its exchange rate is not fetched
            // again.
            if (IsPosted == true) return;

            LoadExchangeRate();
        }

        private async void LoadExchangeRate()
        {
            if (string.IsNullOrEmpty(SelectedCurrencyCode)) return;

            if (string.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                ExchangeValue = 1; return;
            }

            try
            {
                // The rate comes back as a string; a null or empty result leaves ExchangeValue as
                // it was, and a non-numeric one throws inside this try and is shown as an error.
                _documentRate = await _commonAccessDB.GetExchangeRate(SelectedCurrencyCode, DocumentDate);

                if (!string.IsNullOrEmpty(_documentRate)) ExchangeValue = Convert.ToDecimal(_documentRate);

            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
        }

        public void RecordEnabled()
        {
            // The project and CRM inputs are enabled only while the record is not.
            IsProjectEnabled = !IsRecordEnabled;
            IsCRMEnabled = !IsRecordEnabled;
            SetAttachedFiles(DocNumber);
        }
    }
}
