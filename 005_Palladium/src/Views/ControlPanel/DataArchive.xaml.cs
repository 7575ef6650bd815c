/*
 * Hosts the data archive window: it creates a DataArchiveViewModel, binds it as DataContext,
 * closes when the view model raises eventCloseForm and removes that handler in OnClosing.
 */
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for DataArchive.xaml
    /// </summary>
    public partial class DataArchive : ViewBase
    {
        public DataArchiveViewModel _dataArchiveViewModel;

        public DataArchive()
        {
            InitializeComponent();
            _dataArchiveViewModel = new DataArchiveViewModel();
            _dataArchiveViewModel.eventCloseForm += DataArchiveViewModel_eventCloseForm;

            DataContext = _dataArchiveViewModel;
        }

        private void DataArchiveViewModel_eventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Runs on every close path, including the one the view model triggers, so the view
            // model keeps no handler pointing at this window.
            _dataArchiveViewModel.eventCloseForm -= DataArchiveViewModel_eventCloseForm;

            base.OnClosing(e);
        }
    }
}
