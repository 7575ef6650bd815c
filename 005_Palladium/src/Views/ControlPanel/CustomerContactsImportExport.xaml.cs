/*
 * Hosts the screen for importing customer contacts: it binds a new
 * CustomersContactsImportViewModel as DataContext and reacts to its events with a progress dialog.
 * The view model opens the dialog through one event and then feeds status texts through the other,
 * where an empty or null text closes it, so updates rely on an earlier open event.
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
    /// Interaction logic for CustomersImportContacts.xaml
    /// </summary>
    public partial class CustomersImportContacts : ViewBase
    {

        /// <summary>
        /// Set by the open handler and used by later updates; until then it stays null.
        /// </summary>
        private ProgressDialog _progressDialog;
        private CustomersContactsImportViewModel _customersContactsImportViewModel;
        public CustomersImportContacts()
        {
            InitializeComponent();
            _customersContactsImportViewModel = new CustomersContactsImportViewModel();
            DataContext = _customersContactsImportViewModel;
            _customersContactsImportViewModel.EventUpdateProgressStatus += new CustomersContactsImportViewModel.DlgtOpenProgressStatusUpdate(CustomerImportExportViewModel_EventUpdateProgressStatus);
            _customersContactsImportViewModel.EvenOpenProgressStatus += new CustomersContactsImportViewModel.DlgtOpenProgressStatus(CustomerImportExportViewModel_EvenOpenProgressStatus);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        void CustomerImportExportViewModel_EvenOpenProgressStatus()
        {
            // Each open event creates its own dialog and overwrites the previous reference.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }
        /// <summary>
        /// Shows non-empty text as the dialog's status; empty or null text closes the dialog
        /// instead.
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
