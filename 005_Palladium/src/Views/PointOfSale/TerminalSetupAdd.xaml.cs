/*
 * Add or edit form for a terminal, bound to the TerminalSetupViewModel that the TerminalSetup
 * window owns. It answers view model events: it closes itself, opens and updates a topmost
 * progress window, browses SQL servers in TerminalServerList, and shows a failed-status dialog
 * whose result goes back to the view model. Choosing the "Browse For More..." server entry also
 * opens the server list. All five handlers are attached in the constructor and detached on
 * closing, because the same view model stays with TerminalSetup after this form closes.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.PointOfSale;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    ///     Interaction logic for TerminalSetupAdd.xaml
    /// </summary>
    public partial class TerminalSetupAdd : ViewBase
    {
        TerminalSetupViewModel _terminalSetupViewModel;
        /// <summary>
        /// Holds the progress window that the open-progress event creates; the status-update event
        /// uses it, so the window must be opened before any status update.
        /// </summary>
        public ProgressDialog _progressDialog;
        public TerminalSetupAdd(TerminalSetupViewModel terminalSetupViewModel, bool isEditForm)
        {
            InitializeComponent();
            DataContext = terminalSetupViewModel;
            _terminalSetupViewModel = terminalSetupViewModel;
            _terminalSetupViewModel.eventCloseTerminalAddForm += _terminalSetupViewModel_eventCloseAddForm;
            _terminalSetupViewModel.EventOpenProgressDialog += _terminalSetupViewModel_EventOpenProgressDialog;
            _terminalSetupViewModel.EventUpdateProgressStatus += _terminalSetupViewModel_EventUpdateProgressStatus;
            _terminalSetupViewModel.EventBroseSQLServerListForm += TerminalSetupViewModel_EventBroseSQLServerListForm;
            _terminalSetupViewModel.EvenOpenTerminalSetupFailedStatusForm += _terminalSetupViewModel_EvenOpenTerminalSetupFailedStatusForm;
        }

        private void cmbServer_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            // The chosen server name is compared with the literal entry text. Picking that entry
            // opens the server list, which writes SelectedTreeviewItem on the shared view model.
            if(_terminalSetupViewModel.ServerName == "Browse For More...")
            {
                TerminalServerList terminalServerList = new TerminalServerList(_terminalSetupViewModel) { Owner = this };
                terminalServerList.ShowDialog();
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _terminalSetupViewModel.eventCloseTerminalAddForm -= _terminalSetupViewModel_eventCloseAddForm;
            _terminalSetupViewModel.EventOpenProgressDialog -= _terminalSetupViewModel_EventOpenProgressDialog;
            _terminalSetupViewModel.EventUpdateProgressStatus -= _terminalSetupViewModel_EventUpdateProgressStatus;
            _terminalSetupViewModel.EventBroseSQLServerListForm -= TerminalSetupViewModel_EventBroseSQLServerListForm;
            _terminalSetupViewModel.EvenOpenTerminalSetupFailedStatusForm -= _terminalSetupViewModel_EvenOpenTerminalSetupFailedStatusForm;
            base.OnClosing(e);
        }
        private void _terminalSetupViewModel_eventCloseAddForm()
        {
            Close();
        }

        private void _terminalSetupViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // A non-empty string updates the progress text. A null or empty string closes the
            // progress window instead, through the Dispatcher so that the close runs on the UI
            // thread.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                this.Dispatcher.Invoke(() =>
                {
                    _progressDialog.Close();
                });
            }
        }

        private void _terminalSetupViewModel_EventOpenProgressDialog()
        {
            _progressDialog = new ProgressDialog();
            // Topmost keeps the non-modal progress window above this form while the work runs.
            _progressDialog.Topmost = true;
            _progressDialog.Show();
        }

        private void TerminalSetupViewModel_EventBroseSQLServerListForm()
        {
            TerminalServerList frm = new TerminalServerList(_terminalSetupViewModel);
            frm.ShowDialog();
        }

        private bool _terminalSetupViewModel_EvenOpenTerminalSetupFailedStatusForm()
        {
            // The dialog is topmost, and its true or false result goes back to the view model.
            return new TerminalSetupFailedStatus(_terminalSetupViewModel) { Topmost = true }.ShowDialog().Value;
        }
    }
}
