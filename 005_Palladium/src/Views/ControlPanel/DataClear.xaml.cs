/*
 * Hosts the data clear window over a ClearDataViewModel built from the caller's SqlConnection and
 * shows a separate progress window while it works. The view model drives this through three
 * events: one opens a new topmost ProgressDialog, one pushes status text to it or, given null or
 * empty text, closes it, and one closes this window. The handlers are attached before
 * InitializeComponent and all three are detached in OnClosing.
 */
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Windows;
using System.Windows.Media.Animation;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for DataClear.xaml
    /// </summary>
    public partial class DataClear : ViewBase
    {
        /// <summary>
        /// Replaced on each open event; the update handler uses whichever instance was opened last.
        /// </summary>
        private ProgressDialog _progressDialog;
        private ClearDataViewModel clearDataViewModel;
        public DataClear(SqlConnection conn)
        {            
            clearDataViewModel = new ClearDataViewModel(conn);
            DataContext = clearDataViewModel;
            clearDataViewModel.eventCloseAddForm += ClearDataViewModel_eventCloseAddForm;
            clearDataViewModel.EventUpdateProgressStatus += ClearDataViewModel_EventUpdateProgressStatus;
            clearDataViewModel.EvenOpenProgressStatus += ClearDataViewModel_EvenOpenProgressStatus;
            InitializeComponent();
        }

        private void ClearDataViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            clearDataViewModel.eventCloseAddForm -= ClearDataViewModel_eventCloseAddForm; 
            clearDataViewModel.EventUpdateProgressStatus -= ClearDataViewModel_EventUpdateProgressStatus;
            clearDataViewModel.EvenOpenProgressStatus -= ClearDataViewModel_EvenOpenProgressStatus;

            base.OnClosing(e);
        }

        private void ClearDataViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Show();
        }

        private void ClearDataViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);

            } else
            {
                // Closing goes through the window's Dispatcher, so this branch works when the view
                // model raises the event from another thread.
                this.Dispatcher.Invoke(() =>
                {
                    _progressDialog.Close();
                });
            }
        }
    }
}
