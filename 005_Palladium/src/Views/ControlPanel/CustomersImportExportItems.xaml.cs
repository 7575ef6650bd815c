/*
 * Code-behind for a customer import/export view that receives its view model from the caller and
 * binds to it. The view model reports progress through two events: one opens a topmost progress
 * dialog owned by the host window, and the other sends status text, with null or empty text
 * closing the dialog. The home button passes the view to CommonFunctions.SetToHome.
 */
using System.Windows;
using DevExpress.Xpf.Bars;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CustomersImportExportItems.xaml
    /// </summary>
    public partial class CustomersImportExportItems : ViewBase
    {
        private ProgressDialog _progressDialog;
        CustomersImportExportItemsViewModel _customersImportExportItemsViewModel;
        public CustomersImportExportItems(CustomersImportExportItemsViewModel customersImportExportItemsViewModel)
        {
            InitializeComponent();
            _customersImportExportItemsViewModel = customersImportExportItemsViewModel;
            this.DataContext = _customersImportExportItemsViewModel;
            _customersImportExportItemsViewModel.EventUpdateProgressStatus += new CustomersImportExportItemsViewModel.DlgtOpenProgressStatusUpdate(CustomersImportExportItemsViewModel_EventUpdateProgressStatus);
            _customersImportExportItemsViewModel.EvenOpenProgressStatus += new CustomersImportExportItemsViewModel.DlgtOpenProgressStatus(CustomersImportExportItemsViewModel_EvenOpenProgressStatus);
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        void CustomersImportExportItemsViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = Window;
            _progressDialog.Show();
        }

        /// <summary>
        /// Assumes the open event has already created _progressDialog. Unlike the budget view, no
        /// message pumping follows a status change here.
        /// </summary>
        void CustomersImportExportItemsViewModel_EventUpdateProgressStatus(string progressDialog)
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
