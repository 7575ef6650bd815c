/*
 * Hosts the vendor import and export screen over a VendorsImportExportViewModel created here and
 * set as DataContext. The view model's open event shows a new top-most progress dialog owned by
 * this window. Its update event then feeds that dialog status text until a null or empty message
 * closes it. The Home button hands this view to the shared SetToHome helper.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;
using Palladium.CustomControls;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.ControlPanel;
using Palladium.Common.Enums;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for VendorsImportExports.xaml
    /// </summary>
    public partial class VendorsImportExports : ViewBase
    {
        #region Fields
        private ProgressDialog _progressDialog;
        VendorsImportExportViewModel _vendorsImportExportViewModel;
        #endregion

        #region Constructor
        public VendorsImportExports()
        {
            InitializeComponent();

            _vendorsImportExportViewModel = new VendorsImportExportViewModel();
            this.DataContext = _vendorsImportExportViewModel;

            _vendorsImportExportViewModel.EventUpdateProgressStatus += _vendorsImportExportViewModel_EventUpdateProgressStatus;
            _vendorsImportExportViewModel.EvenOpenProgressStatus += _vendorsImportExportViewModel_EvenOpentProgressStatus;
        }
        #endregion

        #region _vendorsImportExportViewModel_EvenOpentProgressStatus
        private void _vendorsImportExportViewModel_EvenOpentProgressStatus()
        {
            // The dialog is stored so the update handler can reach it. Opening again replaces the
            // stored dialog.
            _progressDialog = new ProgressDialog()
            {
                Topmost = true,
                Owner = this,
            };

            _progressDialog.Show();
        }
        #endregion

        #region _vendorsImportExportViewModel_EventUpdateProgressStatus
        private void _vendorsImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                // For example, "Saved 40 vendors" is shown as status, while "" closes the dialog
                // and leaves the field still holding it.
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }
        #endregion

        #region btnHomeClick_ItemClick
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion
    }
}
