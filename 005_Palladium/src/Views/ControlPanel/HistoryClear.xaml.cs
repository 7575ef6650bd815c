/*
 * Hosts the history clear window: it creates a HistoryClearViewModel, sets it as DataContext
 * before InitializeComponent, closes when the view model raises eventCloseForm and detaches that
 * handler in OnClosing.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for HistoryClear.xaml
    /// </summary>
    public partial class HistoryClear : ViewBase
    {
        /// <summary>
        /// Public, so code holding the window can reach the view model.
        /// </summary>
        public HistoryClearViewModel historyClearViewModel;
        public HistoryClear()
        {
            historyClearViewModel = new HistoryClearViewModel();
            DataContext = historyClearViewModel;
            historyClearViewModel.eventCloseForm += historyClearViewModel_eventCloseForm;
            InitializeComponent();
        }

        private void historyClearViewModel_eventCloseForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            historyClearViewModel.eventCloseForm -= historyClearViewModel_eventCloseForm;            
            base.OnClosing(e);
        }
    }
}
