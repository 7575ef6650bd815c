/*
 * Hosts the inventory import-export screen, binding a new view model as DataContext and showing
 * its progress through a modeless dialog. The view model raises the open event first, which
 * creates and shows the dialog. It then raises updates that either set the status text or, with a
 * null or empty message, close the dialog.
 */
namespace Palladium.Views.ControlPanel
{
    using System.Windows;
    using System.Windows.Controls;
    using Palladium.Common.Helpers;
    using Palladium.ViewModels.ControlPanel;
    using DevExpress.Xpf.Bars;
    using Palladium.CustomControls;

    /// <summary>
    /// Interaction logic for InvImportExport.xaml
    /// </summary>
    public partial class InvImportExport : Views.ViewBase
    {
        /// <summary>
        /// Holds the dialog from the most recent open event; updates go to this instance.
        /// </summary>
        private ProgressDialog _progressDialog;
        InvImportViewModel _invImportViewModel;
        public InvImportExport()
        {
            this.InitializeComponent();
            _invImportViewModel = new InvImportViewModel();
            this.DataContext = _invImportViewModel;

            _invImportViewModel.EventUpdateProgressStatus += new InvImportViewModel.DlgtOpenProgressStatusUpdate(InvImportExportViewModel_EventUpdateProgressStatus);
            _invImportViewModel.EvenOpenProgressStatus += new InvImportViewModel.DlgtOpenProgressStatus(InvImportExportViewModel_EvenOpenProgressStatus);
        }

        private void InvImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            // Owning the dialog keeps it above this window and closes it along with the window.
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        private void InvImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // An empty or null message ends the run by closing the dialog; any other text replaces
            // the status.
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
