/*
 * Hosts the container-items import screen. The constructor creates its own
 * InvContainerItemsImportViewModel, binds it as DataContext and subscribes to two view-model
 * events that drive a progress dialog. The open event creates and shows the dialog. Each later
 * update event either sets the dialog's status text or closes it, so the view model must raise the
 * open event before any update.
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
    /// Interaction logic for InvContainerItemsImportExport.xaml
    /// </summary>
    public partial class InvContainerItemsImportExport : ViewBase
    {
        #region Fields
        private ProgressDialog _progressDialog; 
        InvContainerItemsImportViewModel _invContainerItemsImportViewModel;
        #endregion

        #region Constructor
        public InvContainerItemsImportExport()
        {
            InitializeComponent();

            _invContainerItemsImportViewModel = new InvContainerItemsImportViewModel();
            this.DataContext = _invContainerItemsImportViewModel;

            _invContainerItemsImportViewModel.EventUpdateProgressStatus += InvImportExportViewModel_EventUpdateProgressStatus;
            _invContainerItemsImportViewModel.EvenOpenProgressStatus += InvImportExportViewModel_EvenOpenProgressStatus;
        }
        #endregion

        #region btnHomeClick_ItemClick
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion

        #region InvImportExportViewModel_EvenOpenProgressStatus

        private void InvImportExportViewModel_EvenOpenProgressStatus()
        {
            // A new dialog replaces any earlier one held in the field. Owner ties it to this
            // window, and Topmost keeps it above other windows.
            _progressDialog = new ProgressDialog()
            {
                Topmost = true,
                Owner = this,
            };

            _progressDialog.Show();
        }


        #endregion

        #region InvImportExportViewModel_EventUpdateProgressStatus

        private void InvImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // A null or empty message is the close signal. Any other text, such as "Row 5 of 20",
            // replaces the dialog's status.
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
    }
}
