/*
 * Hosts the serial-number import screen. It creates a SerialNumberImportExportViewModel, binds it
 * as DataContext and listens to two of its events. The open event shows a new top-most progress
 * dialog owned by this window. Each update event sets the dialog's status text, or closes the
 * dialog when the string is null or empty.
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
    /// Interaction logic for SerialNumberImportExport.xaml
    /// </summary>
    public partial class SerialNumberImportExport : ViewBase
    {
        #region Fields
        private ProgressDialog _progressDialog;
        SerialNumberImportExportViewModel _serialNumberImportExportViewModel;
        #endregion

        #region Constructor
        public SerialNumberImportExport()
        {
            InitializeComponent();

            _serialNumberImportExportViewModel = new SerialNumberImportExportViewModel();
            this.DataContext = _serialNumberImportExportViewModel;

            _serialNumberImportExportViewModel.EventUpdateProgressStatus += _serialNumberImportExportViewModel_EventUpdateProgressStatus;
            _serialNumberImportExportViewModel.EvenOpenProgressStatus += _serialNumberImportExportViewModel_EvenOpenProgressStatus;
        }
        #endregion

        #region btnHomeClick_ItemClick
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion

        #region Function
        /// <summary>
        /// Each call overwrites _progressDialog, so later updates and the close reach only the most
        /// recently opened dialog.
        /// </summary>
        private void _serialNumberImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog()
            {
                Topmost = true,
                Owner = this,
            };

            _progressDialog.Show();
        }

        private void _serialNumberImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // An update that arrives before the open event finds _progressDialog unset, so the
            // view model must open the dialog first.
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
