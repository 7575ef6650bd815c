/*
 * Hosts the price list import-export screen, binding a new view model as DataContext and showing
 * its progress in a modeless dialog driven by the view model's open and update events. An update
 * with text changes the status, and a null or empty update closes the dialog. Changing the bar
 * edit value clears the view model's loaded price list, so stale rows do not carry over to the new
 * selection.
 */
namespace Palladium.Views.ControlPanel
{
    using System.Windows;
    using DevExpress.Xpf.Bars;
    using Palladium.Common.Helpers;
    using Palladium.CustomControls;
    using Palladium.ViewModels.ControlPanel;

    public partial class InvPricelistsImportExport : ViewBase
    {
        private ProgressDialog _progressDialog;
        /// <summary>
        /// Assigned only after InitializeComponent, so handlers raised while the XAML loads see it
        /// as null.
        /// </summary>
        public PriceListImportExportViewModel _priceListImportExportViewModel;
        public InvPricelistsImportExport()
        {
            this.InitializeComponent();
            _priceListImportExportViewModel = new PriceListImportExportViewModel();
            this.DataContext = _priceListImportExportViewModel;

            _priceListImportExportViewModel.EventUpdateProgressStatus += new PriceListImportExportViewModel.DlgtOpenProgressStatusUpdate(PriceListImportExportViewModel_EventUpdateProgressStatus);
            _priceListImportExportViewModel.EvenOpenProgressStatus += new PriceListImportExportViewModel.DlgtOpenProgressStatus(PriceListImportExportViewModel_EvenOpenProgressStatus);
        }

        private void PriceListImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog() { };
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            // Owned by this window: it stays above it and closes with it.
            _progressDialog.Show();
        }

        private void PriceListImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // An empty or null message is the close signal for the dialog created by the last open
            // event.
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

        /// <summary>
        /// Clears the loaded price list whenever the bar edit value changes, so rows loaded for the
        /// previous value are dropped.
        /// </summary>
        private void BarEditItem_EditValueChanged(object sender, RoutedEventArgs e)
        {
            // Both checks cover calls made before the view model is assigned, such as during
            // InitializeComponent, and a view model with no list yet.
            if (_priceListImportExportViewModel != null && _priceListImportExportViewModel.PriceList != null)
            {
                _priceListImportExportViewModel.PriceList.Clear();
            }
        }
    }

    #endregion
}
