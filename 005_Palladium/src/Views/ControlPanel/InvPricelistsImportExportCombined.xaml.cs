using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;
using System.Windows;
namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for InvPricelistsImportExportCombined.xaml
    /// </summary>
    public partial class InvPricelistsImportExportCombined : ViewBase
    {
        private ProgressDialog _progressDialog = null;
        private PricelistImportExportCombinedViewModel _pricelistImportExportCombinedViewModel = null;


        public InvPricelistsImportExportCombined()
        {
            InitializeComponent();
            _pricelistImportExportCombinedViewModel = new PricelistImportExportCombinedViewModel();
            this.DataContext = _pricelistImportExportCombinedViewModel;
            _pricelistImportExportCombinedViewModel.EventUpdateProgressStatus += PricelistImportExportCombinedViewModel_EventUpdateProgressStatus;
            _pricelistImportExportCombinedViewModel.EvenOpenProgressStatus += PricelistImportExportCombinedViewModel_EvenOpenProgressStatus;
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Creates a new dialog owned by this view, without Topmost, and shows it modelessly.
        /// </summary>
        private void PricelistImportExportCombinedViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        /// <summary>
        /// Null or empty text closes the dialog, and any other text becomes its status.
        /// </summary>
        private void PricelistImportExportCombinedViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
                _progressDialog.Close();

        }

        /// <summary>
        /// Runs for each column the grid generates. Columns other than the two named ones get a
        /// right-aligned header and cell editor, and those two keep the default alignment.
        /// </summary>
        private void PriceList_AutoGeneratingColumn(object sender, AutoGeneratingColumnEventArgs e)
        {
            if (!(e.Column.FieldName == "Part Number" || e.Column.FieldName == "Description"))
            {
                e.Column.HorizontalHeaderContentAlignment = HorizontalAlignment.Right;
                // A new TextEditSettings per column replaces the column's editor settings, so cell
                // values align right as well as the header.
                TextEditSettings edit = new TextEditSettings { HorizontalContentAlignment = EditSettingsHorizontalAlignment.Right };
                e.Column.EditSettings = edit;
            }
        }

        /// <summary>
        /// The view model is assigned only after InitializeComponent, so this check covers a change
        /// raised before then or before PriceListData exists.
        /// </summary>
        private void BarEditItem_EditValueChanged(object sender, RoutedEventArgs e)
        {
            if (_pricelistImportExportCombinedViewModel != null && _pricelistImportExportCombinedViewModel.PriceListData != null)
            {
                _pricelistImportExportCombinedViewModel.PriceListData.Clear();
            }
        }
    }
}
