/*
 * Code-behind for the bin-location import/export view. It creates its view model, sets it as the
 * DataContext and drives a progress dialog from two view model events. The open event creates and
 * shows a new topmost dialog owned by this view. The update event then sets the status text or, on
 * an empty string, closes the dialog, so the open event has to come first.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for InvImportExportBinLoc.xaml
    /// </summary>
    public partial class InvImportExportBinLoc : ViewBase
    {
        private ProgressDialog _progressDialog = null;
        private InvImportExportBinLocViewModel _invImportExportBinLocViewModel = null;

        /// <summary>
        /// default constructor
        /// </summary>
        public InvImportExportBinLoc()
        {
            InitializeComponent();
            _invImportExportBinLocViewModel = new InvImportExportBinLocViewModel();
            this.DataContext = _invImportExportBinLocViewModel;
            _invImportExportBinLocViewModel.EventUpdateProgressStatus += InvImportExportBinLocViewModel_EventUpdateProgressStatus;
            _invImportExportBinLocViewModel.EvenOpenProgressStatus += InvImportExportBinLocViewModel_EvenOpenProgressStatus;
        }

        /// <summary>
        /// Home bar button: passes this view to CommonFunctions.SetToHome.
        /// </summary>
        private void BarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void InvImportExportBinLocViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        /// <summary>
        /// Null or empty text closes the dialog, and any other text replaces its status.
        /// </summary>
        private void InvImportExportBinLocViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
                _progressDialog.Close();
        }
    }
}
