/*
 * Hosts the inventory location import-export screen, binding a new view model as DataContext and
 * routing its progress events to a modeless dialog. The open event creates and shows the dialog.
 * Later update events either change its status text or, with a null or empty message, close it, so
 * an update only works after an open.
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
    /// Interaction logic for InvLocImportExport.xaml
    /// </summary>
    public partial class InvLocImportExport : Views.ViewBase
    {
        /// <summary>
        /// Replaced by each open event; update events act on whichever dialog was created last.
        /// </summary>
        private ProgressDialog _progressDialog;
        InvLocImportViewModel _invLocImportViewModel;
        public InvLocImportExport()
        {
            this.InitializeComponent();
            _invLocImportViewModel = new InvLocImportViewModel();
            this.DataContext = _invLocImportViewModel;

            _invLocImportViewModel.EventUpdateProgressStatus += new InvLocImportViewModel.DlgtOpenProgressStatusUpdate(InvImportExportViewModel_EventUpdateProgressStatus);
            _invLocImportViewModel.EvenOpenProgressStatus += new InvLocImportViewModel.DlgtOpenProgressStatus(InvImportExportViewModel_EvenOpenProgressStatus);
        }

        private void InvImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            // Modeless, so the import or export keeps running while status text arrives.
            _progressDialog.Show();
        }

        private void InvImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // Null or empty closes the dialog; any other message is shown as the current status.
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
