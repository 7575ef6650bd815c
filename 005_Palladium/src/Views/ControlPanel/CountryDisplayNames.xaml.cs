/*
 * Shows the country display names window bound to its own CountryViewModel, and closes the window
 * when the view model raises its close event.
 */
using System.ComponentModel;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CountryDisplayNames.xaml
    /// </summary>
    public partial class CountryDisplayNames : ViewBase
    {
        CountryViewModel countryViewModel;

        public CountryDisplayNames()
        {
            InitializeComponent();
            countryViewModel = new CountryViewModel();
            DataContext = countryViewModel;
            countryViewModel.eventCloseAddForm += CountryViewModel_eventCloseAddForm;
        }

        private void CountryViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Unhooking the close handler here stops the view model from keeping the window alive
        /// after it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            countryViewModel.eventCloseAddForm -= CountryViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
