/*
 * Hosts the contract bill and invoice import-export screen: it creates its view model, makes it
 * the DataContext, and turns the view model's two progress events into a modeless progress dialog.
 * The open event has to be raised before any update, because updates act on the dialog that the
 * open handler created. A non-empty message changes the dialog's status text, while a null or
 * empty message closes it, so the view model ends a run by sending an empty string.
 */
namespace Palladium.Views.ControlPanel
{
    using System.Windows;
    using System.Windows.Controls;
    using Palladium.Common.Helpers;
    using Palladium.ViewModels.ViewModels.ControlPanel;
    using DevExpress.Xpf.Bars;
    using Palladium.CustomControls;

    /// <summary>
    /// Interaction logic for ImportExportContractBillInvoice.xaml
    /// </summary>
    public partial class ImportExportContractBillInvoice : Views.ViewBase
    {
        /// <summary>
        /// Assigned by the open-progress handler, which replaces it with a new dialog each time it
        /// runs.
        /// </summary>
        private ProgressDialog _progressDialog;
        ContractBillImportExportViewModel _contractBillImportExportViewModel;

        public ImportExportContractBillInvoice()
        {
            this.InitializeComponent();

            _contractBillImportExportViewModel = new ContractBillImportExportViewModel();
            this.DataContext = _contractBillImportExportViewModel;

            _contractBillImportExportViewModel.EventUpdateProgressStatus += new ContractBillImportExportViewModel.DlgtOpenProgressStatusUpdate(ContractBillImportExportViewModel_EventUpdateProgressStatus);
            _contractBillImportExportViewModel.EvenOpenProgressStatus += new ContractBillImportExportViewModel.DlgtOpenProgressStatus(ContractBillImportExportViewModel_EvenOpenProgressStatus);
        }

        private void ContractBillImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            // An owned window stays above its owner, is minimized with it and closes when it
            // closes.
            _progressDialog.Owner = this;
            // Show rather than ShowDialog, so the view model's work carries on while the dialog is
            // up.
            _progressDialog.Show();
        }

        private void ContractBillImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // Null or empty is the close signal. For example, "Importing..." updates the text, and
            // "" closes the dialog.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }

        #region events
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion
    }
}
