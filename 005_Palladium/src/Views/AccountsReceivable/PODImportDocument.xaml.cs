/*
 * Hosts the POD document import screen, driving the windows its view model asks for. An open event
 * creates a topmost, non-modal progress dialog. Status events then either update its text or, when
 * the text is empty, close it, so the open event must come before any status update. The POD
 * viewer opens modally and reports back to the view model whether it was accepted, and the import
 * report opens non-modally.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common.Constants;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.Views.Reports;
using System.ComponentModel;
using System.Windows;
namespace Palladium.Views.AccountsReceivable
{
    public partial class PODImportDocument : ViewBase
    {
        /// <summary>
        /// Stays null until the open-progress event fires, and is replaced each time that event
        /// fires again.
        /// </summary>
        private ProgressDialog _progressDialog;
        private PODImportDocumentViewModel _pODImportDocumentViewModel;
        public PODImportDocument(PODImportDocumentViewModel pODImportDocumentViewModel)
        {
            InitializeComponent();
            _pODImportDocumentViewModel = pODImportDocumentViewModel;
            this.DataContext = _pODImportDocumentViewModel;
            // Each of the four handlers subscribed here is removed again in OnClosing.
            _pODImportDocumentViewModel.EventUpdateProgressStatus += PODImportDocumentViewModel_EventUpdateProgressStatus;
            _pODImportDocumentViewModel.EvenOpenProgressStatus += PODImportDocumentViewModel_EvenOpenProgressStatus;
            _pODImportDocumentViewModel.EventOpenPODViewerForm += PODImportDocumentViewModel_EventOpenPODViewerForm;
            _pODImportDocumentViewModel.EventOpenImportPODReportForm += PODImportDocumentViewModel_EventOpenImportPODReportForm;
        }

        private void PODImportDocumentViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            // Topmost keeps the dialog above this window, and Show does not block, so the view
            // model can carry on and post status updates.
            _progressDialog.Topmost = true;
            _progressDialog.Show();
        }

        private void PODImportDocumentViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // An empty or null status is the signal to close. For example, "Importing 3 of 10"
            // updates the text, and "" closes the dialog.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                // Requires that the open-progress event has already run; otherwise _progressDialog
                // is null here.
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }

        private bool PODImportDocumentViewModel_EventOpenPODViewerForm(PODViewerViewModel pODViewerViewModel)
        {
            var pODViewer = new PODViewer(pODViewerViewModel);
            var result = pODViewer.ShowDialog();
            // Turns the bool? from ShowDialog into a plain bool, so both null and false come back
            // to the view model as false.
            if (result == true)
            {
                return true;
            }
            return false;

        }

        private void PODImportDocumentViewModel_EventOpenImportPODReportForm(ImportPODReportViewModel importPODReportViewModel)
        {
            var importPODReport = new ImportPODReport(importPODReportViewModel);
            // Opened without blocking, so the report can stay open beside this window.
            importPODReport.Show();
        }
        protected override void OnClosing(CancelEventArgs e)
        {

            _pODImportDocumentViewModel.EventUpdateProgressStatus -= PODImportDocumentViewModel_EventUpdateProgressStatus;
            _pODImportDocumentViewModel.EvenOpenProgressStatus -= PODImportDocumentViewModel_EvenOpenProgressStatus;
            _pODImportDocumentViewModel.EventOpenPODViewerForm -= PODImportDocumentViewModel_EventOpenPODViewerForm;
            _pODImportDocumentViewModel.EventOpenImportPODReportForm -= PODImportDocumentViewModel_EventOpenImportPODReportForm;
            base.OnClosing(e);
        }

        private void btnHome_Click(object sender, RoutedEventArgs e)
        {
            // Navigation to the home screen is delegated to CommonFunctions.SetToHome, passing
            // this window.
            CommonFunctions.SetToHome(this);
        }
    }
}
