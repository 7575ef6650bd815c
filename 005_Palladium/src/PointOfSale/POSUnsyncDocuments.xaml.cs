/*
 * Shows the unsynced-documents view bound to its view model and drives a separate progress window
 * from two view-model events. One event opens that window; the other updates its status text, or
 * closes it when the text is null or empty.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.ViewModels.PointOfSale;
using System;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSUnsyncDocuments.xaml
    /// </summary>
    public partial class POSUnsyncDocuments
    {
        POSUnsyncDocumentsViewModel _posUnsyncDocumentsViewModel;
        public ProgressDialog _progressDialog;
        public POSUnsyncDocuments(POSUnsyncDocumentsViewModel posUnsyncDocumentsViewModel)
        {
            InitializeComponent();

            _posUnsyncDocumentsViewModel = posUnsyncDocumentsViewModel;
            DataContext = _posUnsyncDocumentsViewModel;
            // The open event must be raised before any status update, because _progressDialog
            // stays null until the open handler creates it.
            _posUnsyncDocumentsViewModel.EventOpenProgressDialog += _posUnsyncDocumentsViewModel_EventOpenProgressDialog;
            _posUnsyncDocumentsViewModel.EventUpdateProgressStatus += _posUnsyncDocumentsViewModel_EventUpdateProgressStatus;
        }

        private void _posUnsyncDocumentsViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                // The close is marshalled through this window's Dispatcher so that it runs on the
                // thread owning this window, whichever thread raised the event.
                this.Dispatcher.Invoke(new System.Action(() =>
                {
                    _progressDialog.Close();
                }));
            }
        }

        private void _posUnsyncDocumentsViewModel_EventOpenProgressDialog()
        {
            // A new dialog is created on each open event and shown without blocking, so the view
            // model's work continues while it is visible.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Show();
        }
    }
}
