/*
 * Window for the automatic exchange rate update, bound to an ExchangeRatesViewModel supplied by
 * the caller. The constructor subscribes to the view model's auto-update close event, which closes
 * the window when raised, and OnClosing removes that subscription so the view model drops its
 * reference.
 */
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CurrencyExchangeAutoUpdate.xaml
    /// </summary>
    public partial class CurrencyExchangeAutoUpdate : ViewBase
    {
        private Palladium.ViewModels.ControlPanel.ExchangeRatesViewModel _exchangeRatesViewModel;

        public CurrencyExchangeAutoUpdate(Palladium.ViewModels.ControlPanel.ExchangeRatesViewModel exchangeRatesViewModel)
        {
            InitializeComponent();

            // The window keeps its own field for the view model, because OnClosing needs it to
            // unsubscribe.
            _exchangeRatesViewModel = exchangeRatesViewModel;
            this._exchangeRatesViewModel.eventCloseAutoUpdateForm +=
                new Palladium.ViewModels.ControlPanel.ExchangeRatesViewModel.dlgtCloseAutoUpdateForm(this.ExchangeRatesViewModel_eventCloseAutoUpdateForm);

            this.DataContext = exchangeRatesViewModel;


        }
        #region EVENTOS

        private void ExchangeRatesViewModel_eventCloseAutoUpdateForm()
        {
            Close();
        }

        /// <summary>
        /// An equal delegate is built here so that -= matches the handler added in the constructor.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._exchangeRatesViewModel.eventCloseAutoUpdateForm -=
                new Palladium.ViewModels.ControlPanel.ExchangeRatesViewModel.dlgtCloseAutoUpdateForm(this.ExchangeRatesViewModel_eventCloseAutoUpdateForm);

            base.OnClosing(e);
        }
        #endregion
    }
}
