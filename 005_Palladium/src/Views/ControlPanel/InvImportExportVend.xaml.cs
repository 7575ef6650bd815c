/*
 * Hosts the inventory vendor import-export screen, whose view model drives both a field-mapping
 * window and a modeless progress dialog through events. The mapping window gets this same view
 * model instance, so mappings edited there live on the object this screen is bound to. Progress
 * follows an open-then-update order, and a null or empty update message closes the dialog.
 */
namespace Palladium.Views.ControlPanel
{
    using System.Windows;
    using System.Windows.Controls;
    using DevExpress.Xpf.Bars;
    using DevExpress.Xpf.Grid;
    using Palladium.Common.Helpers;
    using Palladium.CustomControls;
    using Palladium.ViewModels.ControlPanel;

    public partial class InvImportExportVend : Views.ViewBase
    {        
        private ProgressDialog _progressDialog;
        InvVendorImportExportViewModel invVendorImportExportViewModel;

        public InvImportExportVend()
        {
            this.InitializeComponent();
            // The view model takes two strings, and this screen passes empty ones.
            invVendorImportExportViewModel = new InvVendorImportExportViewModel("", "");
            this.DataContext = invVendorImportExportViewModel;

            invVendorImportExportViewModel.eventOpenFieldMapping += new InvVendorImportExportViewModel.dlgtOpenFieldMapping(this.OpenFieldMapping);
            invVendorImportExportViewModel.EventUpdateProgressStatus += new InvVendorImportExportViewModel.DlgtOpenProgressStatusUpdate(invVendorImportExportViewModel_EventUpdateProgressStatus);
            invVendorImportExportViewModel.EvenOpenProgressStatus += new InvVendorImportExportViewModel.DlgtOpenProgressStatus(invVendorImportExportViewModel_EvenOpenProgressStatus);
        }

        public void OpenFieldMapping()
        {
            // The mapping window shares this view model, so there is no copying back of results
            // when it closes.
            InvVendorFieldMapping invVendorFieldMapping = new InvVendorFieldMapping(invVendorImportExportViewModel);
            invVendorFieldMapping.Owner = this;
            // ShowDialog blocks here until the mapping window closes itself on the view model's
            // close-field-mapping event.
            invVendorFieldMapping.ShowDialog();
        }
       
        #region events
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion

        private void invVendorImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            // Owned by this window, so it stays above it and closes with it.
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        private void invVendorImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // Non-empty text updates the status; null or empty closes the dialog opened by the
            // last open event.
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
