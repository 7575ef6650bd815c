/*
 * Hosts the asset import and export screen: it creates AssetsImportExportViewModel as the
 * DataContext and answers its two events by showing a progress dialog, then updating or closing
 * it. The open event has to come before any status update, because the update handler works on the
 * dialog that the open event stored.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using System.Windows;
using System.Windows.Controls;




using DevExpress.Xpf.Bars;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for AssetsImportExport.xaml
    /// </summary>
    public partial class AssetsImportExport : ViewBase
    {
        /// <summary>
        /// Holds the dialog made by the most recent open event; it is null until that event has
        /// fired.
        /// </summary>
        private ProgressDialog _progressDialog;
        private AssetsImportExportViewModel _assetsImportExportViewModel;
        public AssetsImportExport()
        {
            InitializeComponent();
            _assetsImportExportViewModel = new AssetsImportExportViewModel();
            DataContext = _assetsImportExportViewModel;
            _assetsImportExportViewModel.EventUpdateProgressStatus += new AssetsImportExportViewModel.DlgtOpenProgressStatusUpdate(AssetsImportExportViewModel_EventUpdateProgressStatus);
            _assetsImportExportViewModel.EvenOpenProgressStatus += new AssetsImportExportViewModel.DlgtOpenProgressStatus(AssetsImportExportViewModel_EvenOpenProgressStatus);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        void AssetsImportExportViewModel_EvenOpenProgressStatus()
        {
            // A new dialog is built on every open event and replaces the stored reference.
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }
        /// <summary>
        /// Non-empty text becomes the dialog's status, while an empty or null text closes the
        /// dialog and ends the sequence.
        /// </summary>
        void AssetsImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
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
