/*
 * Hosts the manufacturing BOM import-export screen, binding a new view model as DataContext and
 * turning its progress events into a modeless dialog. The open event must come first, since it
 * creates the dialog that later updates act on. An update with text sets the status, and a null or
 * empty update closes the dialog and ends the progress display.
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
    /// Interaction logic for ManufactureBOMImportExport.xaml
    /// </summary>
    public partial class ManufactureBOMImportExport : Views.ViewBase
    {
        /// <summary>
        /// Set by each open event, which replaces any earlier dialog reference.
        /// </summary>
        private ProgressDialog _progressDialog;
        ManufactureBOMImportViewModel _manufactureBOMImportViewModel;
        public ManufactureBOMImportExport()
        {
            this.InitializeComponent();
            _manufactureBOMImportViewModel = new ManufactureBOMImportViewModel();
            this.DataContext = _manufactureBOMImportViewModel;

            _manufactureBOMImportViewModel.EventUpdateProgressStatus += new ManufactureBOMImportViewModel.DlgtOpenProgressStatusUpdate(InvImportExportViewModel_EventUpdateProgressStatus);
            _manufactureBOMImportViewModel.EvenOpenProgressStatus += new ManufactureBOMImportViewModel.DlgtOpenProgressStatus(InvImportExportViewModel_EvenOpenProgressStatus);
        }

        private void InvImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            // Show keeps this call non-blocking, so the view model's work goes on while the dialog
            // is visible.
            _progressDialog.Show();
        }

        private void InvImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // For example, a message such as "Row 5" updates the status text, while "" or null
            // closes the dialog.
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
            // Home navigation is handed to the shared helper, which receives this window.
            CommonFunctions.SetToHome(this);
        }
        #endregion
    }
}
