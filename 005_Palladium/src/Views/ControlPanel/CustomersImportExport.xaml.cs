/*
 * Hosts the customer import and export screen, using CustomersImportExportViewModel as
 * DataContext. Its two events control a progress dialog: the open event creates and shows it, and
 * the update event shows each non-empty status text or closes the dialog on empty or null text.
 * Since updates use the stored dialog, the open event has to run before them.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Bars;
using System.Windows.Forms;


namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CustomersImportExport.xaml
    /// </summary>
    public partial class CustomersImportExport : ViewBase
    {
        /// <summary>
        /// Holds the dialog made by the latest open event, and stays null until that event fires.
        /// </summary>
        private ProgressDialog _progressDialog;
        private CustomersImportExportViewModel _customersImportExportViewModel;
        public CustomersImportExport()
        {
            InitializeComponent();
            _customersImportExportViewModel = new CustomersImportExportViewModel();
            DataContext = _customersImportExportViewModel;
            _customersImportExportViewModel.EventUpdateProgressStatus += new CustomersImportExportViewModel.DlgtOpenProgressStatusUpdate(CustomerImportExportViewModel_EventUpdateProgressStatus);
            _customersImportExportViewModel.EvenOpenProgressStatus += new CustomersImportExportViewModel.DlgtOpenProgressStatus(CustomerImportExportViewModel_EvenOpenProgressStatus);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        void CustomerImportExportViewModel_EvenOpenProgressStatus()
        {
            // Every open event builds a fresh dialog and replaces the previous reference.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }
        /// <summary>
        /// Non-empty text becomes the dialog's status; an empty or null text closes it.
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
