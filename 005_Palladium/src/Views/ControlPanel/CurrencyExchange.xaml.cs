/*
 * Shows the exchange-rates window bound to its own ExchangeRatesViewModel. It opens modal dialogs
 * on that same view model when the view model raises its events: one dialog adds or edits a rate
 * item, the other sets up automatic updates.
 */
using Palladium.ViewModels.ControlPanel;
using Palladium.Common;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CurrencyExchange.xaml
    /// </summary>
    public partial class CurrencyExchange : ViewBase
    {
        ExchangeRatesViewModel _exchangeRatesViewModel;
        
        public CurrencyExchange()
        {
            InitializeComponent();
            _exchangeRatesViewModel = new ExchangeRatesViewModel();
            _exchangeRatesViewModel.eventOpenAddForm+=ExchangeRatesViewModel_eventOpenAddForm;
            _exchangeRatesViewModel.eventOpenAutoUpdateForm+=ExchangeRatesViewModel_eventOpenAutoUpdateForm;
            DataContext = _exchangeRatesViewModel;
        }

        private void ExchangeRatesViewModel_eventOpenAddForm(bool isEdit)
        {
            // isEditMode is stored on the view model before the item dialog is built, so the
            // dialog and the view-model commands agree on the mode.
            _exchangeRatesViewModel.isEditMode = isEdit;
            var objItem = new CurrencyExchangeItem(_exchangeRatesViewModel, isEdit) { Owner = this };
            objItem.ShowDialog();
        }

        private void ExchangeRatesViewModel_eventOpenAutoUpdateForm()
        {
            var objCurrencyExchangeAutoUpdate = new CurrencyExchangeAutoUpdate(_exchangeRatesViewModel) { Owner = this };
            objCurrencyExchangeAutoUpdate.ShowDialog();
        }        
    }
}
