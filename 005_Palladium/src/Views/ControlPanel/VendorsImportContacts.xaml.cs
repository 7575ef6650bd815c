/*
 * Hosts the vendor contacts import screen around a VendorsContactsImportViewModel that it creates
 * and binds as DataContext. The view model drives a progress dialog through two events.
 * EvenOpentProgressStatus creates and shows the dialog, and EventUpdateProgressStatus then sets
 * its status text or closes it. The Home button passes this view to the shared SetToHome helper.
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
    /// Interaction logic for VendorsImportContacts.xaml
    /// </summary>
    public partial class VendorsImportContacts : ViewBase
    {
        #region Fields
        private ProgressDialog _progressDialog;
        VendorsContactsImportViewModel _vendorsImportExportViewModel;
        #endregion

        #region Constructor
        public VendorsImportContacts()
        {
            InitializeComponent();

            _vendorsImportExportViewModel = new VendorsContactsImportViewModel();
            this.DataContext = _vendorsImportExportViewModel;

            _vendorsImportExportViewModel.EventUpdateProgressStatus += _vendorsImportExportViewModel_EventUpdateProgressStatus;
            _vendorsImportExportViewModel.EvenOpentProgressStatus += _vendorsImportExportViewModel_EvenOpentProgressStatus;
        }
        #endregion

        #region _vendorsImportExportViewModel_EvenOpentProgressStatus
        private void _vendorsImportExportViewModel_EvenOpentProgressStatus()
        {
            // Owner ties the dialog to this window, and Topmost keeps it in front. Each call
            // replaces the dialog held for later updates.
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
            // Null or empty text is the close signal. The view model must raise the open event
            // before sending any update, including the close.
            if (!string.IsNullOrEmpty(progressDialog))
            {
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
