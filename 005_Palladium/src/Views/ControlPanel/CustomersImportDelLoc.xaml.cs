/*
 * Hosts the screen for importing customer delivery locations, with
 * CustomersDelLocsImportExportViewModel as DataContext. The view model drives a progress dialog
 * through two events: one creates and shows the dialog, the other passes status texts, and an
 * empty or null text closes it. Status updates use the dialog stored by the open event, so that
 * event has to fire first.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using System.Windows;
using System.Windows.Controls;

using System.Windows.Forms;
using DevExpress.Xpf.Bars;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CustomersImportDelLoc.xaml
    /// </summary>
    public partial class CustomersImportDelLoc : ViewBase
    {

        /// <summary>
        /// Filled in by the open handler; every later status update acts on this reference.
        /// </summary>
        private ProgressDialog _progressDialog;
        private CustomersDelLocsImportExportViewModel _customersImportExportViewModel;
        public CustomersImportDelLoc()
        {
            InitializeComponent();
            _customersImportExportViewModel = new CustomersDelLocsImportExportViewModel();
            DataContext = _customersImportExportViewModel;
            _customersImportExportViewModel.EventUpdateProgressStatus += new CustomersDelLocsImportExportViewModel.DlgtOpenProgressStatusUpdate(CustomerImportExportViewModel_EventUpdateProgressStatus);
            _customersImportExportViewModel.EvenOpenProgressStatus += new CustomersDelLocsImportExportViewModel.DlgtOpenProgressStatus(CustomerImportExportViewModel_EvenOpenProgressStatus);
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        void CustomerImportExportViewModel_EvenOpenProgressStatus()
        {
            // A new dialog is created for each open event, and the older reference is replaced.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }
        /// <summary>
        /// Non-empty text updates the status shown; empty or null text closes the dialog and ends
        /// the progress sequence.
        /// </summary>
        void CustomerImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }
    }
}
